using System;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Text;

namespace RenviNia.AT7
{
	/// <summary>
	/// Managed wrapper over the native fingerprint library. Each public method picks the 32-bit or
	/// 64-bit export by process bitness, passes the arguments through unchanged, and returns the
	/// native result code. If the call itself throws, the method writes a trace line instead and
	/// returns AT_FUNCTION_FAILED.
	/// </summary>
	public class ATDotNet
	{
		/// <summary>
		/// Library loaded by the 32-bit imports. Only the import matching the process bitness is
		/// ever called, and DllImport resolves a library on first call, so the other file need not
		/// be present.
		/// </summary>
		public const string ATDLL = "ATSC70.dll";
		/// <summary>
		/// Library loaded by the 64-bit imports. The entry point names are the same as in the
		/// 32-bit library; only the file differs.
		/// </summary>
		public const string ATDLL64 = "ATSC70_64.dll";


		#region ***CALLBACK***
		/// <summary>
		/// ATCallbackProc - Callback function prototype in the client application.
		/// </summary>
		/// <param name="callerDWord">caller-supplied 32-bit data value.</param>
		/// <param name="apiMessage">pointer to tsAT_API_MSG structure.
		/// When the return value for the client-defined callback function is AT_OK
		/// the client must free the memory by calling the function ATReleaseMessage.</param>
		public delegate void ATCallbackProc(IntPtr callerDWord, IntPtr apiMessage);

		#region tsAT_API_MSG

		/// <summary>
		/// structure to store callback message
		/// </summary>
		public struct tsAT_API_MSG
		{
			/// <summary>
			/// Field order and types must match the native message header. The callback receives a
			/// pointer to this layout, and reordering fields would misread every message.
			/// </summary>
			public ushort uiMessageType;
			/// <summary>
			/// Points to the payload for this message type. It stays valid only until the message
			/// is handed back through ReleaseMessage.
			/// </summary>
			public IntPtr pMessageData;
		}

		#endregion
		#endregion

		#region ***CONSTANTS***

		//
		// *** AT API MESSAGE TYPES ***
		//
		//  These constants are passed to the client with the tsAT_API_MSG structure.
		public const int AT_API_NEW_DISPLAY_IMAGE = 0;
		/// <summary>
		/// Message types share numbers with the return codes below but are a separate numbering.
		/// For example, 28 is AT_API_MATCH as a message and AT_SWIPE_TOO_FAST as a return code, so
		/// the two must never be compared to each other.
		/// </summary>
		public const int AT_API_FINGER_DETECTED = 1;
		public const int AT_API_FINGER_REMOVED = 2;
		public const int AT_API_DATABASE_CHANGE = 3;

		public const int AT_API_PLACE_FINGER = 4;

		public const int AT_API_ACQUIRE_DATA_RDY = 5;
		public const int AT_API_ENROLL_DATA_RDY = 6;
		public const int AT_API_VALIDATE_DATA_RDY = 7;
		public const int AT_API_VERIFY_DATA_RDY = 8;
		public const int AT_API_IDENTIFY_DATA_RDY = 9;

		public const int AT_API_NO_CORE = 10;

		public const int AT_API_LIFT_AND_REPLACE = 11;

		public const int AT_API_TIMEOUT = 12;
		public const int AT_API_LOST_SENSOR_FOCUS = 13;
		public const int AT_API_FAKE_FINGER_DETECTED = 14;

		public const int AT_API_RESERVED_1 = 15;

		public const int AT_API_SWIPE_TOO_FAST = 16;
		public const int AT_API_SWIPE_TOO_SLOW = 17;
		public const int AT_API_SENSOR_SURFACE_DIRTY = 18;
		public const int AT_API_SLIDE_FINGER = 19;	//SLIDE USING SCROLLING
		public const int AT_API_RESLIDE_FINGER = 20;
		public const int AT_API_NAV_DATA_RDY = 21;

		public const int AT_API_SWIPE_TOO_SHORT = 22;
		public const int AT_API_SWIPE_TOO_SKEWED = 23;
		public const int AT_API_SWIPE_TOO_FAR_LEFT = 24;
		public const int AT_API_SWIPE_TOO_FAR_RIGHT = 25;
		public const int AT_API_SWIPE_TOO_LITTLE_PRESSURE = 26;


		public const int AT_API_AUTO_GPO_CHANGE = 27;


		//NEW IN 7.1 SDK


		//Match / No Match
		public const int AT_API_MATCH = 28;
		public const int AT_API_NOMATCH = 29;

		
		//Device Connect / Disconnect
		public const int AT_API_DEVICESTATE_CHANGE= 30;

		//Duplicate (user or finger) Established
		public const int AT_API_DUPLICATE_FINGERPRINT = 31;

		//
		// *** AT RETURN CODES ***
		//
		public const int AT_OK = 0;
		/// <summary>
		/// Non-negative values are status results, and the error codes further down are all
		/// negative. A caller can therefore treat ret &lt; 0 as a failure without listing every
		/// error.
		/// </summary>
		public const int AT_MATCH = 1;
		public const int AT_TIMEOUT = 2;
		public const int AT_NO_MATCH = 3;
		public const int AT_NO_IMAGE = 4;
		public const int AT_USER_CANCELED = 5;
		public const int AT_USER_ALREADY_ENROLLED = 6;
		public const int AT_MAX_USER_FINGERS_ENROLLED = 7;
		public const int AT_IMAGE_RDY = 8;
		public const int AT_BAD_IMAGE = 9;
		public const int AT_FINGER_PRESENT = 10;
		public const int AT_USER_NOT_FOUND = 11;
		public const int AT_SENSOR_LOCKED = 12;
		public const int AT_MUTEX_AQUIRED = 13;
		public const int AT_FOCUS_LOST = 14;
		public const int AT_FOCUS_BUSY = 15;
		public const int AT_FOCUS_AQUIRED = 16;
		public const int AT_NEW_PARAMETER_SET = 17;
		public const int AT_END_OF_LIST = 18;
		public const int AT_CORE_NOT_FOUND = 19;
		public const int AT_FINGER_NOT_FOUND = 20;
		public const int AT_FEATURE_NOT_FOUND = 21;
		public const int AT_FTP_PENDING = 22;
		public const int AT_FTP_COMPLETE = 23;
		public const int AT_FTP_IDLE = 24;
		public const int AT_FINGER_ALREADY_EXISTS = 25;
		public const int AT_HISTO_RDY = 26;
		public const int AT_NO_DATA = 27;
		public const int AT_SWIPE_TOO_FAST = 28;//also AH_API_SWIPE_TOO_FAST
		public const int AT_SWIPE_TOO_SLOW = 29;
		public const int AT_SWIPE_TOO_SHORT = 30;
		public const int AT_SWIPE_TOO_SKEWED = 31;
		public const int AT_SWIPE_TOO_FAR_LEFT = 32;
		public const int AT_SWIPE_TOO_FAR_RIGHT = 33;
		public const int AT_SWIPE_SURFACE_DIRTY = 34;
		public const int AT_SWIPE_TOO_LITTLE_PRESSURE = 35;

		//
		// *** AT PBA STATUS CODES ***
		//
		public const int AT_PBA_UNAVAILABLE_NO_PARTITION = 36;
		public const int AT_PBA_UNAVAILABLE_CORRUPT_PARTITION = 37;
		public const int AT_PBA_UNAVAILABLE_BAD_FLASH = 38;
		public const int AT_PBA_AVAILABLE_PARTITION = 39;
		public const int AT_PBA_AVAILABLE_FLASH = 40;
		public const int AT_PBA_ENABLED_PARTITION = 41;
		public const int AT_PBA_ENABLED_FLASH = 42;

		//
		// *** AT SENSOR OPEN MODES ***
		//
		public const int AT_SENSOR_OPEN_MODE_SHARED = 1;
		public const int AT_SENSOR_OPEN_MODE_EXCLUSIVE = 2;
		public const int AT_SENSOR_OPEN_MODE_READ_ONLY = 3;
		public const int AT_SENSOR_OPEN_MODE_NAVIGATION = 256;

		//
		// *** AT ERROR CODES ***
		//
		public const int T_PBA_ERROR_UNKNOWN = -91; // PBA library has an unknown error; occurs with weak typecasting
		public const int AT_PBA_ERROR_NULL_POINTER = -93; // a NULL credential/template pointer was passed to PBA
		public const int AT_PBA_ERROR_PERMISSIONS = -92; // incorrect permissions; only the 1st-enrolled finger has the permission to execute PBA functions
		public const int AT_PBA_ERROR_BAD_TEMPLATE = -90; // incorrect reference template; cannot PBA_Request if no templates are enrolled in the PBA library
		public const int AT_PBA_ERROR_BAD_CREDENTIALS = -89; // password is incorrect
		public const int AT_PBA_ERROR_FULL = -88; // PBA library cannot store any more templates 
		public const int AT_PBA_ERROR_BAD_INDEX = -87; // incorrect index, e.g. don't use a 4* for templates, and don't use an index > 15 when AT_MAX_USER_FINGERS_ENROLLED=16
		public const int AT_PBA_ERROR_CORRUPT_STORE = -86; // PBA library is corrupt;  can try calling PBA_DeleteAllTemplates if the permission key is correct
		public const int AT_INVALID_STRUCTURE_SIZE = -94;
		public const int AT_INVALID_EXPORT_IMAGE_ITEM_TYPE = -96;
		public const int AT_EXPORT_IMAGE_ITEM_CORRUPT = -95;
		public const int AT_INVALID_CRC = -113;
		public const int AT_BAD_POINTER = -114;
		public const int AT_BAD_HANDLE = -115;
		public const int AT_FUNCTION_NOT_SUPPORTED = -116;
		public const int AT_INVALID_ARGUMENT = -117;
		public const int AT_INVALID_FRAME_RATE = -118;
		public const int AT_INVALID_IMAGE_RESOLUTION = -119;
		public const int AT_UNSUPPORTED_IMAGE_RESOLUTION = -120;
		public const int AT_INVALID_KEY = -100;
		public const int AT_INVALID_KEY_SIZE = -121;
		public const int AT_COMM_ERROR = -123;
		public const int AT_OS_ERROR = -122;
		public const int AT_NOT_INITALIZED = -124;
		public const int AT_OUT_OF_MEMORY = -125;
		public const int AT_INITALIZE_FAILED = -126;
		public const int AT_FUNCTION_FAILED = -127;
		public const int AT_BUFFER_SIZE_ERROR = -237;
		public const int AT_DATABASE_NOT_LOADED = -238;
		public const int AT_ERROR_REMAPPING_MEMORY = -239;
		public const int AT_MAX_OPEN_FILES = -240;
		public const int AT_IMPORT_EXPORT_DATA_CORRUPT = -242;
		public const int AT_INCOMPATIBLE_INPUT_FEATURE = -241;
		public const int AT_INCORRECT_ENCRYPTION_REGISTERED = -236;
		public const int AT_REMOTE_ACCESS_UNSUPPORTED = -235;
		public const int AT_UNSUPPORTED_DRIVE_TYPE = -234;
		public const int AT_INVALID_REFERENCE_TEMPLATE = -232;
		public const int AT_INVALID_MATCH_TEMPLATE = -233;
		public const int AT_UNKNOWN_IMPORT_EXPORT_DATA_TYPE = -243;
		public const int AT_INVALID_DATABASE_NAME = -244;
		public const int AT_INVALID_USER_ID_FORMAT = -245;
		public const int AT_FILE_CREATE_ERROR = -246;
		public const int AT_INVALID_ACCESS_TYPE = -247;
		public const int AT_AUTHENTICATION_FAILURE = -248;
		public const int AT_ENCIPHER_ERROR = -249;
		public const int AT_DECIPHER_ERROR = -250;
		public const int AT_FILE_READ_ERROR = -251;
		public const int AT_FILE_WRITE_ERROR = -252;
		public const int AT_FILE_CORRUPT = -253;
		public const int AT_FILE_NOT_FOUND = -254;
		public const int AT_FILE_ALREADY_LOADED = -255;
		public const int AT_ACCESS_DENIED = -256;
		public const int AT_INVALID_CHIP_TYPE = -101;
		public const int AT_DRIVER_OPEN_FAILURE = -103;
		public const int AT_INVALID_PARAMETER = -102;
		public const int AT_DATABASE_CORRUPTED = -104;
		public const int AT_DATABASE_VERSION_UNSUPPORTED = -105;
		public const int AT_DATABASE_CLOSED = -106;
		public const int AT_FILE_BUSY = -107;
		public const int AT_DATASTORE_ERROR = -108;
		public const int AT_STACK_UNDERFLOW = -109;
		public const int AT_HEAP_BAD = -110;
		public const int AT_STREAM_OPENED = -111;
		public const int AT_STREAM_CLOSED = -112;
		public const int AT_FTP_FAILED = -98;
		public const int AT_FTP_LOGIN_FAILED = -99;
		public const int AT_FREE_RUN_DETECTED = -97;
		#endregion


		#region ***DLL_IMPORT                  

		#region AT_DLL_IMPORT

		/// <summary>
		/// The 32-bit and 64-bit declarations below come in pairs with identical signatures. A
		/// change to one must be made to its partner, or the two process bitnesses will marshal
		/// differently.
		/// </summary>
		[DllImport(ATDLL, EntryPoint = "ATAbortTransaction")]
		static extern void ATAbortTransaction();

		[DllImport(ATDLL64, EntryPoint = "ATAbortTransaction")]
		static extern void ATAbortTransaction64();

		/// <summary>
		/// ATBeginAcquireImage - Begin to capture a fingerprint image
		/// </summary>
		/// <param name="cbProc">Call back function application passed to sensor</param>
		/// <param name="callerDWord">application defined 32-bit DWORD that is passed back to caller on events.</param>
		/// <param name="opType">AT_VALIDATE_REQ, AT_VERIFY_REQ, AToperation values defined in AT5SDK.h </param>
		/// <param name="verifyTemplate">IntPtr containing the reference template to be used for the operation</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED </returns>
		[DllImport(ATDLL, EntryPoint = "ATBeginAcquireImage")]
		static extern short ATBeginAcquireImage(
			ATDotNet.ATCallbackProc cbProc,
			IntPtr callerDWord,
			ushort opType,
			IntPtr verifyTemplate);

		[DllImport(ATDLL64, EntryPoint = "ATBeginAcquireImage")]
		static extern short ATBeginAcquireImage64(
			ATDotNet.ATCallbackProc cbProc,
			IntPtr callerDWord,
			ushort opType,
			IntPtr verifyTemplate);

		#region ATBeginEnroll
		/// <summary>
		/// ATBeginEnroll - Begin the enroll process of capturing either 2 touches to create a complete reference based on 
		///	the user's template storage preference
		/// </summary>
		/// <param name="cbProc">Call back function application passed to sensor</param>
		/// <param name="callerDWord">application defined 32-bit DWORD that is passed back to caller on events.</param>
		/// <param name="userName">user supplied pointer to ascii unique identifier for this user.
		///		The default string may be returned by calling function ATGetDefaultUserID. </param>
		/// <param name="iWhichFinger">user supplied index 2-9</param>
		/// <param name="iMaxTouchCount">the maximum number of captures to be taken during ENROLL if not overridden by ATInitializeImageFilter</param>
		/// <param name="iMaxTemplateSize">user supplied max template size</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>




		[DllImport(ATDLL, CharSet = CharSet.Unicode,  EntryPoint = "ATBeginEnrollW")]
		static extern short ATBeginEnrollW(
			ATCallbackProc callbackProc,
			IntPtr callerDWord,
			[MarshalAs(UnmanagedType.LPWStr)] string userName,
			int iWhichFinger,
			short iMaxTouchCount,
			ref int iMaxTemplateSize);
		


		[DllImport(ATDLL64, CharSet = CharSet.Unicode,  EntryPoint = "ATBeginEnrollW")]
		static extern short ATBeginEnrollW64(
			ATCallbackProc callbackProc,
			IntPtr callerDWord,
			[MarshalAs(UnmanagedType.LPWStr)] string userName,
			int iWhichFinger,
			short iMaxTouchCount,
			ref int iMaxTemplateSize); 



		#endregion

		/// <summary>
		/// ATBeginIdentify - open application defined-user interface and begin the identify process.
		/// Identify is a blocking call, and will execute the
		/// client-supplied callback function until the identify operation completes, a device 
		/// failure occurs, or the timeout period elapses.  During execution, the client-defined 
		/// callback function will return the following events (messages)	
		/// </summary>
		/// <param name="callbackProc">Call back function application passed to sensor</param>
		/// <param name="callerDWord">application defined 32-bit DWORD that is passed back to caller on events.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATBeginIdentify")] 
		static extern short ATBeginIdentify(
			ATCallbackProc callbackProc,
			IntPtr callerDWord);

		[DllImport(ATDLL64, EntryPoint = "ATBeginIdentify")] 
		static extern short ATBeginIdentify64(
			ATCallbackProc callbackProc,
			IntPtr callerDWord);

		#region ATBeginValidateIDW

		/// <summary>
		/// ATBeginValidateIDW - open application defined-user interface and begin the ID validation	
		/// process.  ValidateID() is a (Synchronous) blocking call, and will execute the
		/// client-supplied callback function until the ID validation operation completes, a device 
		/// failure occurs, or the timeout period elapses.  During execution, the client-defined 
		/// callback function will return the following events:
		/// </summary>
		/// <param name="cbProc">Call back function application passed to sensor</param>
		/// <param name="callerDWord">application defined 32-bit DWORD that is passed back to caller on events.</param>
		/// <param name="userName">user supplied pointer to ascii unique identifier for this user.
		///		The default string may be returned by calling function ATGetDefaultUserID. </param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>




		[DllImport(ATDLL, CharSet = CharSet.Unicode, EntryPoint = "ATBeginValidateIDW")]
		static extern short ATBeginValidateIDW(
			ATCallbackProc cbProc,
			IntPtr callerDWord,
			[MarshalAs(UnmanagedType.LPWStr)] string userName); 



		[DllImport(ATDLL64, CharSet = CharSet.Unicode, EntryPoint = "ATBeginValidateIDW")]
		static extern short ATBeginValidateIDW64(
			ATCallbackProc cbProc,
			IntPtr callerDWord,
			[MarshalAs(UnmanagedType.LPWStr)] string userName); 



		#endregion

		/// <summary>
		/// ATBeginVerify - open application defined-user interface and begin verification process.
		/// Verify is a blocking call. It executes the client-supplied callback function until the
		/// Verify operation  completes, a device failure occurs, or the timeout period elapses.
		/// If successful, the call has no other output besides the callback function.
		/// </summary>
		/// <param name="cbProc">Call back function application passed to sensor</param>
		/// <param name="callerDWord">application defined 32-bit DWORD that is passed back to caller on events.</param>
		/// <param name="pArrayRefTemplatePtrs">
		///	Points to ArrayRefTemplatePtrs, which is an array of Referenced Templates (The AT_USER and AT_DUPLICATE)
		///	combined is limited to MAX_REF_TEMPLATE_STORAGE lines.</param>
		/// <param name="uiNumberArrayItems">unsigned number of item in the array.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATBeginVerify")]
		static extern short ATBeginVerify(
			ATCallbackProc callbackProc,
			IntPtr callerDWord,
			[In] IntPtr pArrayRefTemplatePtrs, 
			uint uiNumberArrayItems);

		[DllImport(ATDLL64, EntryPoint = "ATBeginVerify")]
		static extern short ATBeginVerify64(
			ATCallbackProc callbackProc,
			IntPtr callerDWord,
			[In] IntPtr pArrayRefTemplatePtrs, 
			uint uiNumberArrayItems); 

		/// <summary>
		/// ATBuildMatchTemplate - The image filter produces a Capture .  Other functions use this Capture merely as a match template.  
		/// This function available here to do that conversion.  One scenario is capture an image , convert to a match template, 
		/// then immediately call get Reference template.  The use is up to the designer.  They could save the Match Template out to 
		/// a file or buffer and use it later too.  They are stored in Memory in the same buffer, and they return AT_CORE_NOT_FOUND 
		/// if there is no core at all.  Various low quality images are handled and quality is returned.
		/// </summary>
		/// <param name="pImage">pImage to the Image Buffer</param>
		/// <param name="pMatchTemplateStorage">pMatchTemplateStorage to where to store the resulting Match Template</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATBuildMatchTemplate")]
		static extern short ATBuildMatchTemplate(
			[In] IntPtr pImage,
			[In] IntPtr pMatchTemplateStorage);

		[DllImport(ATDLL64, EntryPoint = "ATBuildMatchTemplate")]
		static extern short ATBuildMatchTemplate64(
			[In] IntPtr pImage,
			[In] IntPtr pMatchTemplateStorage);

		#region ???ATBuildOrUpdateReferenceTemplate???

		/// <summary>
		/// ATBuildOrUpdateReferenceTemplate - Create or Built a Reference Template
		/// </summary>
		/// <param name="psBuildOrUpdateTemplate">structure to store the result in.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT, AT_INVALID_STRUCT_SIZE
		/// AT_FAILED</returns>




		[DllImport(ATDLL, EntryPoint = "ATBuildOrUpdateReferenceTemplate")]
		static extern short ATBuildOrUpdateReferenceTemplate(
			[In] ref tsAT_BUILD_OR_UPDATE_TEMPLATE psBuildOrUpdateTemplate);



		[DllImport(ATDLL64, EntryPoint = "ATBuildOrUpdateReferenceTemplate")]
		static extern short ATBuildOrUpdateReferenceTemplate64(
			[In] ref tsAT_BUILD_OR_UPDATE_TEMPLATE psBuildOrUpdateTemplate);



		#endregion

		[DllImport(ATDLL, EntryPoint = "ATClose")] 
		static extern short ATClose();

		[DllImport(ATDLL64, EntryPoint = "ATClose")] 
		static extern short ATClose64();

		[DllImport(ATDLL, EntryPoint = "ATCloseDatabase")]
		static extern short ATCloseDatabase();

		[DllImport(ATDLL64, EntryPoint = "ATCloseDatabase")]
		static extern short ATCloseDatabase64();

		[DllImport(ATDLL, EntryPoint = "ATCloseSensor")] 
		static extern short ATCloseSensor();

		[DllImport(ATDLL64, EntryPoint = "ATCloseSensor")] 
		static extern short ATCloseSensor64();

		[DllImport(ATDLL, EntryPoint = "ATCopyImagePixels")]
		static extern short ATCopyImagePixels(
			[In] IntPtr pixelData,
			[In] IntPtr dispImage);

		[DllImport(ATDLL64, EntryPoint = "ATCopyImagePixels")]
		static extern short ATCopyImagePixels64(
			[In] IntPtr pixelData,
			[In] IntPtr dispImage);

		#region ???ATCreateFullImage???

		/// <summary>
		/// ATCreateFullImage - The AT_IMAGE_DEVICE_IMAGE2 returned by the sensor is smaller than the AT_IMAGE_FILE_IMAGE, and not all the pixels may be used 
		/// (can be black, grey or white - dpending on sensor.) A Gray Scale image to always have 0x00 background.  This call expands the smaller image 
		/// in AT_IMAGE_DEVICE_IMAGE2 into the normal size expected for 0x00 background and the orignial direction (mirror flip on the horizontal - there is no vertical flip).
		/// </summary>
		/// <param name="pImage">pImage to the Image Buffer</param>
		/// <param name="iWidth">int iWidth to the width</param>
		/// <param name="iHeight">int iHeight to the height</param>
		/// <param name="pNewImageData">pNewImageData to the new image data buffer</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>




		[DllImport(ATDLL, EntryPoint = "ATCreateFullImage")]
		static extern short ATCreateFullImage(
			[In] IntPtr pImage,
			[In, Out] ref short iWidth,
			[In, Out] ref short iHeight,
			[In] IntPtr pNewImageData);



		[DllImport(ATDLL64, EntryPoint = "ATCreateFullImage")]
		static extern short ATCreateFullImage64(
			[In] IntPtr pImage,
			[In, Out] ref short iWidth,
			[In, Out] ref short iHeight,
			[In] IntPtr pNewImageData);




		#endregion

		#region ???ATDeleteAllUsers???
		/// <summary>
		/// ATDeleteAllUsers - delete all the templates of all users.
		/// </summary>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>



		[DllImport(ATDLL, EntryPoint = "ATDeleteAllUsers")]
		static extern short ATDeleteAllUsers();



		[DllImport(ATDLL64, EntryPoint = "ATDeleteAllUsers")]
		static extern short ATDeleteAllUsers64();




		#endregion

		#region ???ATDeleteUser???

		/// <summary>
		/// ATDeleteUser - delete the user and all of saved user templates
		/// </summary>
		/// <param name="userName">-user supplied pointer to ascii unique identifier for this user.
		///		The default string may be returned by calling function ATGetDefaultUserID.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>



		[DllImport(ATDLL, CharSet = CharSet.Unicode, EntryPoint = "ATDeleteUser")]
		static extern short ATDeleteUser(
			[MarshalAs(UnmanagedType.LPWStr)] string userName); 



		[DllImport(ATDLL64, CharSet = CharSet.Unicode, EntryPoint = "ATDeleteUser")]
		static extern short ATDeleteUser64(
			[MarshalAs(UnmanagedType.LPWStr)] string userName); 




		#endregion

		/// <summary>
		/// ATEndAcquireImage - free the AcquireImage
		/// </summary>
		/// <param name="imageData">pointer to the image data</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATEndAcquireImage")]
		static extern short ATEndAcquireImage(IntPtr imageData);

		[DllImport(ATDLL64, EntryPoint = "ATEndAcquireImage")]
		static extern short ATEndAcquireImage64(IntPtr imageData);

		#region ???ATEndEnroll???
		/// <summary>
		/// ATEndEnroll - free the image structure after ATBeginEnroll.
		/// </summary>
		/// <param name="enrollResults">tsAT_ENROLL_RESULTS structure required by Client.</param>
		/// <param name="paramStruct">Set this pointer to NULL on Entry.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>



		[DllImport(ATDLL, EntryPoint = "ATEndEnroll")]
		static extern short ATEndEnroll(
			[In, Out] ref tsAT_ENROLL_RESULTS enrollResults
			,IntPtr paramStruct);



		[DllImport(ATDLL64, EntryPoint = "ATEndEnroll")]
		static extern short ATEndEnroll64(
			[In, Out] ref tsAT_ENROLL_RESULTS enrollResults
			,IntPtr paramStruct);



		#endregion

		#region ???ATEndIdentify???

		/// <summary>
		/// ATEndIdentifyW - free the image structure after identify.
		/// </summary>
		/// <param name="validateResults">client allocated tsAT_IDENTIFY_RESULTS structure</param>
		/// <param name="paramStruct">Set this pointer to NULL on Entry.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>



		[DllImport(ATDLL,CharSet = CharSet.Unicode,   EntryPoint = "ATEndIdentifyW")]
		static extern short ATEndIdentifyW(
			[In, Out] ref tsAT_IDENTIFY_RESULTS validateResults,
			IntPtr paramStruct);



		[DllImport(ATDLL64, CharSet = CharSet.Unicode,  EntryPoint = "ATEndIdentifyW")]
		static extern short ATEndIdentifyW64(
			[In, Out] ref tsAT_IDENTIFY_RESULTS validateResults,
			IntPtr paramStruct);



		#endregion

		#region ???ATEndValidateID???

		/// <summary>
		/// ATEndValidateID - free the image structure after ATBeginValidateIDW.
		/// </summary>
		/// <param name="validateResults">structure to store the result in</param>
		/// <param name="paramStruct">point to null</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_TIMEOUT
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATEndValidateID")]
		static extern short ATEndValidateID(
			[In, Out] ref tsAT_VALIDATE_RESULTS validateResults, 
			IntPtr paramStruct);

		[DllImport(ATDLL64, EntryPoint = "ATEndValidateID")]
		static extern short ATEndValidateID64(
			[In, Out] ref tsAT_VALIDATE_RESULTS validateResults, 
			IntPtr paramStruct);

		#endregion

		#region ???ATEndVerifyW???

		/// <summary>
		/// ATEndVerifyW - free the image structure after ATBeginVerify.
		/// </summary>
		/// <param name="psVerifyResults">tsAT_VERIFY_RESULTS_W returned structure</param>
		/// <param name="psReturnTemplate">tsAT_RETURN_TEMPLATE required for BufferSize</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_TIMEOUT
		/// AT_FAILED</returns>




		[DllImport(ATDLL, EntryPoint = "ATEndVerifyW")]
		static extern short ATEndVerifyW(
			[In, Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults, 
			[In, Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate);



		[DllImport(ATDLL64, EntryPoint = "ATEndVerifyW")]
		static extern short ATEndVerifyW64(
			[In, Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults, 
			[In, Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate);




		#endregion

		#region ???ATGetAutoGPOState???

		/// <summary>
		/// ATGetAutoGPOState - get the auto GPO state
		/// </summary>
		/// <param name="autoGPOState">the current auto GPO state</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_PARAMETER
		/// AT_FAILED</returns>




		[DllImport(ATDLL, EntryPoint = "ATGetAutoGPOState")]
		static extern short ATGetAutoGPOState(
			[In, Out] ref uint autoGPOState);



		[DllImport(ATDLL64, EntryPoint = "ATGetAutoGPOState")]
		static extern short ATGetAutoGPOState64(
			[In, Out] ref uint autoGPOState);




		#endregion

		[DllImport(ATDLL, EntryPoint = "ATGetImageBufferSize")]
		static extern int ATGetImageBufferSize();

		[DllImport(ATDLL64, EntryPoint = "ATGetImageBufferSize")]
		static extern int ATGetImageBufferSize64();

		[DllImport(ATDLL, EntryPoint = "ATGetImageXYSizes")]
		static extern short ATGetImageXYSizes(
			[In] IntPtr dispImage,
			[In, Out] ref short iHeight,
			[In, Out] ref short iWidth);

		[DllImport(ATDLL64, EntryPoint = "ATGetImageXYSizes")]
		static extern short ATGetImageXYSizes64(
			[In] IntPtr dispImage,
			[In, Out] ref short iHeight,
			[In, Out] ref short iWidth);

		#region ???ATGetListOfAllUsersW???

		/// <summary>
		/// ATGetListOfAllUsersW - tsAT_USER_LIST - report who is in the database. The caller of ATGetListOfAllUsersW does not have to free 
		/// the memory allocation for this structure.  The .Net library gets a copy of the information instead.
		/// </summary>
		/// <param name="userList">interface into the user data</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>




		[DllImport(ATDLL, CharSet = CharSet.Unicode, EntryPoint = "ATGetListOfAllUsersW")]
		static extern short ATGetListOfAllUsersW(
			out IntPtr userList);



		[DllImport(ATDLL64, CharSet = CharSet.Unicode, EntryPoint = "ATGetListOfAllUsersW")]
		static extern short ATGetListOfAllUsersW64(
			out IntPtr userList);




		#endregion

		#region ???ATGetMatchTemplateSize???

		/// <summary>
		/// ATGetMatchTemplateSize - querry ahead of ATBuildMatchTemplate, and check the size of the Match Template after a Image Capture.
		/// this call should follow image capture, but before ATBuildMatchTemplate
		/// </summary>
		/// <param name="pImage">IntPtr pImage</param>
		/// <returns>the size of the match template</returns>



		[DllImport(ATDLL, EntryPoint = "ATGetMatchTemplateSize")]
		static extern int ATGetMatchTemplateSize(
			[In] IntPtr pImage);



		[DllImport(ATDLL64, EntryPoint = "ATGetMatchTemplateSize")]
		static extern int ATGetMatchTemplateSize64(
			[In] IntPtr pImage);




		#endregion

		#region ???ATGetMaxFullImageSize???
		/// <summary>
		/// ATGetMaxFullImageSize - query the buffer size needed by ATCreateFullImage.
		/// </summary>
		/// <param name="pImage">Intptr to the image data buffer</param>
		/// <param name="iNewBufSize">int size of the image data buffer</param>
		/// <returns></returns>



		[DllImport(ATDLL, EntryPoint = "ATGetMaxFullImageSize")]
		static extern short ATGetMaxFullImageSize(
			[In] IntPtr pImage,
			[In, Out] ref int iNewBufSize);



		[DllImport(ATDLL64, EntryPoint = "ATGetMaxFullImageSize")]
		static extern short ATGetMaxFullImageSize64(
			[In] IntPtr pImage,
			[In, Out] ref int iNewBufSize);




		#endregion

	
		#region ???ATGetMinMaxEnrollTouch???
		
		/// <summary>
		/// ATGetMinMaxEnrollTouch - Querry this to find out what the range of Enroll sizes are.  This comes from the image filteringfilter.
		/// </summary>
		/// <param name="image">Any vali image buffer intptr</param>
		/// <param name="iMin">the minimium set by image filter - 2</param>
		/// <param name="iMax">the maiximum set by image filter - 9</param>
		/// <returns>short</returns>




		[DllImport(ATDLL, EntryPoint = "ATGetMinMaxEnrollTouch")]
		static extern short ATGetMinMaxEnrollTouch(
			[In] IntPtr image,
			[In, Out] ref uint iMin,
			[In, Out] ref uint iMax);



		[DllImport(ATDLL64, EntryPoint = "ATGetMinMaxEnrollTouch")]
		static extern short ATGetMinMaxEnrollTouch64(
			[In] IntPtr image,
			[In, Out] ref uint iMin,
			[In, Out] ref uint iMax);




		#endregion

		#region ???ATGetNextSensorNameW???

		/// <summary>
		/// ATGetNextSensorNameW - ATGetNextSensorNameW() stores the next available
		/// sensor's unique ID in string.  Neither the DLL nor the
		/// sensor is opened.
		/// (Note: 'name' is a 32 byte string of unique id's, not english letters oh well)
		/// </summary>
		/// <param name="sensorName">string to hold sensor name</param>
		/// <returns>Return value codes are:
		/// AT_OK         -- if a sensor name is returned in 'name'.
		/// AT_END_OF_LIST -- if no sensor name is returned in 'name'
		/// AT_FAIL
		/// </returns>



		[DllImport(ATDLL, CharSet = CharSet.Unicode, EntryPoint = "ATGetNextSensorNameW")]
		static extern short ATGetNextSensorNameW(
			StringBuilder sensorName);



		[DllImport(ATDLL64,CharSet = CharSet.Unicode, EntryPoint = "ATGetNextSensorNameW")]
		static extern short ATGetNextSensorNameW64(
			StringBuilder sensorName);



		#endregion

		#region ???ATGetReferenceTemplateSize???

		/// <summary>
		/// ATGetReferenceTemplateSize - Querry ahead of ATBuildOrUpdateReferenceTemplate to check the size of the Refence Template
		/// </summary>
		/// <param name="image">image intptr</param>
		/// <returns>Int</returns>

		[DllImport(ATDLL, EntryPoint = "ATGetReferenceTemplateSize")]
		static extern int ATGetReferenceTemplateSize(
			[In] IntPtr image);

		[DllImport(ATDLL64, EntryPoint = "ATGetReferenceTemplateSize")]
		static extern int ATGetReferenceTemplateSize64(
			[In] IntPtr image);


		#endregion

		#region ???ATGetVersion???

		/// <summary>
		/// ATGetVersion - retrieves the current major and minor sensor software and the AT version number.
		/// </summary>
		/// <param name="piSensorVersion">software version of the sensor API, in the following form: MMmmBB:
		/// MM = Major version number
		/// mm = Minor version number,
		/// BB = Build number,</param>
		/// <param name="piLibMajorVersion">major version for API library in the following form: MMmmBB:
		/// MM = Major version number,
		/// mm = Minor version number,
		/// BB = Build number,</param>
		/// <param name="piLibMinorVersion">int zero if this DLL this (Version 2.0)</param>
		/// <param name="piLibBuildVersion">int zero if this DLL this (Version 2.0)</param>
		/// <param name="piVersionCRC">version crc is made of a portion of, and
		///	stored in the header of MatchTemplate and  ReferenceTemplate.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATGetVersion")]
		static extern short ATGetVersion(
			out int piSensorVersion, 
			out int piLibMajorVersion,
			out int piLibMinorVersion,
			out int piLibBuildVersion,
			out int piVersionCRC);

		[DllImport(ATDLL64, EntryPoint = "ATGetVersion")]
		static extern short ATGetVersion64(
			out int piSensorVersion, 
			out int piLibMajorVersion,
			out int piLibMinorVersion,
			out int piLibBuildVersion,
			out int piVersionCRC);

		#endregion

		/// <summary>
		/// ATInit - Initialize the ATAPI.DLL Data.  Find drivers
		/// </summary>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATInit")] 
		static extern short ATInit();

		[DllImport(ATDLL64, EntryPoint = "ATInit")] 
		static extern short ATInit64();

		#region ???ATOpenDatabaseW???

		/// <summary>
		/// ATOpenDatabaseW - open the template database.
		/// </summary>
		/// <param name="databaseName">name of the database</param>
		/// <param name="iOpenMode">0=ephemeral, 1=persistent, 2=multi-user, 3=remote user</param>
		/// <param name="iMemSize">memory size</param>
		/// <param name="authenRec">authentication record</param>
		/// <param name="uiSizeAuthenRec">size of the authentication record</param>
		/// <returns></returns>



		[DllImport(ATDLL, CharSet = CharSet.Unicode, EntryPoint = "ATOpenDatabaseW")]
		static extern short ATOpenDatabaseW(
			[MarshalAs(UnmanagedType.LPWStr)]
			string databaseName,
			int iOpenMode,
			uint iMemSize,
			IntPtr authenRec,
			uint uiSizeAuthenRec);



		[DllImport(ATDLL64, CharSet = CharSet.Unicode, EntryPoint = "ATOpenDatabaseW")]
		static extern short ATOpenDatabaseW64(
			[MarshalAs(UnmanagedType.LPWStr)]
			string databaseName,
			int iOpenMode,
			uint iMemSize,
			IntPtr authenRec,
			uint uiSizeAuthenRec);



		#endregion

		#region ???ATOpenSensorW???

		/// <summary>
		/// ATOpenSensorW - ATOpenSensorW() opens a communication channel to a device.
		/// </summary>
		/// <param name="sensorName">Sensor name "*" to open the first available sensor, or a string returned from ATGetNextSensorNameW</param>
		/// <param name="iMode">one of the AT_SENSOR_OPEN_MODE_ values</param>
		/// <returns>Return value codes are:
		/// AT_OK -- 'devHandle' is a valid device handle.
		/// AT_FAILED -- 'devHandle' is invalid.  Call GetError 
		/// For more details on what it was. For example, AT_END_OF_LIST
		/// if 'devName' is not recognized, or AT_DEV_LOCKED if the device is already exclusively opened.
		/// </returns>



		[DllImport(ATDLL, CharSet = CharSet.Unicode, EntryPoint = "ATOpenSensorW")]
		static extern short ATOpenSensorW(
			[MarshalAs(UnmanagedType.LPWStr)] string sensorName,
			short iMode);



		[DllImport(ATDLL64, CharSet = CharSet.Unicode, EntryPoint = "ATOpenSensorW")]
		static extern short ATOpenSensorW64(
			[MarshalAs(UnmanagedType.LPWStr)] string sensorName,
			short iMode);



		#endregion

		#region ???ATPBA_AddTemplate???

		/// <summary>
		/// ATPBA_AddTemplate - Have all fingers user index 2,3,5, or 6, depending on which they enroll in sets of 
		/// 2 (meaning 4*2=8 is the max number of templates) BEFORE doing the PBA.  
		/// Else the template count will be out of sync with the first "score component" from the 
		/// ValidateID call. Computational intense as well if do many.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="pReferenceTemplate">The pReferenceTemplate to where to store a reference template to save </param>
		/// <param name="pCredentialBlob">The Credential Blob passed back out</param>
		/// <param name="uiBlobSize">int blob size.  Limited to MAX_BLOB_SIZE=128</param>
		/// <param name="puiIndex">the Index into the credential blob to use</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>



		[DllImport(ATDLL, EntryPoint = "ATPBA_AddTemplate")]
		static extern short ATPBA_AddTemplate(
			uint uiPermissionKey,
			[In] IntPtr pReferenceTemplate,
			[In] IntPtr pCredentialBlob,
			[In] uint uiBlobSize,
			[In, Out] ref byte puiIndex);



		[DllImport(ATDLL64, EntryPoint = "ATPBA_AddTemplate")]
		static extern short ATPBA_AddTemplate64(
			uint uiPermissionKey,
			[In] IntPtr pReferenceTemplate,
			[In] IntPtr pCredentialBlob,
			[In] uint uiBlobSize,
			[In, Out] ref byte puiIndex);



		#endregion

		#region ???ATPBA_DeleteAllTemplates???

		/// <summary>
		/// ATPBA_DeleteAllTemplates - Note that deleting all the templates this way will not 
		/// influence the result from ATPBA_GetStatus.  This is a manual delete for testing PBA.
		/// For instance, if you use this function, its possible that the "1st" finger will 
		/// no longer be a Primary.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>



		[DllImport(ATDLL, EntryPoint = "ATPBA_DeleteAllTemplates")]
		static extern short ATPBA_DeleteAllTemplates(
			uint uiPermissionKey);



		[DllImport(ATDLL64, EntryPoint = "ATPBA_DeleteAllTemplates")]
		static extern short ATPBA_DeleteAllTemplates64(
			uint uiPermissionKey);



		#endregion

		#region ???ATPBA_DeleteTemplate???

		/// <summary>
		/// ATPBA_DeleteTemplate - Note that deleting all the templates this way will decrement the result from ATPBA_GetStatus by 1.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="uiIndex">the Index into the credential blob to use.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>



		[DllImport(ATDLL, EntryPoint = "ATPBA_DeleteTemplate")]
		static extern short ATPBA_DeleteTemplate(
			uint uiPermissionKey,
			byte uiIndex);



		[DllImport(ATDLL64, EntryPoint = "ATPBA_DeleteTemplate")]
		static extern short ATPBA_DeleteTemplate64(
			uint uiPermissionKey,
			byte uiIndex);



		#endregion

		#region ???ATPBA_Disable???

		/// <summary>
		/// ATPBA_Disable - This function manually disables the PBA library from the API library level.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>



		[DllImport(ATDLL, EntryPoint = "ATPBA_Disable")]
		static extern short ATPBA_Disable(
			uint uiPermissionKey);



		[DllImport(ATDLL64, EntryPoint = "ATPBA_Disable")]
		static extern short ATPBA_Disable64(
			uint uiPermissionKey);




		#endregion

		#region ???ATPBA_Enable???

		/// <summary>
		/// ATPBA_Enable - This function loads the PBA library.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="pszOverridePassword">a second credential for the PBA tool</param>
		/// <param name="pszPasswordHint">password hint</param>
		/// <returns></returns>



		[DllImport(ATDLL, CharSet = CharSet.Ansi, EntryPoint = "ATPBA_Enable")]
		static extern short ATPBA_Enable(
			uint uiPermissionKey,
			[param: MarshalAs(UnmanagedType.LPStr)] 
			string pszOverridePassword,
			[param: MarshalAs(UnmanagedType.LPStr)] 
			string pszPasswordHint);



		[DllImport(ATDLL64, CharSet = CharSet.Ansi, EntryPoint = "ATPBA_Enable")]
		static extern short ATPBA_Enable64(
			uint uiPermissionKey,
			[param: MarshalAs(UnmanagedType.LPStr)] 
			string pszOverridePassword,
			[param: MarshalAs(UnmanagedType.LPStr)] 
			string pszPasswordHint);



		#endregion

		#region ???ATPBA_GetCredentials???

		/// <summary>
		/// ATPBA_GetCredentials - If you used the "GetStatus", you should have an Auth Index, which is an Index to the authentication credentials stored in the PBA lib (in the BIOS).
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="pCredentialBlob">The Credential Blob you are passing out</param>
		/// <param name="iBlobSize">int iBlobSize Size of the credential user blob.</param>
		/// <param name="uiIndex">The Index into the credential blob to use.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>


		[DllImport(ATDLL, EntryPoint = "ATPBA_GetCredentials")]
		static extern short ATPBA_GetCredentials(
			uint uiPermissionKey,
			[In] IntPtr pCredentialBlob,
			uint iBlobSize,
			byte uiIndex);

		[DllImport(ATDLL64, EntryPoint = "ATPBA_GetCredentials")]
		static extern short ATPBA_GetCredentials64(
			uint uiPermissionKey,
			[In] IntPtr pCredentialBlob,
			uint iBlobSize,
			byte uiIndex);

		#endregion

		#region ???ATPBA_GetStatus???

		/// <summary>
		/// ATPBA_GetStatus - This function returns PuiTemplateCount = 1 if Preboot has provisioned templates or "not" (0 if it hasn't been provisioned with templates). 
		/// Application has ownership of this memory. 
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="puiTemplateCount">stores the number of PBA templates</param>
		/// <param name="puiPercentStorageAvailable">percentage of storage available</param>
		/// <param name="puiAuthIndex">Is the Index into the credential blob to use.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>
		[DllImport(ATDLL, EntryPoint = "ATPBA_GetStatus")]
		static extern short ATPBA_GetStatus(
			uint uiPermissionKey,
			[In, Out] ref byte puiTemplateCount,
			[In, Out] ref byte puiPercentStorageAvailable,
			[In, Out] ref byte puiAuthIndex);

		[DllImport(ATDLL64, EntryPoint = "ATPBA_GetStatus")]
		static extern short ATPBA_GetStatus64(
			uint uiPermissionKey,
			[In, Out] ref byte puiTemplateCount,
			[In, Out] ref byte puiPercentStorageAvailable,
			[In, Out] ref byte puiAuthIndex);

		#endregion

		#region ???ATPBA_GetTemplate???

		/// <summary>
		/// ATPBA_GetTemplate - The ATPBA_GetTemplate function allows App level to return an *ALREADY* existing. 
		/// If you do a walking sequence from 0 to X after the first function
		/// all subsequent functions go out and grab out templates one at a time.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="pReferenceTemplate">The pReferenceTemplate to where to store a reference template from PBA lib for comparison</param>
		/// <param name="uiIndex">the Index into the credential blob to use.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>
		[DllImport(ATDLL, EntryPoint = "ATPBA_GetTemplate")]
		static extern short ATPBA_GetTemplate(
			uint uiPermissionKey,
			[In] IntPtr pReferenceTemplate,
			byte uiIndex);

		[DllImport(ATDLL64, EntryPoint = "ATPBA_GetTemplate")]
		static extern short ATPBA_GetTemplate64(
			uint uiPermissionKey,
			[In] IntPtr pReferenceTemplate,
			byte uiIndex);

		#endregion

		#region ???ATPBA_UpdateCredentials???

		/// <summary>
		/// ATPBA_UpdateCredentials - Update the credentials in PBA.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="pCredentialBlob">The Credential Blob you are passing out</param>
		/// <param name="iBlobSize">int iBlobSize Size of the credential user blob.</param>
		/// <param name="uiIndex">The uiIndex into the Credential blob to use.</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>
		[DllImport(ATDLL, EntryPoint = "ATPBA_UpdateCredentials")]
		static extern short ATPBA_UpdateCredentials(
			uint uiPermissionKey,
			[In] IntPtr pCredentialBlob,
			uint iBlobSize,
			byte uiIndex);

		[DllImport(ATDLL64, EntryPoint = "ATPBA_UpdateCredentials")]
		static extern short ATPBA_UpdateCredentials64(
			uint uiPermissionKey,
			[In] IntPtr pCredentialBlob,
			uint iBlobSize,
			byte uiIndex);

		#endregion

		#region ???ATPBA_UpdateTemplate???

		/// <summary>
		/// ATPBA_UpdateTemplate - This only updates the MINUTIAE in PBA storage
		/// and is most analogous to ATPBA_DeleteTemplate followed by
		/// ATPBA_Addtemplate, but with different timing constraints.
		/// </summary>
		/// <param name="uiPermissionKey">Special Key for the PBA tool.</param>
		/// <param name="pReferenceTemplate">The pReferenceTemplate to where to store a reference template to save</param>
		/// <param name="uiIndex">the uiIndex into the credential blob to use</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_PBA_ERROR
		/// AT_FAILED
		/// </returns>



		[DllImport(ATDLL, EntryPoint = "ATPBA_UpdateTemplate")]
		static extern short ATPBA_UpdateTemplate(
			uint uiPermissionKey,
			[In] IntPtr pReferenceTemplate,
			byte uiIndex);



		[DllImport(ATDLL64, EntryPoint = "ATPBA_UpdateTemplate")]
		static extern short ATPBA_UpdateTemplate64(
			uint uiPermissionKey,
			[In] IntPtr pReferenceTemplate,
			byte uiIndex);




		#endregion

		/// <summary>
		/// ATReleaseMessage - Notify the low level driver that the upstream client is done with the message
		/// </summary>
		/// <param name="apiMessage">Points to the message to be released.</param>
		[DllImport(ATDLL, EntryPoint = "ATReleaseMessage")]
		static extern void ATReleaseMessage(IntPtr apiMessage);

		[DllImport(ATDLL64, EntryPoint = "ATReleaseMessage")]
		static extern void ATReleaseMessage64(IntPtr apiMessage);

		#region ???ATReleaseUserListW???

		/// <summary>
		/// ATReleaseUserListW - Allow the high level .net library to free the data for the client
		/// </summary>
		/// <param name="userList">interface into the user data pointed to by userList</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		[DllImport(ATDLL, EntryPoint = "ATReleaseUserListW")]
		static extern short ATReleaseUserListW(
			[In] IntPtr userList);

		[DllImport(ATDLL64, EntryPoint = "ATReleaseUserListW")]
		static extern short ATReleaseUserListW64(
			[In] IntPtr userList);

		#endregion

		#region ???ATSetAsyncEventNotification???

		/// <summary>
		/// ATSetAsyncEventNotification - application notification of asyncronous signals  -- Set only once by the Client via this call.
		/// A separate delegate must be retained by the .NET client, since the underlying DLL code keeps calling it.
		/// </summary>
		/// <param name="cbProc">Callbacks</param>
		/// <param name="callerDWord">callerDWord to the return of the apps desired structure</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>





		[DllImport(ATDLL, EntryPoint = "ATSetAsyncEventNotification")]
		static extern short ATSetAsyncEventNotification(
			ATCallbackProc cbProc,
			IntPtr callerDWord);





		[DllImport(ATDLL64, EntryPoint = "ATSetAsyncEventNotification")]
		static extern short ATSetAsyncEventNotification64(
			ATCallbackProc cbProc,
			IntPtr callerDWord);





		#endregion

		#region ???ATSetAutoGPOScript???

		/// <summary>
		/// ATSetAutoGPOScript - set the Auto GPO script to control the GPO from the AT API level
		/// GPO writes will return an error and otherwise do nothing on hardware that doesn't support GPO.
		/// </summary>
		/// <param name="strScript">string containing the native language script</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_FAILED</returns>



		[DllImport(ATDLL, CharSet = CharSet.Unicode, EntryPoint = "ATSetAutoGPOScript")]
		static extern short ATSetAutoGPOScript(
			[MarshalAs(UnmanagedType.LPWStr)]
			string strScript);



		[DllImport(ATDLL64, CharSet = CharSet.Unicode, EntryPoint = "ATSetAutoGPOScript")]
		static extern short ATSetAutoGPOScript64(
			[MarshalAs(UnmanagedType.LPWStr)]
			string strScript);
		



		#endregion

		#region ???ATVerifyMatchTemplate???
		/// <summary>
		/// ATVerifyMatchTemplate - If this function returns the AS_NO_MATCH the client can immediately call ATGetFailedLocalMatchTemplate
		/// and utilize the returned match template in a subsequent verification via ATBeginVerify.
		/// </summary>
		/// <param name="pMatchTemplate">Any Match Template, whether it is Local, or Global, Referenced or Temporary</param>
		/// <param name="pArrayRefTemplatePtrs">
		///	Points to ArrayRefTemplatePtrs, which is an array of Referenced Templates (The AT_USER and AT_DUPLICATE)
		///	combined is limited to MAX_REF_TEMPLATE_STORAGE lines.</param>
		/// <param name="uiNumberArrayItems">unsigned number of item in the array.</param>
		/// <param name="psVerifyResults">AT_VERIFY_RESULTS* psVerifyResults to where to store the return Verify Results</param>
		/// <param name="psReturnTemplate">AT_RETURN_TEMPLATE* psReturnTemplate to where to store a reference template to save, if the command succeeds return AS_OK</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>




		[DllImport(ATDLL, EntryPoint = "ATVerifyMatchTemplate")]
		static extern short ATVerifyMatchTemplate(
			[In] IntPtr pMatchTemplate, 
			[In] IntPtr pArrayRefTemplatePtrs, 
			uint uiNumberArrayItems,
			[In, Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults,
			[In, Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate);




		[DllImport(ATDLL64, EntryPoint = "ATVerifyMatchTemplate")]
		static extern short ATVerifyMatchTemplate64(
			[In] IntPtr pMatchTemplate, 
			[In] IntPtr pArrayRefTemplatePtrs, 
			uint uiNumberArrayItems,
			[In, Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults,
			[In, Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate);



		#endregion

		#endregion


		#endregion

		#region ***WRAPPERS*************************
		/// <summary>
		/// Aborts all pending sensor events
		/// </summary>
		/// 
		public void AbortTransaction()
		{
			// The native call returns nothing, so a failure here can only come from loading or
			// marshaling. It is written to the trace and not reported to the caller.
			try
			{
				// IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one, so this picks the
				// library the process can actually load.
				if (IntPtr.Size == 4)
				{
					ATAbortTransaction();
				}
				else
				{
					ATAbortTransaction64();
				}
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_AbortTransaction: " + ex.Message);
			}

		}

		/// <summary>
		/// This function initiates a Capture Image operation and queues the function with the 
		/// RenviNia driver.
		/// </summary>
		/// <param name="callbackProc"></param>
		/// <param name="callerDWord"></param>
		/// <param name="opType"></param>
		/// <param name="verifyTemplate"></param>
		/// <returns></returns>
		public short BeginAcquireImage(
			ATDotNet.ATCallbackProc callbackProc,
			IntPtr callerDWord,
			ushort opType,
			IntPtr verifyTemplate)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					// The delegate is only kept alive by the marshaler for the length of this
					// call. If the native side calls it later, the caller must hold a reference to
					// it until the operation ends, or the callback runs into a collected delegate.
					ret = ATBeginAcquireImage(callbackProc, callerDWord, opType, verifyTemplate);
				}
				else
				{
					ret = ATBeginAcquireImage64(callbackProc, callerDWord, opType, verifyTemplate);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_BeginAcquireImage: " + ex.Message);
				// AT_FUNCTION_FAILED (-127) here means the native call could not be made or threw,
				// for example a missing library or entry point. It is not a result the driver
				// reported.
				return AT_FUNCTION_FAILED;
			}

		}
		/// <summary>
		/// This function initiates an Enroll operation (EnrollStart) and queues the function with the RenviNia driver.
		/// 
		/// IMPORTANT : The Enroll Count and the Number of times the client calls "EndAcquireImage" should match.
		/// </summary>
		/// <param name="callbackProc"></param>
		/// <param name="callerDWord"></param>
		/// <param name="userName"></param>
		/// <param name="iWhichFinger"></param>
		/// <param name="iMaxTouchCount"></param>
		/// <param name="iMaxTemplateSize"></param>
		/// <returns></returns>
		public short BeginEnroll(ATDotNet.ATCallbackProc callbackProc,
			IntPtr callerDWord,
			string	userName,
			int	iWhichFinger,
			short	iMaxTouchCount,
			ref int iMaxTemplateSize)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					// iMaxTemplateSize is passed by reference, so the native side may write back a
					// different size, and the caller's variable holds the updated value after
					// return.
					ret = ATBeginEnrollW(callbackProc, callerDWord, userName, iWhichFinger, iMaxTouchCount, ref iMaxTemplateSize);
				}
				else
				{
					ret = ATBeginEnrollW64(callbackProc, callerDWord, userName, iWhichFinger, iMaxTouchCount, ref iMaxTemplateSize);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_BeginEnroll: " + ex.Message);
				return AT_FUNCTION_FAILED; 
			}

		}

		public short BeginIdentify(ATCallbackProc callbackProc, IntPtr callerDWord)
        {
            try
            {
                short ret = 0;
                if (IntPtr.Size == 4)
                {
                    ret = ATBeginIdentify(callbackProc, callerDWord);
                }
                else
                {
                    ret = ATBeginIdentify64(callbackProc, callerDWord);
                }
                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_BeginIdentify: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

		/// <summary>
		/// BeginValidateID - open application defined-user interface and begin the ID validation	process.  
		/// ValidateID() is Synchronous,  and will execute the client-supplied callback function 
		/// until the ID validation operation completes, a device failure occurs, or the timeout point.
		/// </summary>
		/// <param name="callbackProc"></param>
		/// <param name="callerDWord"></param>
		/// <param name="userName"></param>
		/// <returns></returns>
        public short BeginValidateID(ATCallbackProc callbackProc,
                                     IntPtr callerDWord,
                                     string userName)
        {
            try
            {
                short ret = 0;
                if (IntPtr.Size == 4)
                {
                    ret = ATBeginValidateIDW(callbackProc, callerDWord, userName);
                }
                else
                {
                    ret = ATBeginValidateIDW64(callbackProc, callerDWord, userName);
                }
                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_BeginValidateIDW: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

		/// <summary>
		/// BeginVerify - open application defined-user interface and begin verification process.
		/// Verify is a blocking call. It executes the client-supplied callback function until the
		/// Verify operation  completes, a device failure occurs, or the timeout period elapses.
		/// If successful, the call has no other output besides the callback function.
		/// </summary>
		/// <param name="callbackProc"></param>
		/// <param name="callerDWord"></param>
		/// <param name="pArrayRefTemplatePtrs"></param>
		/// <param name="uiNumberArrayItems"></param>
		/// <returns></returns>
        public short BeginVerify(ATCallbackProc callbackProc,
                                 IntPtr callerDWord,
                                 IntPtr pArrayRefTemplatePtrs,
                                 uint uiNumberArrayItems)
        {
            try
            {
                short ret = 0;

                if (IntPtr.Size == 4)
                {
                    ret = ATBeginVerify(callbackProc, callerDWord, pArrayRefTemplatePtrs, uiNumberArrayItems);
                }
                else
                {
                    ret = ATBeginVerify64(callbackProc, callerDWord, pArrayRefTemplatePtrs, uiNumberArrayItems);
                }

                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_ATBeginVerify: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

		/// <summary>
		/// BuildMatchTemplate.
		///  The image filter produces a Capture .  Other functions use this Capture merely as a match template.  this function available here to do that conversion.  One scenario is capture an image , convert to a match template, then immediately call get Reference template.  The use is up to you.
		/// 
		/// You could lsave the Match Template out to a file or buffer and use it later too.  They are stored in Memory in the same buffer, and they return AT_CORE_NOT_FOUND if there are no core at all.  Various low quality images are handled and quality is returned.
		/// </summary>
		/// <param name="pImage"></param>
		/// <param name="pMatchTemplateStorage"></param>
		/// <returns></returns>
        public short BuildMatchTemplate(IntPtr pImage, IntPtr pMatchTemplateStorage)
        {
            try
            {
                short ret = 0;

                if (IntPtr.Size == 4)
                {
                    ret = ATBuildMatchTemplate(pImage, pMatchTemplateStorage);
                }
                else
                {
                    ret = ATBuildMatchTemplate64(pImage, pMatchTemplateStorage);
                }

                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_BuildMatchTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

		/// <summary>
		/// BuildOrUpdateReferenceTemplate - Perform the processing required to convert the 
		/// working capture image into a model from which the match template is built
		/// </summary>
		/// <param name="psBuildOrUpdateTemplate"></param>
		/// <returns></returns>
		public short BuildOrUpdateReferenceTemplate(ref tsAT_BUILD_OR_UPDATE_TEMPLATE psBuildOrUpdateTemplate)
		{
			try
			{
				short ret = 0;
			
				if (IntPtr.Size == 4)
				{
					ret = ATBuildOrUpdateReferenceTemplate(ref psBuildOrUpdateTemplate);
				}
				else
				{
					ret = ATBuildOrUpdateReferenceTemplate64(ref psBuildOrUpdateTemplate);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_BuildOrUpdateReferenceTemplate: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// ATClose - close the ATAPI.DLL.  Call this before closing your application, and when done with the DLL.
		/// </summary>
		/// <returns></returns>
        public short Close()
        {
            try
            {
                short ret = 0;

                if (IntPtr.Size == 4)
                {
                    ret = ATClose();
                }
                else
                {
                    ret = ATClose64();
                }

                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_Close: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

		/// <summary>
		/// CloseDatabase - this closes the active connection with the current open database.
		/// </summary>
		/// <returns></returns>
		public short CloseDatabase()
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATCloseDatabase();
				}
				else
				{
					ret = ATCloseDatabase64();
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_CloseDatabase: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// CloseSensor - close the interface to the sensor and end the AcquireImage Session
		/// </summary>
		/// <returns></returns>
		public short CloseSensor()
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATCloseSensor();
				}
				else
				{
					ret = ATCloseSensor64();
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_CloseSensor: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}
		}

		/// <summary>
		/// CopyImagePixels - convert the gray scale pixel values into
		/// a format usable by .Net (BMP format usable by picture boxes and imagelists
		/// the parameter must have been sized via ATGetImageXYSizes().
		/// </summary>
		/// <param name="pixelData">buffer created by ATGetImageXYSizes()</param>
		/// <param name="dispImage">the IntPtr from callback message</param>
		/// <returns> 
		/// AT_OK
		/// AT_INVALID_ARGUMENT
		/// AT_FAILED</returns>
		public short CopyImagePixels(ref Bitmap pixelData, IntPtr dispImage)
		{
			IntPtr pixelBuffer = IntPtr.Zero;
			try
			{
				// One byte of gray per pixel, so the native buffer holds exactly width times
				// height bytes. The bitmap must already have the image's size from
				// GetImageXYSizes, or the native copy and this loop disagree on the length.
				int size = pixelData.Width * pixelData.Height;

				// Unmanaged scratch buffer that receives the raw gray pixels. It is freed before
				// the method returns, on every path.
				pixelBuffer = Marshal.AllocHGlobal(size);

				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATCopyImagePixels(pixelBuffer, dispImage);
				}
				else
				{
					ret = ATCopyImagePixels64(pixelBuffer, dispImage);
				}

				// On a failed copy the buffer holds nothing, so the bitmap is left as it was.
				if (ret != AT_OK)
				{
					Marshal.FreeHGlobal(pixelBuffer);
					return ret;
				}

				// Locked as 32-bit ARGB so each pixel is exactly four bytes. With that format
				// every row is width times four bytes, which lets the loop address pixels linearly
				// as i*4.
				System.Drawing.Imaging.BitmapData bmpData = 
					pixelData.LockBits(new Rectangle(0,0,pixelData.Width,pixelData.Height),
					System.Drawing.Imaging.ImageLockMode.ReadWrite,
					System.Drawing.Imaging.PixelFormat.Format32bppArgb);

				// transform the gray scale format to BMP format
				for (int i = 0; i < size; i++)
				{
					// Gray value 0 to 255 for pixel i.
					uint b = Marshal.ReadByte(pixelBuffer, i);	
					// The same gray value is copied into the red, green and blue bytes so the
					// pixel stays gray.
					uint r = b << 16;
					uint g = b << 8;
					
					// Alpha is forced to fully opaque. Example: gray 0x80 becomes 0xFF808080.
					b = b | 0xFF000000 | r | g;

					// The pixel is written at byte offset i*4, matching the four bytes per pixel
					// of Format32bppArgb.
					Marshal.WriteInt32(bmpData.Scan0, i*4, (int)b);
				}

				// The bits must be unlocked before the bitmap is used or drawn again.
				pixelData.UnlockBits(bmpData);
				Marshal.FreeHGlobal(pixelBuffer);

				// ret is the native copy result, AT_OK here, and the bitmap has been overwritten
				// from the buffer.
				return ret;
			}
			catch(Exception ex)
			{
				Marshal.FreeHGlobal(pixelBuffer);
				Trace.WriteLine("ERR RenviNia_CopyImagePixels: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		#region ???CreateFullImage???

		/// <summary>
		/// CreateFullImage - The AT_IMAGE_DEVICE_IMAGE2 returned by the sensor is smaller than the AT_IMAGE_FILE_IMAGE, and not all the pixels may be used 
		/// (can be black, grey or white - dpending on sensor.) A Gray Scale image to always have 0x00 background.  This call expands the smaller image 
		/// in AT_IMAGE_DEVICE_IMAGE2 into the normal size expected for 0x00 background and the orignial direction (mirror flip on the horizontal - there is no vertical flip).
		/// </summary>
		/// <param name="pImage">pImage to the Image Buffer</param>
		/// <param name="iWidth">int iWidth to the width</param>
		/// <param name="iHeight">int iHeight to the height</param>
		/// <param name="pNewImageData">pNewImageData to the new image data buffer</param>
		/// <returns>Return value codes are:
		/// AT_OK
		/// AT_FAILED</returns>
		public short CreateFullImage(
			IntPtr pImage,
			ref short iWidth,
			ref short iHeight,
			IntPtr pNewImageData)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					// Width and height are passed in and out, so after the call they describe the
					// expanded image rather than the input one.
					ret = ATCreateFullImage(pImage, ref iWidth, ref iHeight, pNewImageData);
				}
				else
				{
					ret = ATCreateFullImage64(pImage, ref iWidth, ref iHeight, pNewImageData);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_CreateFullImage: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}
		}

		#endregion

		/// <summary>
		/// DeleteAllUsers - delete all the templates of all users.
		/// </summary>
		/// <returns></returns>
        public short DeleteAllUsers()
        {
            try
            {
                short ret = 0;
                if (IntPtr.Size == 4)
                {
                    ret = ATDeleteAllUsers();
                }
                else
                {
                    ret = ATDeleteAllUsers64();
                }

                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_DeleteAllUsers: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

		/// <summary>
		/// DeleteUser - delete the current user and their templates from the database.
		/// </summary>
		/// <param name="userID">username</param>
		/// <returns></returns>
		public short DeleteUser(string userID)
		{
			try
			{
				short ret = 0;
			
				if (IntPtr.Size == 4)
				{
					ret = ATDeleteUser(userID);
				}
				else
				{
					ret = ATDeleteUser64(userID);
				}
			
				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_DeleteUser: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// EndAcquireImage - free the data acquired during AcquireImage.
		/// </summary>
		/// <param name="imageData"></param>
		/// <returns></returns>
		public short EndAcquireImage(IntPtr imageData)
		{
			try
			{
				short ret = 0;
				if (IntPtr.Size == 4)
				{
					ret = ATEndAcquireImage(imageData);
				}
				else
				{
					ret = ATEndAcquireImage64(imageData);
				}
				return ret;
			}
			catch( Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_EndAcquireImage: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}
		}

		/// <summary>
		/// EndEnroll - close out the enroll operation
		/// </summary>
		/// <param name="enrollResults"></param>
		/// <returns></returns>
		public short EndEnroll(ref tsAT_ENROLL_RESULTS enrollResults)
		{
			try
			{
				short ret = 0;
				
				GetImageBufferSize();

				if (IntPtr.Size == 4)
				{
					// IntPtr.Zero goes in as the second argument, which the native declaration
					// documents as NULL on entry.
					ret = ATEndEnroll(ref enrollResults, IntPtr.Zero);
				}
				else
				{
					ret = ATEndEnroll64(ref enrollResults, IntPtr.Zero);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_EndEnroll: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// EndIdentify - close out the identify process
		/// </summary>
		/// <param name="identifyResults"></param>
		/// <returns></returns>
		public short EndIdentify(ref tsAT_IDENTIFY_RESULTS identifyResults)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATEndIdentifyW(ref identifyResults, IntPtr.Zero);
				}
				else
				{
					ret = ATEndIdentifyW64(ref identifyResults, IntPtr.Zero);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_EndIdentifyW: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// EndValidateID - close out the validate ID process
		/// </summary>
		/// <param name="validateResults"></param>
		/// <returns></returns>
        public short EndValidateID(ref tsAT_VALIDATE_RESULTS validateResults)
        {
            try
            {
                short ret = 0;

                if (IntPtr.Size == 4)
                {
                    ret = ATEndValidateID(ref validateResults, IntPtr.Zero);
                }
                else
                {
                    ret = ATEndValidateID64(ref validateResults, IntPtr.Zero);
                }

                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_EndValidateID: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }

        }
		
		
		/// <summary>
		/// EndVerify - close out the verify process
		/// </summary>
		/// <param name="psVerifyResults"></param>
		/// <param name="psReturnTemplate"></param>
		/// <returns></returns>
        public short EndVerify(
            ref tsAT_VERIFY_RESULTS_W psVerifyResults, 
            ref tsAT_RETURN_TEMPLATE psReturnTemplate)
        {
            try
            {
                short ret = 0;

                if (IntPtr.Size == 4)
                {
                    ret = ATEndVerifyW(ref psVerifyResults, ref psReturnTemplate);
                }
                else
                {
                    ret = ATEndVerifyW64(ref psVerifyResults, ref psReturnTemplate);
                }

                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_ATEndVerify: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }

        }

		/// <summary>
		/// GetAutoGPOState - get the GPO state command
		/// </summary>
		/// <param name="autoGPOState"></param>
		/// <returns></returns>
		public short GetAutoGPOState(ref uint autoGPOState)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetAutoGPOState(ref autoGPOState);
				}
				else
				{
					ret = ATGetAutoGPOState64(ref autoGPOState);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetAutoGPOState: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetImageBufferSize - return the size of the image buffer on success
		/// </summary>
		/// <returns></returns>
		public int GetImageBufferSize()
		{
			try
			{
				int ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetImageBufferSize();
				}
				else
				{
					ret = ATGetImageBufferSize64();
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetImageBufferSize: " + ex.Message);
				// This method returns a size, so the failure code -127 comes back in place of a
				// size. Callers must check for a negative value before allocating with it.
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetImageXYSizes - using the object returned to the client,
		/// GetImageXYSizes() returns the X Y dimentions of the returned image
		/// use these values to properly size the buffer used by CopyImagePixels
		/// </summary>
		/// <param name="dispImage">the structure from the callback structure</param>
		/// <param name="iHeight">imagne height</param>
		/// <param name="iWidth">imagne width</param>
		/// <returns>AT_OK
		///	AT_INVALID_ARGUMENT
		///	AT_FAILED</returns>
		public short GetImageXYSizes(
			IntPtr dispImage,
			ref short iHeight,
			ref short iWidth)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetImageXYSizes(dispImage, ref iHeight, ref iWidth);
				}
				else
				{
					ret = ATGetImageXYSizes64(dispImage, ref iHeight, ref iWidth);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetImageXYSizes: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetListOfAllUsersW - retruns the list of all users within the current databse
		/// </summary>
		/// <param name="userList"></param>
		/// <returns></returns>
		public short GetListOfAllUsers(out string[] userList)
		{
			// Set first so the out parameter always has a value, even an empty array, when the
			// native call fails or throws.
			userList = new string[0];

			try
			{
				IntPtr ptrUsers;

				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetListOfAllUsersW(out ptrUsers);
				}
				else
				{
					ret = ATGetListOfAllUsersW64(out ptrUsers);
				}

				// On any result other than AT_OK nothing was handed over, so nothing is read or
				// released and the list stays empty.
				if (ret == AT_OK)
				{
					// The user count is the 32-bit value at byte offset 4 of the native list
					// header.
					uint userCount = (uint)Marshal.ReadInt32(ptrUsers, 4);
				
					userList = new string[userCount];

					// The user names begin right after the eight-byte header.
					IntPtr userPtr = ptrUsers + 8;

					for (int i = 0; i < userCount; i++)
					{
						// Each name is read up to its UTF-16 null terminator within its slot.
						userList[i] = Marshal.PtrToStringUni(userPtr);

						// Names sit in fixed 48-byte slots, which is 24 UTF-16 characters each, so
						// the next name starts 48 bytes on regardless of the length of this one.
						// Example: the third name starts at offset 8 + 2*48 = 104.
						userPtr = userPtr + 48; // 24 characters
					}

					if (IntPtr.Size == 4)
					{
						// Released only after every name has been copied into managed strings. The
						// pointer must not be read after this call.
						ATReleaseUserListW(ptrUsers);
					}
					else
					{
						ATReleaseUserListW64(ptrUsers);
					}
				}
                
				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetListOfAllUsersW: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}        
		}

		/// <summary>
		/// GetMatchTemplateSize - this call should follow image capture, but before BuildMatchTempalte.
		/// This call is used to querry the size of the Match Template after a Image Capture.
		/// </summary>
		/// <param name="pImage"></param>
		/// <returns></returns>
		public int GetMatchTemplateSize(IntPtr pImage)
		{
			try
			{
				int ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetMatchTemplateSize(pImage);
				}
				else
				{
					ret = ATGetMatchTemplateSize64(pImage);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetMatchTemplateSize: " + ex.Message);
				// As with GetImageBufferSize, the failure code stands in for a size, so callers
				// must check for a negative value.
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetMaxFullImageSize
		/// </summary>
		/// <param name="pImage"></param>
		/// <param name="iNewBufSize"></param>
		/// <returns></returns>
		public short GetMaxFullImageSize(IntPtr pImage, ref int iNewBufSize)
		{
			try
			{
				short ret = 0;
			
				if (IntPtr.Size == 4)
				{
					ret = ATGetMaxFullImageSize(pImage, ref iNewBufSize);
				}
				else
				{
					ret = ATGetMaxFullImageSize64(pImage, ref iNewBufSize);
				}
			
				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetMaxFullImageSize: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetMinMaxEnrollTouch - Querry this to find out what the range of Enroll sizes
		/// are.This comes from the image filteringfilter.
		/// </summary>
		/// <param name="image"></param>
		/// <param name="iMin"></param>
		/// <param name="iMax"></param>
		/// <returns></returns>
		public short GetMinMaxEnrollTouch(IntPtr image, ref uint iMin, ref uint iMax)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetMinMaxEnrollTouch(image, ref iMin, ref iMax);
				}
				else
				{
					ret = ATGetMinMaxEnrollTouch64(image, ref iMin, ref iMax);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetMinMaxEnrollTouch: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetNextSensorName - ATGetNextSensorNameW() stores the next available
		/// sensor's unique ID in string.  Neither the DLL nor the
		/// sensor is opened.
		/// (Note: 'name' is a 32 byte string of unique id's, not english letters oh well)
		/// 
		/// Return value codes are:
		/// AT_OK         -- if a sensor name is returned in 'name'.
		/// AT_END_OF_LIST -- if no sensor name is returned in 'name'
		/// AT_FAIL
		/// </summary>
		/// <param name="sensorName"></param>
		/// <returns></returns>
		public short GetNextSensorName(ref string sensorName)
		{
			try
			{
				// The builder holds 256 characters whatever the length of the incoming string, so
				// the native call has room to write a name longer than the one passed in.
				StringBuilder sn = new StringBuilder(sensorName, 256);

				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetNextSensorNameW(sn);
				}
				else
				{
					ret = ATGetNextSensorNameW64(sn);
				}

				if (ret == AT_OK)
				{
					sensorName = sn.ToString();
				}
				else
				{
					// Any result other than AT_OK clears the name, so AT_END_OF_LIST leaves an
					// empty string the caller can loop on.
					sensorName = "";
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetNextSensorName: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetNotifyString - retrieve string messages under the Acquire Image Process to
		/// post to the UI for the user
		/// </summary>
		/// <param name="apiMessage"></param>
		/// <returns></returns>
		public string GetNotifyString(tsAT_API_MSG apiMessage)
		{
			// Only message types 0 to 26 have names here. Later types, such as match or
			// device-state messages, fall through to the default text.
			switch (apiMessage.uiMessageType)
			{
				case AT_API_NEW_DISPLAY_IMAGE:
					return "NEW_DISPLAY_IMAGE";
				case AT_API_FINGER_DETECTED:
					return "FINGER_DETECTED";
				case AT_API_FINGER_REMOVED:
					return "FINGER_REMOVED";
				case AT_API_DATABASE_CHANGE:
					return "DATABASE_CHANGE";
				case AT_API_PLACE_FINGER:
					return "PLACE_FINGER";
				case AT_API_ACQUIRE_DATA_RDY:
					return "ACQUIRE_DATA_RDY";
				case AT_API_ENROLL_DATA_RDY:
					return "ENROLL_DATA_RDY";
				case AT_API_VALIDATE_DATA_RDY:
					return "VALIDATE_DATA_RDY";
				case AT_API_VERIFY_DATA_RDY:
					return "VERIFY_DATA_RDY";
				case AT_API_IDENTIFY_DATA_RDY:
					return "IDENTIFY_DATA_RDY";
				case AT_API_NO_CORE:
					return "NO_CORE";
				case AT_API_LIFT_AND_REPLACE:
					return "LIFT_AND_REPLACE";
				case AT_API_TIMEOUT:
					return "TIMEOUT";
				case AT_API_LOST_SENSOR_FOCUS:
					return "LOST_SENSOR_FOCUS";
				case AT_API_FAKE_FINGER_DETECTED:
					return "FAKE_FINGER_DETECTED";
				case AT_API_RESERVED_1:
					return "RESERVED_1";
				case AT_API_SWIPE_TOO_FAST:
					return "SWIPE_TOO_FAST";
				case AT_API_SWIPE_TOO_SLOW:
					return "SWIPE_TOO_SLOW";
				case AT_API_SENSOR_SURFACE_DIRTY:
					return "SENSOR_SURFACE_DIRTY";
				case AT_API_SLIDE_FINGER:
					return "SLIDE_FINGER";
				case AT_API_RESLIDE_FINGER:
					return "RESLIDE_FINGER";
				case AT_API_NAV_DATA_RDY:
					return "NAV_DATA_RDY";
				case AT_API_SWIPE_TOO_SHORT:
					return "SWIPE_TOO_SHORT";
				case AT_API_SWIPE_TOO_SKEWED:
					return "SWIPE_TOO_SKEWED";
				case AT_API_SWIPE_TOO_FAR_LEFT:
					return "SWIPE_TOO_FAR_LEFT";
				case AT_API_SWIPE_TOO_FAR_RIGHT:
					return "SWIPE_TOO_FAR_RIGHT";
				case AT_API_SWIPE_TOO_LITTLE_PRESSURE:
					return "SWIPE_TOO_LITTLE_PRESSURE";


				default:
					// Unnamed types come back with their number. Example: type 30 gives
					// "AT_API_???:30".
					return "AT_API_???:" + apiMessage.uiMessageType;
			}
		}

		/// <summary>
		/// GetReferenceTemplateSize - this call should follow AS_GetMatchTemplateSize and before AS_BuildOrUpdateReferenceTemplate 
		/// and is used to query that size of the reference template that will be produced by AS_BuildOrUpdateReferenceTemplate
		/// </summary>
		/// <param name="image"></param>
		/// <returns></returns>
		public int GetReferenceTemplateSize(IntPtr image)
		{
			try
			{
				int ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATGetReferenceTemplateSize(image);
				}
				else
				{
					ret = ATGetReferenceTemplateSize64(image);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_GetReferenceTemplateSize: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// GetResultString - return string values to assist in debugginb/translating results
		/// </summary>
		/// <param name="iResultID"></param>
		/// <returns></returns>
		public string GetResultString(int iResultID)
		{
			// Only the non-negative status codes 0 to 35 are named. Every negative error and every
			// pre-boot status code falls through to the default.
			switch(iResultID)
			{
				case AT_OK:
					return "OK";
				case AT_MATCH:
					return "MATCH";
				case AT_TIMEOUT:
					return "TIMEOUT";
				case AT_NO_MATCH:
					return "NO_MATCH";
				case AT_NO_IMAGE:
					return "NO_IMAGE";
				case AT_USER_CANCELED:
					return "USER_CANCELED";
				case AT_USER_ALREADY_ENROLLED:
					return "USER_ALREADY_ENROLLED";
				case AT_MAX_USER_FINGERS_ENROLLED:
					return "MAX_USER_FINGERS_ENROLLED";
				case AT_IMAGE_RDY:
					return "IMAGE_RDY";
				case AT_BAD_IMAGE:
					return "BAD_IMAGE";
				case AT_FINGER_PRESENT:
					return "FINGER_PRESENT";
				case AT_USER_NOT_FOUND:
					return "USER_NOT_FOUND";
				case AT_SENSOR_LOCKED:
					return "SENSOR_LOCKED";
				case AT_MUTEX_AQUIRED:
					return "MUTEX_AQUIRED";
				case AT_FOCUS_LOST:
					return "FOCUS_LOST";
				case AT_FOCUS_BUSY:
					return "FOCUS_BUSY";
				case AT_FOCUS_AQUIRED:
					return "FOCUS_AQUIRED";
				case AT_NEW_PARAMETER_SET:
					return "NEW_PARAMETER_SET";
				case AT_END_OF_LIST:
					return "END_OF_LIST";
				case AT_CORE_NOT_FOUND:
					return "CORE_NOT_FOUND";
				case AT_FINGER_NOT_FOUND:
					return "FINGER_NOT_FOUND";
				case AT_FEATURE_NOT_FOUND:
					return "FEATURE_NOT_FOUND";
				case AT_FTP_PENDING:
					return "FTP_PENDING";
				case AT_FTP_COMPLETE:
					return "FTP_COMPLETE";
				case AT_FTP_IDLE:
					return "FTP_IDLE";
				case AT_FINGER_ALREADY_EXISTS:
					return "FINGER_ALREADY_EXISTS";
				case AT_HISTO_RDY:
					return "HISTO_RDY";
				case AT_NO_DATA:
					return "NO_DATA";
				case AT_SWIPE_TOO_FAST:
					return "SWIPE_TOO_FAST";
				case AT_SWIPE_TOO_SLOW:
					return "SWIPE_TOO_SLOW";
				case AT_SWIPE_TOO_SHORT:
					return "SWIPE_TOO_SHORT";
				case AT_SWIPE_TOO_SKEWED:
					return "SWIPE_TOO_SKEWED";
				case AT_SWIPE_TOO_FAR_LEFT:
					return "SWIPE_TOO_FAR_LEFT";
				case AT_SWIPE_TOO_FAR_RIGHT:
					return "SWIPE_TOO_FAR_RIGHT";
				case AT_SWIPE_SURFACE_DIRTY:
					return "SWIPE_SURFACE_DIRTY";
				case AT_SWIPE_TOO_LITTLE_PRESSURE:
					return "SWIPE_TOO_LITTLE_PRESSURE";
				default:
					// Example: an error of -127 gives "AT_???:-127".
					return "AT_???:" + iResultID;
			}
		}

		/// <summary>
		/// GetVersion - retrieves the current major and minor sensor software and the AT version number.
		/// </summary>
		/// <param name="piSensorVersion"></param>
		/// <param name="piLibMajorVersion"></param>
		/// <param name="piLibMinorVersion"></param>
		/// <param name="piLibBuildVersion"></param>
		/// <param name="piVersionCRC"></param>
		/// <returns></returns>
		public short GetVersion(
			out int piSensorVersion, 
			out int piLibMajorVersion,
			out int piLibMinorVersion,
			out int piLibBuildVersion,
			out int piVersionCRC)
		{
			try
			{
				short ret = 0;
				
				if (IntPtr.Size == 4)
				{
					ret = ATGetVersion(
							out piSensorVersion,
							out piLibMajorVersion,
							out piLibMinorVersion,
							out piLibBuildVersion,
							out piVersionCRC);
				}
				else
				{
					ret = ATGetVersion64(
						out piSensorVersion,
						out piLibMajorVersion,
						out piLibMinorVersion,
						out piLibBuildVersion,
						out piVersionCRC);
				}
            	
				return ret;
			}
			catch(Exception ex)
			{
				// Out parameters must be assigned on every path, including this catch, so they are
				// zeroed before the method returns the failure code.
				piSensorVersion = 0;
				piLibMajorVersion = 0;
				piLibMinorVersion = 0;
				piLibBuildVersion = 0;
				piVersionCRC = 0;

				Trace.WriteLine("ERR RenviNia_GetVersion: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}


		}

		/// <summary>
		/// Init - initialize the DLL and find driver files
		/// </summary>
		/// <returns></returns>
        public short Init()
        {
            try
            {
                short ret = 0;

                if (IntPtr.Size == 4)
                {
                    ret = ATInit();
                }
                else
                {
                    ret = ATInit64();
                }

                return ret;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("ERR RenviNia_Init: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }

        }

		/// <summary>
		/// OpenDatabase - open the database or a new database
		///
		///	#define	AT_DATABASE_OPEN_EPHEMERAL		0
		///	#define	AT_DATABASE_OPEN_PERSISTENT		1
		///	#define	AT_DATABASE_OPEN_MULTIUSER      2
		///	#define	AT_DATABASE_OPEN_REMOTEUSER	    3
		/// </summary>
		/// <param name="databaseName"></param>
		/// <param name="iOpenMode"></param>
		/// <param name="iMemSize"></param>
		/// <param name="authenRec"></param>
		/// <param name="uiSizeAuthenRec"></param>
		/// <returns></returns>
		public short OpenDatabase(
			string databaseName,
			int iOpenMode,
			uint iMemSize,
			IntPtr authenRec,
			uint uiSizeAuthenRec)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATOpenDatabaseW(databaseName, iOpenMode, iMemSize, authenRec, uiSizeAuthenRec);
				}
				else
				{
					ret = ATOpenDatabaseW64(databaseName, iOpenMode, iMemSize, authenRec, uiSizeAuthenRec);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_OpenDatabase: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// OpenSensor - open the sensor for use
		/// </summary>
		/// <param name="sensorName"></param>
		/// <param name="devMode"></param>
		/// <returns></returns>
		public short OpenSensor(string sensorName, short devMode)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					// An empty sensor name is passed to the native side as null rather than as an
					// empty string. A null argument is not equal to string.Empty, so it also goes
					// through as null.
					ret = (sensorName != string.Empty) ? ATOpenSensorW(sensorName, devMode)
						: ATOpenSensorW(null, devMode);

				}
				else
				{
					ret = (sensorName != string.Empty) ? ATOpenSensorW64(sensorName, devMode)
                                                       : ATOpenSensorW64(null, devMode);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_OpenSensor: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_AddTemplate - ATPBA_AddTemplate - you will have all fingers user index 2,3,5, or 6, depending on which they enroll in sets of 	
		/// 2 (meaning 4*2=8 is the max number of templates) BEFORE doing the PBA.  
		/// Else the template count will be out of sync with the first "score component" from the 
		/// ValidateID call. Computational intense as well if do many.
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="pReferenceTemplate"></param>
		/// <param name="pCredentialBlob"></param>
		/// <param name="uiBlobSize"></param>
		/// <param name="puiIndex"></param>
		/// <returns></returns>
		public short PBA_AddTemplate(
			uint uiPermissionKey,
			IntPtr pReferenceTemplate,
			IntPtr pCredentialBlob,
			uint uiBlobSize,
			ref byte puiIndex)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					// puiIndex is passed by reference, so the native side can write back the index
					// it chose for the new template.
					ret = ATPBA_AddTemplate(uiPermissionKey, pReferenceTemplate, pCredentialBlob, uiBlobSize, ref puiIndex);
				}
				else
				{
					ret = ATPBA_AddTemplate64(uiPermissionKey, pReferenceTemplate, pCredentialBlob, uiBlobSize, ref puiIndex);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_AddTemplate: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}
		/// <summary>
		/// PBA_DeleteAllTemplates -  ATPBA_DeleteAllTemplates - note that deleting all the templates this way will not 
		/// influence the result from ATPBA_GetStatus .  This is a manual delete for testing PBA.
		/// For instance, if you use this function, its possible that the "1st" finger will 
		/// no longer be a Primary.
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <returns></returns>
		public short PBA_DeleteAllTemplates(uint uiPermissionKey)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_DeleteAllTemplates(uiPermissionKey);
				}
				else
				{
					ret = ATPBA_DeleteAllTemplates64(uiPermissionKey);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_DeleteAllTemplates: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_DeleteTemplate - ATPBA_DeleteTemplate - note that deleting all the templates this way 
		/// will decrement the result from ATPBA_GetStatus by 1.
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="uiIndex"></param>
		/// <returns></returns>
		public short PBA_DeleteTemplate(uint uiPermissionKey, byte uiIndex)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_DeleteTemplate(uiPermissionKey, uiIndex);
				}
				else
				{
					ret = ATPBA_DeleteTemplate64(uiPermissionKey, uiIndex);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_DeleteTemplate: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_Disable - Manually disables the PBA library
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <returns></returns>
		public short PBA_Disable(uint uiPermissionKey)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_Disable(uiPermissionKey);
				}
				else
				{
					ret = ATPBA_Disable64(uiPermissionKey);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_Disable: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_Enable - This function loads the PBA library
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="pszOverridePassword"></param>
		/// <param name="pszPasswordHint"></param>
		/// <returns></returns>
		public short PBA_Enable(
			uint uiPermissionKey,
			string pszOverridePassword,
			string pszPasswordHint)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_Enable(uiPermissionKey, pszOverridePassword, pszPasswordHint);
				}
				else
				{
					ret = ATPBA_Enable64(uiPermissionKey, pszOverridePassword, pszPasswordHint);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_Enable: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_GetCredentials - The only function that grabs data back out of the credential blob.
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="pCredentialBlob"></param>
		/// <param name="iBlobSize"></param>
		/// <param name="uiIndex"></param>
		/// <returns></returns>
		public short PBA_GetCredentials(
			uint uiPermissionKey,
			IntPtr pCredentialBlob,
			uint iBlobSize,
			byte uiIndex)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_GetCredentials(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex);
				}
				else
				{
					ret = ATPBA_GetCredentials64(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_GetCredentials: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_GetStatus - This function returns PuiTemplateCount = 1 if Preboot has provisioned templates or "not" (0 if it hasn't been provisioned with templates). 
		/// Application has ownership of this memory. 
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="puiTemplateCount"></param>
		/// <param name="puiPercentStorageAvailable"></param>
		/// <param name="puiAuthIndex"></param>
		/// <returns></returns>
		public short PBA_GetStatus(
			uint uiPermissionKey,
			ref byte puiTemplateCount,
			ref byte puiPercentStorageAvailable,
			ref byte puiAuthIndex)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					// All three counters are in/out bytes that the native call fills. Values over
					// 255 cannot be represented here.
					ret = ATPBA_GetStatus(uiPermissionKey, ref puiTemplateCount, ref puiPercentStorageAvailable, ref puiAuthIndex);
				}
				else
				{
					ret = ATPBA_GetStatus64(uiPermissionKey, ref puiTemplateCount, ref puiPercentStorageAvailable, ref puiAuthIndex);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_GetStatus: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_GetTemplate - ATPBA_GetTemplate - The ATPBA_GetTemplate function allows App level to return an *ALREADY* existing. 	
		/// If you do a walking sequence from 0 to X after the first function
		///all subsequent functions go out and grab out templates one at a time.
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="pReferenceTemplate"></param>
		/// <param name="uiIndex"></param>
		/// <returns></returns>
		public short PBA_GetTemplate(
			uint uiPermissionKey,
			IntPtr pReferenceTemplate,
			byte uiIndex)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_GetTemplate(uiPermissionKey, pReferenceTemplate, uiIndex);
				}
				else
				{
					ret = ATPBA_GetTemplate64(uiPermissionKey, pReferenceTemplate, uiIndex);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_GetTemplate: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_UpdateCredentials - Update the credentials in PBA.
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="pCredentialBlob"></param>
		/// <param name="iBlobSize"></param>
		/// <param name="uiIndex"></param>
		/// <returns></returns>
		public short PBA_UpdateCredentials(
			uint uiPermissionKey,
			IntPtr pCredentialBlob,
			uint iBlobSize,
			byte uiIndex)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_UpdateCredentials(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex);
				}
				else
				{
					ret = ATPBA_UpdateCredentials64(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex); 
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_UpdateCredentials: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// PBA_UpdateTemplate - ATPBA_UpdateTemplate - This only updates the MINUTIAE in PBA storage
		/// and is most analogous to ATPBA_DeleteTemplate followed by
		/// ATPBA_Addtemplate, but with different timing constraints.
		/// </summary>
		/// <param name="uiPermissionKey"></param>
		/// <param name="pReferenceTemplate"></param>
		/// <param name="uiIndex"></param>
		/// <returns></returns>
		public short PBA_UpdateTemplate(
			uint uiPermissionKey,
			IntPtr pReferenceTemplate,
			byte uiIndex)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATPBA_UpdateTemplate(uiPermissionKey, pReferenceTemplate, uiIndex);
				}
				else
				{
					ret = ATPBA_UpdateTemplate64(uiPermissionKey, pReferenceTemplate, uiIndex);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_PBA_UpdateTemplate: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// ReleaseMessage - release the messages passed to the UI
		/// </summary>
		/// <param name="apiMessage"></param>
		public void ReleaseMessage(IntPtr apiMessage)
		{
			try
			{
				if (IntPtr.Size == 4)
				{
					ATReleaseMessage(apiMessage);
				}
				else
				{
					ATReleaseMessage64(apiMessage);
				}
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_ReleaseMessage: " + ex.Message);
			}
        
		}

		/// <summary>
		/// SetAsyncEventNotification - this method sets up the message loop so that w/out
		/// prompting, the system can send messages to the UI as to what is happening
		/// the .Net framework does not easily support the idea of a message loop
		/// async notificaiton alows the UI to build its own message loop when needed.
		/// </summary>
		/// <param name="cbProc"></param>
		/// <param name="callerDWord"></param>
		/// <returns></returns>
		public short SetAsyncEventNotification(ATCallbackProc cbProc, IntPtr callerDWord)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					// The native side keeps this delegate and calls it outside this call. The
					// caller must hold a reference to it for as long as notifications may arrive,
					// or the collector can remove it while native code still uses it.
					ret = ATSetAsyncEventNotification(cbProc, callerDWord);
				}
				else
				{
					ret = ATSetAsyncEventNotification64(cbProc, callerDWord);
				}
			
				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_SetAsyncEventNotification: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

		}

		/// <summary>
		/// SetAutoGPOScript - set the GPO script to be used
		/// </summary>
		/// <param name="strScript"></param>
		/// <returns></returns>
		public short SetAutoGPOScript(string strScript)
		{
			try
			{
				short ret = 0;
			
				if (IntPtr.Size == 4)
				{
					ret = ATSetAutoGPOScript(strScript);
				}
				else
				{
					ret = ATSetAutoGPOScript64(strScript);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_SetAutoGPOScript: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}

 
		}

		/// <summary>
		/// VerifyMatchTemplate - Description - If this function returns the AS_NO_MATCH the client can immediately call ATGetFailedLocalMatchTemplate
		/// and utilize the returned match template in a subsequent verification via ATBeginVerify.
		/// </summary>
		/// <param name="pMatchTemplate"></param>
		/// <param name="pArrayRefTemplatePtrs"></param>
		/// <param name="uiNumberArrayItems"></param>
		/// <param name="psVerifyResults"></param>
		/// <param name="psReturnTemplate"></param>
		/// <returns></returns>
		public short VerifyMatchTemplate(
			IntPtr pMatchTemplate, 
			IntPtr pArrayRefTemplatePtrs, 
			uint uiNumberArrayItems,
			ref tsAT_VERIFY_RESULTS_W psVerifyResults,
			ref tsAT_RETURN_TEMPLATE psReturnTemplate)
		{
			try
			{
				short ret = 0;

				if (IntPtr.Size == 4)
				{
					ret = ATVerifyMatchTemplate(
							pMatchTemplate,
							pArrayRefTemplatePtrs,
							uiNumberArrayItems,
							ref psVerifyResults,
							ref psReturnTemplate);
				}
				else
				{
					ret = ATVerifyMatchTemplate64(
						pMatchTemplate,
						pArrayRefTemplatePtrs,
						uiNumberArrayItems,
						ref psVerifyResults,
						ref psReturnTemplate);
				}

				return ret;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("ERR RenviNia_VerifyMatchTemplate: " + ex.Message);
				return AT_FUNCTION_FAILED;
			}
        
		}
		
		#endregion

		#region tsAT_BUILD_OR_UPDATE_TEMPLATE

		/// <summary>
		/// structure to store a template
		/// </summary>
		public struct tsAT_BUILD_OR_UPDATE_TEMPLATE
		{
			/// <summary>
			/// Size fields like this are filled by the caller before the call, and the result
			/// AT_INVALID_STRUCTURE_SIZE exists for a wrong one. Field order must match the native
			/// layout, because the structs default to sequential layout.
			/// </summary>
			public uint uiStructureSize;
			public IntPtr pImageItem;
			public IntPtr pOldTemplate;
			public int bReturnTemplateOK;
			/// <summary>
			/// Embedded by value, so its fields sit inline in this struct rather than behind a
			/// pointer.
			/// </summary>
			public tsAT_RETURN_TEMPLATE sReturnTemplate;
		}


		#endregion

		#region tsAT_ENROLL_RESULTS

		/// <summary>
		/// structure to store enrollment results
		/// </summary>
		public struct tsAT_ENROLL_RESULTS
		{
			public uint uiStructureSize;
			/// <summary>
			/// Nested detail structs are inline as well. Changing one of them shifts the offsets of
			/// every field after it.
			/// </summary>
			public tsAT_IMAGE_DETAIL sImageDetail;
			public IntPtr pReferenceTemplate;
			public uint uiReferenceTemplateSize;
			public IntPtr pImageItem;
		}

		#endregion

		#region tsAT_IDENTIFY_RESULTS
		/// <summary>
		/// stores identify results
		/// </summary>
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
		public struct tsAT_IDENTIFY_RESULTS
		{
			/// <summary>
			/// Declared with Unicode so the embedded user id below is marshaled as UTF-16.
			/// </summary>
			public uint uiStructureSize;
			public tsAT_IMAGE_DETAIL sImageDetail;
			public tsAT_MATCH_RESULTS sMatchResults;
			public IntPtr pImageItem;
			public ushort uwMatchedFingerNumber;

			/// <summary>
			/// The id is stored inline as 24 UTF-16 characters, 48 bytes, which matches the 48-byte
			/// name slots read in GetListOfAllUsers.
			/// </summary>
			[MarshalAs(
				UnmanagedType.ByValTStr,
				SizeConst = 24)]
			public string szMatchedUserId;
	}

		#endregion

		#region tsAT_IMAGE_DETAIL

		/// <summary>
		/// stores imaging details
		/// </summary>
		public struct tsAT_IMAGE_DETAIL
		{
			public uint uiStructureSize;
			public ushort uwQuality;
			/// <summary>
			/// A signed core state between unsigned fields. Its width and sign must match the
			/// native field so the core coordinates after it land at the right offsets.
			/// </summary>
			public Int32 iCoreState;
			public ushort wCoreX;
			public ushort wCoreY;
		}

		#endregion

		#region tsAT_MATCH_RESULTS

		/// <summary>
		/// stores match results
		/// </summary>
		public struct tsAT_MATCH_RESULTS
		{
			public uint uiStructureSize;
			/// <summary>
			/// A 32-bit integer used as a flag, where nonzero reads as accepted. It is not a .NET
			/// bool, so it keeps the native four-byte size.
			/// </summary>
			public Int32 bAccept;

			public ushort uwFARAchieved;
			public ushort uwFRRAchieved;

			public ushort uwReserved;
		}
		#endregion

		#region tsAT_RETURN_TEMPLATE

		/// <summary>
		/// return template to store return template in one buffer.  Can be used for 
		///		* pOldTemplate
		/// </summary>
		public struct tsAT_RETURN_TEMPLATE
		{
			public uint uiStructureSize;
			/// <summary>
			/// Buffer supplied by the caller. uiTemplateBfrSize is its capacity, and uiTemplateSize
			/// is how much the native side actually wrote.
			/// </summary>
			public IntPtr pTemplateBfr;
			public uint uiTemplateBfrSize;
			public uint uiTemplateSize;
			public ushort uwTemplateQuality;
		}

		#endregion

		#region tsAT_VALIDATE_RESULTS

		/// <summary>
		/// structure to store validation results
		/// </summary>
		public struct tsAT_VALIDATE_RESULTS
		{
			public uint uiStructureSize;
			public tsAT_IMAGE_DETAIL sImageDetail;
			public tsAT_MATCH_RESULTS sMatchResults;
			/// <summary>
			/// The finger number comes before the image pointer here, while the identify results
			/// put the pointer first. Each order must match its own native struct.
			/// </summary>
			public ushort uwMatchedFingerNumber;
			public IntPtr pImageItem;
		}
		#endregion

		#region tsAT_VERIFY_RESULTS

		/// <summary>
		/// returned structure
		/// </summary>
		[StructLayout(LayoutKind.Sequential, Size = 92)]
		public struct tsAT_VERIFY_RESULTS_W
		{
			/// <summary>
			/// The explicit Size of 92 fixes the marshaled size at 92 bytes no matter what the
			/// fields add up to, so the native side always sees the same size in both process
			/// bitnesses.
			/// </summary>
			public uint uiStructureSize;
			public tsAT_IMAGE_DETAIL sImageDetail;
			public tsAT_MATCH_RESULTS sMatchResults;
			public IntPtr pImageItem;
			public uint uiMatchedTemplateIndex;
			public ushort uwReserved;

			/// <summary>
			/// Marshaled as an unsigned 16-bit value, the same size as the field's own type.
			/// </summary>
			[MarshalAs(UnmanagedType.U2)]
			public ushort Reserved;
		}
		#endregion
	}
}
