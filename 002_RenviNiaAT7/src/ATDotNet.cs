using System;
using System.Collections.Generic;
using System.Diagnostics;


namespace RenviNia.AT7
{
    /// <summary>
    /// This ATDotNet class provides API access to the ATSC70.DLL free-run
    /// device drivers.
    /// </summary>
    public class ATDotNet
    {
        /// <summary>
        /// This interface wraps the ATSC70.DLL library and provides a .NET wrapper.
        /// </summary>

        // The root dll name for AT7
        public const string ATDLL = "ATSC70.dll";

        /// <summary>
        /// The root 64-bit dll name for AT7
        /// </summary>
        public const string ATDLL64 = "ATSC70_64.dll";

        // This function returned successfully. Ignore other parameters.
        /// <summary>
        /// The function returned successfully.
        /// </summary>
        public const int AT_OK = 0;

        // The last successfully enrolled finger matched the last acquired image. Check bImageQuality before accepting match results.
        /// <summary>
        /// The last successfully enrolled finger matched the last acquired image.
        /// </summary>
        public const int AT_MATCH = 1;

        // The last acquire was aborted because of timeout. uiTimeObserved has the value of ulTimeoutPeriod used in API call. Check bImageQuality before accepting match results.
        /// <summary>
        /// The last acquire was aborted because of a timeout.
        /// </summary>
        public const int AT_TIMEOUT = 2;

        // The last successfully enrolled finger did not matched the last acquired image. Check bImageQuality before accepting match results.
        /// <summary>
        /// The last acquire was aborted due to no match.
        /// </summary>
        public const int AT_NO_MATCH = 3;

        // The sensor driver detected a finger, but did not create an image for processing. No change in sensor state (only possible while free-run is running).
        /// <summary>
        /// The last acquire was aborted due to no image.
        /// </summary>
        public const int AT_NO_IMAGE = 4;

        // The user aborted the transaction midway. Check bImageQuality before accepting match results.
        /// <summary>
        /// The user aborted the transaction midway.
        /// </summary>
        public const int AT_USER_CANCELED = 5;

        // Same user (as shown by usid) tried enrolling the same finger already enrolled
        /// <summary>
        /// Same user as shown by usid already enrolled the same finger already
        /// enrolled
        /// </summary>
        public const int AT_USER_ALREADY_ENROLLED = 6;

        // Same USERID tried enrolling the number of fingers more than allowed for the USER
        /// <summary>
        /// The same USERID tried enrolling more fingers than allowed.
        /// </summary>
        public const int AT_MAX_USER_FINGERS_ENROLLED = 7;

        // A new image object has been loaded.  The image is created in the sensors acquisition step and may be empty.
        /// <summary>
        /// A new image object has been loaded.
        /// </summary>
        public const int AT_IMAGE_RDY = 8;

        // Reserved for future use
        /// <summary>
        /// The image quality is insufficient for valid matching results.
        /// </summary>
        public const int AT_BAD_IMAGE = 9;

        // A Finger is detected, software should stop asking user to place finger and start capturing an image.
        /// <summary>
        /// A finger is being detected.
        /// </summary>
        public const int AT_FINGER_PRESENT = 10;

        // The identify function did not find the finger in the identify DATABASE
        /// <summary>
        /// A database identify API did not find the finger in the identify
        /// database.
        /// </summary>
        public const int AT_USER_NOT_FOUND = 11;

        /// <summary>
        /// The sensor has been locked by the user and cannot be captured from.
        /// </summary>
        public const int AT_SENSOR_LOCKED = 12;

        /// <summary>
        /// The sensor has been locked by the mutex API.
        /// </summary>
        public const int AT_MUTEX_AQUIRED = 13;

        /// <summary>
        /// The sensor focus has been lost.
        /// </summary>
        public const int AT_FOCUS_LOST = 14;

        /// <summary>
        /// The sensor focus is busy.
        /// </summary>
        public const int AT_FOCUS_BUSY = 15;

        /// <summary>
        /// The sensor focus has been aquired.
        /// </summary>
        public const int AT_FOCUS_AQUIRED = 16;

        /// <summary>
        /// A new sensor parameter set has been loaded.
        /// </summary>
        public const int AT_NEW_PARAMETER_SET = 17;

        /// <summary>
        /// The end of the list has been reached.
        /// </summary>
        public const int AT_END_OF_LIST = 18;

        /// <summary>
        /// The core of the finger was not found.
        /// </summary>
        public const int AT_CORE_NOT_FOUND = 19;

        /// <summary>
        /// The finger was not found.
        /// </summary>
        public const int AT_FINGER_NOT_FOUND = 20;

        /// <summary>
        /// The feature was not found.
        /// </summary>
        public const int AT_FEATURE_NOT_FOUND = 21;

        /// <summary>
        /// FTP is pending.
        /// </summary>
        public const int AT_FTP_PENDING = 22;

        /// <summary>
        /// FTP is complete.
        /// </summary>
        public const int AT_FTP_COMPLETE = 23;

        /// <summary>
        /// FTP is idle.
        /// </summary>
        public const int AT_FTP_IDLE = 24;

        /// <summary>
        /// The requested finger already exists.
        /// </summary>
        public const int AT_FINGER_ALREADY_EXISTS = 25;

        /// <summary>
        /// The histogram is ready.
        /// </summary>
        public const int AT_HISTO_RDY = 26;

        /// <summary>
        /// The instance expected the data to be ready, but it wasn't.
        /// </summary>
        public const int AT_NO_DATA = 27;

        /// <summary>
        /// The user's swipe was too fast for the sensor.
        /// </summary>
        public const int AT_SWIPE_TOO_FAST = 28;

        /// <summary>
        /// The user's swipe was too slow for the sensor.
        /// </summary>
        public const int AT_SWIPE_TOO_SLOW = 29;

        /// <summary>
        /// The user's swipe was too short for the sensor.
        /// </summary>
        public const int AT_SWIPE_TOO_SHORT = 30;

        /// <summary>
        /// The user's swipe was too skewed for the sensor.
        /// </summary>
        public const int AT_SWIPE_TOO_SKEWED = 31;

        /// <summary>
        /// The user's swipe was too far left for the sensor.
        /// </summary>
        public const int AT_SWIPE_TOO_FAR_LEFT = 32;

        /// <summary>
        /// The user's swipe was too far right for the sensor.
        /// </summary>
        public const int AT_SWIPE_TOO_FAR_RIGHT = 33;

        /// <summary>
        /// The user's swipe caused the surface to be too dirty for the sensor.
        /// </summary>
        public const int AT_SWIPE_SURFACE_DIRTY = 34;

        /// <summary>
        /// The user's swipe didn't contain enough pressure.
        /// </summary>
        public const int AT_SWIPE_TOO_LITTLE_PRESSURE = 35;

        // Not adding more new return codes (not as callback notifications), due to ATC constraints. Please check parameter components for more details

        // The following error codes do not cause an asynchronous notification to the callback function. They are are returned by
        // the function. Refer to the function description for a list of error codes that may be returned.

        /// <summary>
        /// Standard Preboot Authentication error codes
        /// </summary>
        public const int AT_ACCESS_DENIED = -256;

        /// <summary>
        /// The file failure is already present/loaded.
        /// </summary>
        public const int AT_FILE_ALREADY_LOADED = -255;

        /// <summary>
        /// The file failure could not be found.
        /// </summary>
        public const int AT_FILE_NOT_FOUND = -254;

        /// <summary>
        /// The file failure is corrupted.
        /// </summary>
        public const int AT_FILE_CORRUPT = -253;

        /// <summary>
        /// There was an error writing to the file.
        /// </summary>
        public const int AT_FILE_WRITE_ERROR = -252;

        /// <summary>
        /// There was an error reading from the file.
        /// </summary>
        public const int AT_FILE_READ_ERROR = -251;

        /// <summary>
        /// There was an error deciphering the file.
        /// </summary>
        public const int AT_DECIPHER_ERROR = -250;

        /// <summary>
        /// There was an error encrypting the data.
        /// </summary>
        public const int AT_ENCIPHER_ERROR = -249;

        /// <summary>
        /// The authentication of the session failed.
        /// </summary>
        public const int AT_AUTHENTICATION_FAILURE = -248;

        /// <summary>
        /// Opening a certain data type with the wrong access.
        /// </summary>
        public const int AT_INVALID_ACCESS_TYPE = -247;

        /// <summary>
        /// The file could not be created.
        /// </summary>
        public const int AT_FILE_CREATE_ERROR = -246;

        /// <summary>
        /// Passed in User ID is not right. It should be NULL terminated zero-length string or
        /// less than ATAUTH_USER_MAX_USERNAME_LEN.
        /// </summary>
        public const int AT_INVALID_USER_ID_FORMAT = -245;

        /// <summary>
        /// Passed in database name is NULL, via ATDataStoreOpen.
        /// </summary>
        public const int AT_INVALID_DATABASE_NAME = -244;

        /// <summary>
        /// An unknown data type was passed into the API.
        /// </summary>
        public const int AT_UNKNOWN_IMPORT_EXPORT_DATA_TYPE = -243;

        /// <summary>
        /// The data that was passed in for import or export has been corrupted in some way
        /// (unexpected null pointers or zero length buffers.)
        /// </summary>
        public const int AT_IMPORT_EXPORT_DATA_CORRUPT = -242;

        /// <summary>
        /// An incompatible feature was passed in for an import operation.
        /// </summary>
        public const int AT_INCOMPATIBLE_INPUT_FEATURE = -241;

        /// <summary>
        /// The maximum allowed number of open files have been reached. The current
        /// default is 10 open files at any one time.
        /// </summary>
        public const int AT_MAX_OPEN_FILES = -240;

        /// <summary>
        /// Finger database memory remap error.
        /// </summary>
        public const int AT_ERROR_REMAPPING_MEMORY = -239;

        /// <summary>
        /// No finger database was loaded. Cannot perform operation.
        /// </summary>
        public const int AT_DATABASE_NOT_LOADED = -238;

        /// <summary>
        /// The buffer passed is smaller than the minimum size required.
        /// </summary>
        public const int AT_BUFFER_SIZE_ERROR = -237;

        /// <summary>
        /// Anti-Theft encryption has been changed while the device is in use!
        /// </summary>
        public const int AT_INCORRECT_ENCRYPTION_REGISTERED = -236;

        /// <summary>
        /// Remote access to the database is unsupported (cannot be). 
        /// </summary>
        public const int AT_REMOTE_ACCESS_UNSUPPORTED = -235;

        /// <summary>
        /// Unsupported drive type passed to the API.
        /// </summary>
        public const int AT_UNSUPPORTED_DRIVE_TYPE = -234;

        /// <summary>
        /// The match template passed to the API is invalid.
        /// </summary>
        public const int AT_INVALID_MATCH_TEMPLATE = -233;

        /// <summary>
        /// The reference template passed to the API is invalid.
        /// </summary>
        public const int AT_INVALID_REFERENCE_TEMPLATE = -232;

        // Future ATC values
        /// <summary>
        /// The library function had an unrecoverable error.
        /// </summary>
        public const int AT_FUNCTION_FAILED = -127;

        /// <summary>
        /// The library was not initialized.
        /// </summary>
        public const int AT_INITALIZE_FAILED = -126;

        /// <summary>
        /// A memory allocation failed.
        /// </summary>
        public const int AT_OUT_OF_MEMORY = -125;

        /// <summary>
        /// The library has not been initialized.
        /// </summary>
        public const int AT_NOT_INITALIZED = -124;

        /// <summary>
        /// A communications error with the hardware has failed.
        /// </summary>
        public const int AT_COMM_ERROR = -123;

        /// <summary>
        /// The host OS reported an error.
        /// </summary>
        public const int AT_OS_ERROR = -122;

        /// <summary>
        /// The passed in key size was invalid.
        /// </summary>
        public const int AT_INVALID_KEY_SIZE = -121;

        /// <summary>
        /// The image resolution was not recognized.
        /// </summary>
        public const int AT_UNSUPPORTED_IMAGE_RESOLUTION = -120;

        /// <summary>
        /// The image resolution was invalid.
        /// </summary>
        public const int AT_INVALID_IMAGE_RESOLUTION = -119;

        /// <summary>
        /// The frame rate was invalid.
        /// </summary>
        public const int AT_INVALID_FRAME_RATE = -118;

        /// <summary>
        /// Some argument to the function was NULL, out of range or
        /// not the correct value.
        /// </summary>
        public const int AT_INVALID_ARGUMENT = -117;

        /// <summary>
        /// The function is not supported.
        /// </summary>
        public const int AT_FUNCTION_NOT_SUPPORTED = -116;

        /// <summary>
        /// The passed in handle was bad.
        /// </summary>
        public const int AT_BAD_HANDLE = -115;

        /// <summary>
        /// The passed in pointer was bad or null.
        /// </summary>
        public const int AT_BAD_POINTER = -114;

        /// <summary>
        /// The CRC associated with the resource is bad.
        /// </summary>
        public const int AT_INVALID_CRC = -113;

        /// <summary>
        /// The data stream is not open.
        /// </summary>
        public const int AT_STREAM_CLOSED = -112;

        /// <summary>
        /// The data stream is open.
        /// </summary>
        public const int AT_STREAM_OPENED = -111;

        /// <summary>
        /// The ATRtl heap is corrupt.
        /// </summary>
        public const int AT_HEAP_BAD = -110;

        /// <summary>
        /// A stack underflow occurred.
        /// </summary>
        public const int AT_STACK_UNDERFLOW = -109;

        /// <summary>
        /// An error occurred with the datastore.
        /// </summary>
        public const int AT_DATASTORE_ERROR = -108;

        /// <summary>
        /// The file is busy and cannot be used.
        /// </summary>
        public const int AT_FILE_BUSY = -107;

        /// <summary>
        /// The database is closed.
        /// </summary>
        public const int AT_DATABASE_CLOSED = -106;

        /// <summary>
        /// The database version is unsupported.
        /// </summary>
        public const int AT_DATABASE_VERSION_UNSUPPORTED = -105;

        /// <summary>
        /// The database is corrupted.
        /// </summary>
        public const int AT_DATABASE_CORRUPTED = -104;

        /// <summary>
        /// The driver could not be opened.
        /// </summary>
        public const int AT_DRIVER_OPEN_FAILURE = -103;

        /// <summary>
        /// A parameter was invalid.
        /// </summary>
        public const int AT_INVALID_PARAMETER = -102;

        /// <summary>
        /// The chip type is invalid.
        /// </summary>
        public const int AT_INVALID_CHIP_TYPE = -101;

        /// <summary>
        /// The key is invalid.
        /// </summary>
        public const int AT_INVALID_KEY = -100;

        /// <summary>
        /// An FTP login failed.
        /// </summary>
        public const int AT_FTP_LOGIN_FAILED = -99;

        /// <summary>
        /// An FTP operation failed.
        /// </summary>
        public const int AT_FTP_FAILED = -98;

        /// <summary>
        /// Device was left in free run after the API call returned to the main thread.
        /// </summary>
        public const int AT_FREE_RUN_DETECTED = -97;

        /// <summary>
        /// An unknown export type was passed to the function call.
        /// </summary>
        public const int AT_INVALID_EXPORT_IMAGE_ITEM_TYPE = -96;

        /// <summary>
        /// The export data structure is corrupted.
        /// </summary>
        public const int AT_EXPORT_IMAGE_ITEM_CORRUPT = -95;

        /// <summary>
        /// The structure underlying the handle is bad.
        /// </summary>
        public const int AT_INVALID_STRUCTURE_SIZE = -94;

        /// <summary>
        /// NULL parameter
        /// </summary>
        public const int AT_PBA_ERROR_NULL_POINTER = -93;

        /// <summary>
        /// Permission failure
        /// </summary>
        public const int AT_PBA_ERROR_PERMISSIONS = -92;

        /// <summary>
        /// Unknown error
        /// </summary>
        public const int T_PBA_ERROR_UNKNOWN = -91;

        /// <summary>
        /// Invalid template (has invalid CRC, removed from store)
        /// </summary>
        public const int AT_PBA_ERROR_BAD_TEMPLATE = -90;

        /// <summary>
        /// Credential blob corrupt
        /// </summary>
        public const int AT_PBA_ERROR_BAD_CREDENTIALS = -89;

        /// <summary>
        /// Store is out of memory
        /// </summary>
        public const int AT_PBA_ERROR_FULL = -88;

        /// <summary>
        /// Index (user id) did not correspond to any users
        /// </summary>
        public const int AT_PBA_ERROR_BAD_INDEX = -87;

        /// <summary>
        /// PBA error codes continue downward from -91 in the same negative range as the other
        /// errors.
        /// </summary>
        public const int AT_PBA_ERROR_CORRUPT_STORE = -86;

        /// <summary>
        /// The PBA availability codes 36 to 42 carry on directly after the last swipe result code,
        /// 35. They are not named by GetResultString.
        /// </summary>
        public const int AT_PBA_UNAVAILABLE_NO_PARTITION = 36;

        public const int AT_PBA_UNAVAILABLE_CORRUPT_PARTITION = 37;

        public const int AT_PBA_UNAVAILABLE_BAD_FLASH = 38;

        public const int AT_PBA_AVAILABLE_PARTITION = 39;

        public const int AT_PBA_AVAILABLE_FLASH = 40;

        public const int AT_PBA_ENABLED_PARTITION = 41;

        public const int AT_PBA_ENABLED_FLASH = 42;

        /// <summary>
        /// This is an asynchronous message generated by the library after a finger has been detected and a new image
        /// is available.
        /// </summary>
        public const int AT_API_NEW_DISPLAY_IMAGE = 0;

        /// <summary>
        /// This is an asynchronous message generated by the library after a Free Run event.
        /// This event is raised when the ATBeginEnroll, ATBeginIdentify, ATBeginValidateID, or ATBeginVerify calls are called
        /// without ATBeginAcquireImage being called in advance. The free run will be live for the duration specified by the
        /// ulTimeoutPeriod parameter (or until a timeout or error event occurs.)
        /// </summary>
        public const int AT_API_FINGER_DETECTED = 1;

        /// <summary>
        /// This is an asynchronous message generated by the library after a finger has been removed from the sensor
        /// either during the acquire of an image or during a free run event.
        /// </summary>
        public const int AT_API_FINGER_REMOVED = 2;

        /// <summary>
        /// This is an asynchronous message generated by the library when enrolled user templates have been added,
        /// deleted, or updated.
        /// </summary>
        public const int AT_API_DATABASE_CHANGE = 3;

        /// <summary>
        /// When ATBeginAcquireImage is called, this message is issued, prompting the use to place a finger on the sensor.
        /// </summary>
        public const int AT_API_PLACE_FINGER = 4;

        /// <summary>
        /// If the ATBeginEnroll, ATBeginValidateID, or ATBeginVerify APIs are called with the dwFlags parameter set to a value
        /// of '0', no image display data is available. This event tells the caller that such an image is  now available.
        /// </summary>
        public const int AT_API_ACQUIRE_DATA_RDY = 5;

        /// <summary>
        /// If the ATBeginEnroll, ATBeginValidateID, or ATBeginVerify APIs are called with the dwFlags parameter set to a value
        /// of 'AT_GET_ENROLL_DATA', image display data is available. This event tells the caller that such an image is now
        /// available.
        /// </summary>
        public const int AT_API_ENROLL_DATA_RDY = 6;

        /// <summary>
        /// If the ATBeginEnroll, ATBeginValidateID, or ATBeginVerify APIs are called with the dwFlags parameter set to a value
        /// of 'AT_GET_VALIDATE_DATA', image display data is available. This event tells the caller that such an image is now
        /// available.
        /// </summary>
        public const int AT_API_VALIDATE_DATA_RDY = 7;

        /// <summary>
        /// If the ATBeginEnroll, ATBeginValidateID, or ATBeginVerify APIs are called with the dwFlags parameter set to a value
        /// of 'AT_GET_VERIFY_DATA', image display data is available. This event tells the caller that such an image is now
        /// available.
        /// </summary>
        public const int AT_API_VERIFY_DATA_RDY = 8;

        /// <summary>
        /// If the ATBeginEnroll, ATBeginValidateID, or ATBeginVerify APIs are called with the dwFlags parameter set to a value
        /// of 'AT_GET_IDENTIFY_DATA', image display data is available. This event tells the caller that such an image is now
        /// available.
        /// </summary>
        public const int AT_API_IDENTIFY_DATA_RDY = 9;

        /// <summary>
        /// The sensor is not able to locate the finger in the image.
        /// </summary>
        public const int AT_API_NO_CORE = 10;

        /// <summary>
        /// This is an asynchronous message generated by the library during an ATBeginEnroll, ATBeginValidateID, or
        /// ATBeginVerify event in which the finger is removed from the sensor between touches on a single acquire.
        /// </summary>
        public const int AT_API_LIFT_AND_REPLACE = 11;

        /// <summary>
        /// This is an asynchronous message generated by the library during a free run event if no finger is detected in
        /// the duration requested in the free run API call.
        /// </summary>
        public const int AT_API_TIMEOUT = 12;

        /// <summary>
        /// This is an asynchronous message generated by the library during a free run event if the finger focus is lost.
        /// After these events, free run stops and the application must start it again.
        /// </summary>
        public const int AT_API_LOST_SENSOR_FOCUS = 13;

        /// <summary>
        /// This is an asynchronous message generated by the library during an anti-spoofing event if a fake finger is
        /// detected. A fake finger is an ink print on a transparent surface.
        /// </summary>
        public const int AT_API_FAKE_FINGER_DETECTED = 14;

        /// <summary>
        /// This value is kept so that message number 15 still maps to a name, and the numbering
        /// after it stays in place.
        /// </summary>
        public const int AT_API_RESERVED_1 = 15;

        /// <summary>
        /// This is an asynchronous message generated by the library if a finger is swiped across the sensor too quickly.
        /// </summary>
        public const int AT_API_SWIPE_TOO_FAST = 16;

        /// <summary>
        /// This is an asynchronous message generated by the library if a finger is swiped across the sensor too slowly.
        /// </summary>
        public const int AT_API_SWIPE_TOO_SLOW = 17;

        /// <summary>
        /// This is an asynchronous message generated by the library if the sensor surface is too dirty from residue.
        /// </summary>
        public const int AT_API_SENSOR_SURFACE_DIRTY = 18;

        /// <summary>
        /// Message types 19 and 20 fall between the sensor-dirty and navigation messages.
        /// </summary>
        public const int AT_API_SLIDE_FINGER = 19;

        public const int AT_API_RESLIDE_FINGER = 20;

        /// <summary>
        /// This notification is issued by the library when a simple navigation instance has received enough information to
        /// act on (generally speaking 3-5 images.)
        /// </summary>
        public const int AT_API_NAV_DATA_RDY = 21;

        /// <summary>
        /// This is an asynchronous message generated by the library if the user's finger swipe is too short
        /// for the sensor.
        /// </summary>
        public const int AT_API_SWIPE_TOO_SHORT = 22;

        /// <summary>
        /// This is an asynchronous message generated by the library if the user's finger swipe is too skewed
        /// for the sensor.
        /// </summary>
        public const int AT_API_SWIPE_TOO_SKEWED = 23;

        /// <summary>
        /// This is an asynchronous message generated by the library if the user's finger swipe is too far left
        /// for the sensor.
        /// </summary>
        public const int AT_API_SWIPE_TOO_FAR_LEFT = 24;

        /// <summary>
        /// This is an asynchronous message generated by the library if the user's finger swipe is too far right
        /// for the sensor.
        /// </summary>
        public const int AT_API_SWIPE_TOO_FAR_RIGHT = 25;

        /// <summary>
        /// This is an asynchronous message generated by the library if the user's finger swipe does not contain
        /// enough pressure for the sensor.
        /// </summary>
        public const int AT_API_SWIPE_TOO_LITTLE_PRESSURE = 26;

        /// <summary>
        /// This is an asynchronous message generated by the library if an AutoGPO event occurs with the new GPO
        /// state immediately following.
        /// </summary> 
        public const int AT_API_AUTO_GPO_CHANGE = 27;

        /// <summary>
        /// This is an asynchronous message generated by the library if the image object matches the reference
        /// template for verification.
        /// </summary>
        public const int AT_API_MATCH = 28;

        /// <summary>
        /// This is an asynchronous message generated by the library if the image object does not match the reference
        /// template for verification.
        /// </summary>
        public const int AT_API_NOMATCH = 29;

        /// <summary>
        /// The state of the sensor has changed. This follows a call to the low level ATLowLevel_SetSensorState API.
        /// </summary>
        public const int AT_API_DEVICESTATE_CHANGE = 30;

        /// <summary>
        /// If the API is called with the Enroll API call and the AT_ENROLL_CHECK_DUPLICATE_FINGERS flag is used,
        /// a finger captured that is already enrolled by the same user, or any other user, will trigger this duplicate 
        /// fingerprint message on the second instance. 
        /// </summary>
        public const int AT_API_DUPLICATE_FINGERPRINT = 31;

        /// <summary>
        /// Sensor open mode flag
        /// </summary>
        public const int AT_SENSOR_OPEN_MODE_SHARED = 1;

        /// <summary>
        /// Sensor open mode flag
        /// </summary>
        public const int AT_SENSOR_OPEN_MODE_EXCLUSIVE = 2;

        /// <summary>
        /// Sensor open mode flag
        /// </summary>
        public const int AT_SENSOR_OPEN_MODE_READ_ONLY = 3;

        /// <summary>
        /// This value lies outside the 1 to 3 range used by the other open modes.
        /// </summary>
        public const int AT_SENSOR_OPEN_MODE_NAVIGATION = 0x100;


        #region RenviNia Imports
        /// <summary>
        /// 32-bit method prototypes
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATInit();
        /// <summary>
        /// EntryPoint keeps the native function name while the managed name carries the 64 suffix,
        /// so both DLLs can be imported side by side in one class.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATInit")]
        private static extern Int16
        ATInit64();

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATClose();
        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATClose")]
        private static extern Int16
        ATClose64();

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATGetVersion(
        out Int32 piSensorVersion, // 	pointer to tertiary version number buffer
        out Int32 piLibMajorVersion,   //  pointer to primary version number buffer
        out Int32 piLibMinorVersion,   //  pointer to secondary version number buffer
        out Int32 piLibBuildVersion,   //  pointer to tertiary version number buffer
        out Int32 piVersionCRC // CRC for library verification    
        );
        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetVersion")]
        private static extern Int16
        ATGetVersion64(
        out Int32 piSensorVersion, // 	pointer to tertiary version number buffer
        out Int32 piLibMajorVersion,   //  pointer to primary version number buffer
        out Int32 piLibMinorVersion,   //  pointer to secondary version number buffer
        out Int32 piLibBuildVersion,   //  pointer to tertiary version number buffer
        out Int32 piVersionCRC // CRC for library verification    
        );

        /// <summary>
        /// The Unicode CharSet matches the W suffix, so strings cross as UTF-16.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATGetNextSensorNameW(System.Text.StringBuilder sensorName);

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATGetNextSensorNameW")]
        private static extern Int16
        ATGetNextSensorNameW64(System.Text.StringBuilder sensorName);

        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATOpenSensorW([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string sensorName, Int16 iMode);

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATOpenSensorW")]
        private static extern Int16
        ATOpenSensorW64([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string sensorName, Int16 iMode);

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATCloseSensor();

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATCloseSensor")]
        private static extern Int16
        ATCloseSensor64();

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATBeginAcquireImage(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            UInt16 opType, // IN:  determines if we're doing AT_GET_VERIFY_DATA, etc.
                            IntPtr verifyTemplate // IN: verify template only needed if using FULL_HW_MATCH
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATBeginAcquireImage")]
        private static extern Int16
        ATBeginAcquireImage64(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            UInt16 opType, // IN:  determines if we're doing AT_GET_VERIFY_DATA, etc.
                            IntPtr verifyTemplate // IN: verify template only needed if using FULL_HW_MATCH
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATEndAcquireImage(
                          IntPtr imageData // OUT: pointer to a buffer to receive the results (image buffer or NULL)
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATEndAcquireImage")]
        private static extern Int16
        ATEndAcquireImage64(
                          IntPtr imageData // OUT: pointer to a buffer to receive the results (image buffer or NULL)
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern void
        ATAbortTransaction(
                           );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATAbortTransaction")]
        private static extern void
        ATAbortTransaction64(
                           );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern void
        ATReleaseMessage(
                         IntPtr apiMessage // IN: pointer to a message from the callback
                         );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATReleaseMessage")]
        private static extern void
        ATReleaseMessage64(
                         IntPtr apiMessage // IN: pointer to a message from the callback
                         );            
     
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATGetImageXYSizes(
                          [System.Runtime.InteropServices.In] IntPtr dispImage, // IN: pointer to display image returned
                          //from ATBeginAcquireImage/ATBeginEnroll
                          [System.Runtime.InteropServices.In]
                          [System.Runtime.InteropServices.Out] ref Int16 iHeight,    // OUT: receives height of displayImage
                          [System.Runtime.InteropServices.In]
                          [System.Runtime.InteropServices.Out] ref Int16 iWidth      // OUT: receives width of displayImage
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetImageXYSizes")]
        private static extern Int16
        ATGetImageXYSizes64(
                          [System.Runtime.InteropServices.In] IntPtr dispImage, // IN: pointer to display image returned
                          //from ATBeginAcquireImage/ATBeginEnroll
                          [System.Runtime.InteropServices.In]
                          [System.Runtime.InteropServices.Out] ref Int16 iHeight,    // OUT: receives height of displayImage
                          [System.Runtime.InteropServices.In]
                          [System.Runtime.InteropServices.Out] ref Int16 iWidth      // OUT: receives width of displayImage
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATSetAsyncEventNotification(
                                    ATCallbackProc cbProc, // callback procedure
                                    IntPtr callerDWord // dword value for client to pass back via callback, Caller may pass NULL.
                                    );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATSetAsyncEventNotification")]
        private static extern Int16
        ATSetAsyncEventNotification64(
                                    ATCallbackProc cbProc, // callback procedure
                                    IntPtr callerDWord // dword value for client to pass back via callback, Caller may pass NULL.
                                    );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATCopyImagePixels(
                          [System.Runtime.InteropServices.In] IntPtr pixelData, // IN: IntPtr pointer to a TSAT_PIXEL buffer to receive pixel data
                          [System.Runtime.InteropServices.In] IntPtr dispImage // IN: returned from AT_API_NEW_DISPLAY_IMAGE callback
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATCopyImagePixels")]
        private static extern Int16
        ATCopyImagePixels64(
                          [System.Runtime.InteropServices.In] IntPtr pixelData, // IN: IntPtr pointer to a TSAT_PIXEL buffer to receive pixel data
                          [System.Runtime.InteropServices.In] IntPtr dispImage // IN: returned from AT_API_NEW_DISPLAY_IMAGE callback
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATBeginEnrollW(
                       ATCallbackProc cbProc, //  window for asynchronous notification
                       IntPtr callerDWord, // dword (please use Invoke) 
                       [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string userName,   // Pointer to null-terminated string or NULL.
                       int iWhichFinger,        // Not used at this time!
                       Int16 iMaxTouchCount,     //Current Maximum matching count for enroll, is only a hint to the library.
                       [System.Runtime.InteropServices.In]
                       [System.Runtime.InteropServices.Out] ref int iMaxTemplateSize         // REQUIRED:  Max Reference Template size (SEE NOTES)
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATBeginEnrollW")]
        private static extern Int16
        ATBeginEnrollW64(
                       ATCallbackProc cbProc, //  window for asynchronous notification
                       IntPtr callerDWord, // dword (please use Invoke) 
                       [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string userName,   // Pointer to null-terminated string or NULL.
                       int iWhichFinger,        // Not used at this time!
                       Int16 iMaxTouchCount,     //Current Maximum matching count for enroll, is only a hint to the library.
                       [System.Runtime.InteropServices.In]
                       [System.Runtime.InteropServices.Out] ref int iMaxTemplateSize         // REQUIRED:  Max Reference Template size (SEE NOTES)
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATEndEnroll(
                    [System.Runtime.InteropServices.In]
                    [System.Runtime.InteropServices.Out] ref tsAT_ENROLL_RESULTS enrollResults, // OUT: parameter that receives information about template after it is available.
                    IntPtr paramStruct // Intentionally deprecated parameter, send NULL
                    );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATEndEnroll")]
        private static extern Int16
        ATEndEnroll64(
                    [System.Runtime.InteropServices.In]
                    [System.Runtime.InteropServices.Out] ref tsAT_ENROLL_RESULTS enrollResults, // OUT: parameter that receives information about template after it is available.
                    IntPtr paramStruct // Intentionally deprecated parameter, send NULL
                    );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern int
        ATGetReferenceTemplateSize(
                                   [System.Runtime.InteropServices.In] IntPtr image // IN: pointer to display image returned
                                   // from ATBeginAcquireImage/ATBeginEnroll
                                   );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetReferenceTemplateSize")]
        private static extern int
        ATGetReferenceTemplateSize64(
                                   [System.Runtime.InteropServices.In] IntPtr image // IN: pointer to display image returned
                                   // from ATBeginAcquireImage/ATBeginEnroll
                                   );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern int
        ATGetImageBufferSize(
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetImageBufferSize")]
        private static extern int
        ATGetImageBufferSize64(
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATGetMinMaxEnrollTouch(
                               [System.Runtime.InteropServices.In] IntPtr image,  // IN: pointer to display image returned from ATBeginAcquireImage/ATBeginEnroll
                               [System.Runtime.InteropServices.In]
                               [System.Runtime.InteropServices.Out] ref uint iMin,   // OUT: receives min number of touches for ReferenceTemplateSize
                               [System.Runtime.InteropServices.In]
                               [System.Runtime.InteropServices.Out] ref uint iMax    // OUT: receives max number of touches for ReferenceTemplateSize
                               );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetMinMaxEnrollTouch")]
        private static extern Int16
        ATGetMinMaxEnrollTouch64(
                               [System.Runtime.InteropServices.In] IntPtr image,  // IN: pointer to display image returned from ATBeginAcquireImage/ATBeginEnroll
                               [System.Runtime.InteropServices.In]
                               [System.Runtime.InteropServices.Out] ref uint iMin,   // OUT: receives min number of touches for ReferenceTemplateSize
                               [System.Runtime.InteropServices.In]
                               [System.Runtime.InteropServices.Out] ref uint iMax    // OUT: receives max number of touches for ReferenceTemplateSize
                               );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATOpenDatabaseW(
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string databaseName, // IN: Database name
                         int iOpenMode,                                      // IN: Open mode flags
                         uint iMemSize,                                      // IN: open allocate memory for database
                         IntPtr authenRec,                                   // Ptr to AUTHENREC structure
                         uint uiSizeAuthenRec
                         );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATOpenDatabaseW")]
        private static extern Int16
        ATOpenDatabaseW64(
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string databaseName, // IN: Database name
                         int iOpenMode,                                      // IN: Open mode flags
                         uint iMemSize,                                      // IN: open allocate memory for database
                         IntPtr authenRec,                                   // Ptr to AUTHENREC structure
                         uint uiSizeAuthenRec
                         );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATCloseDatabase();

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATCloseDatabase")]
        private static extern Int16
        ATCloseDatabase64();

        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATGetListOfAllUsersW(
                              out IntPtr userList // OUT: List of all the users in the database
                              );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATGetListOfAllUsersW")]
        private static extern Int16
        ATGetListOfAllUsersW64(
                              out IntPtr userList // OUT: List of all the users in the database
                              );

        /// <summary>
        /// The list returned by ATGetListOfAllUsersW is owned by the native library and must come
        /// back through this call.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATReleaseUserListW(
                            [System.Runtime.InteropServices.In] IntPtr userList // IN: user list to release
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATReleaseUserListW")]
        private static extern Int16
        ATReleaseUserListW64(
                            [System.Runtime.InteropServices.In] IntPtr userList // IN: user list to release
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATDeleteAllUsers(
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATDeleteAllUsers")]
        private static extern Int16
        ATDeleteAllUsers64(
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATDeleteUser(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string userName          // IN: userid
                    );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATDeleteUser")]
        private static extern Int16
        ATDeleteUser64(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string userName          // IN: userid
                    );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATBeginValidateIDW(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string userName          // IN: userid
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATBeginValidateIDW")]
        private static extern Int16
        ATBeginValidateIDW64(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string userName          // IN: userid
                          );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATEndValidateID(
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_VALIDATE_RESULTS validateResults,
                        IntPtr paramStruct //intentionally deprecated, send NULL
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATEndValidateID")]
        private static extern Int16
        ATEndValidateID64(
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_VALIDATE_RESULTS validateResults,
                        IntPtr paramStruct //intentionally deprecated, send NULL
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATBeginIdentify(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord // IN:  callers callback dword
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATBeginIdentify")]
        private static extern Int16
        ATBeginIdentify64(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord // IN:  callers callback dword
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATEndIdentifyW(
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_IDENTIFY_RESULTS validateResults,
                        IntPtr paramStruct //intentionally deprecated, send NULL
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATEndIdentifyW")]
        private static extern Int16
        ATEndIdentifyW64(
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_IDENTIFY_RESULTS validateResults,
                        IntPtr paramStruct //intentionally deprecated, send NULL
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATBeginVerify(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            [System.Runtime.InteropServices.In] IntPtr pArrayRefTemplatePtrs,    // Array of reference template ptrs
                            uint uiNumberArrayItems                                              // Number of items
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATBeginVerify")]
        private static extern Int16
        ATBeginVerify64(
                            ATCallbackProc cbProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            [System.Runtime.InteropServices.In] IntPtr pArrayRefTemplatePtrs,    // Array of reference template ptrs
                            uint uiNumberArrayItems                                              // Number of items
                            );

        
        /// <summary>
        /// Both structures are passed by reference and filled in place. The template buffer inside
        /// psReturnTemplate must already be allocated by the caller.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATEndVerifyW(
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults, // OUT: parameter that receives information about match results
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate // OUT: optional parameter that receives verify template
                        //use same structure passed in to ATBuildUpdate... to reuse the buffer
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATEndVerifyW")]
        private static extern Int16
        ATEndVerifyW64(
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults, // OUT: parameter that receives information about match results
                        [System.Runtime.InteropServices.In]
                        [System.Runtime.InteropServices.Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate // OUT: optional parameter that receives verify template
                        //use same structure passed in to ATBuildUpdate... to reuse the buffer
                        );
        
        [System.Runtime.InteropServices.DllImport("ATSC70.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern Int16
        ATSetAutoGPOScript(
                             [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string strScript                            // script code, must be a valid script sequence, max length is MAX_AC_SIZE
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode, EntryPoint = "ATSetAutoGPOScript")]
        private static extern Int16
        ATSetAutoGPOScript64(
                             [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
                      string strScript                            // script code, must be a valid script sequence, max length is MAX_AC_SIZE
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATGetAutoGPOState(
                            [System.Runtime.InteropServices.In]
                            [System.Runtime.InteropServices.Out] ref uint autoGPOState            // receives AutoGPO state
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetAutoGPOState")]
        private static extern Int16
        ATGetAutoGPOState64(
                            [System.Runtime.InteropServices.In]
                            [System.Runtime.InteropServices.Out] ref uint autoGPOState            // receives AutoGPO state
                        );

        /// <summary>
        /// pNewImageData must point to a buffer that is already allocated. The driver writes the
        /// pixels into it and reports the dimensions through the ref parameters.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATCreateFullImage(
                             [System.Runtime.InteropServices.In]
                             IntPtr pImage,                      // IN: pointer to image (from callback)
                             [System.Runtime.InteropServices.In]
                             [System.Runtime.InteropServices.Out]
                             ref Int16 iWidth,                         // OUT: receives image width
                             [System.Runtime.InteropServices.In]
                             [System.Runtime.InteropServices.Out]
                             ref Int16 iHeight,                        // OUT: receives image height
                             [System.Runtime.InteropServices.In]
                             IntPtr pNewImageData                // OUT: buffer to hold image pixel data.  Buffer MUST be non-NULL and allocated via ATMalloc() function!
                         );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATCreateFullImage")]
        private static extern Int16
        ATCreateFullImage64(
                             [System.Runtime.InteropServices.In]
                             IntPtr pImage,                      // IN: pointer to image (from callback)
                             [System.Runtime.InteropServices.In]
                             [System.Runtime.InteropServices.Out]
                             ref Int16 iWidth,                         // OUT: receives image width
                             [System.Runtime.InteropServices.In]
                             [System.Runtime.InteropServices.Out]
                             ref Int16 iHeight,                        // OUT: receives image height
                             [System.Runtime.InteropServices.In]
                             IntPtr pNewImageData                // OUT: buffer to hold image pixel data.  Buffer MUST be non-NULL and allocated via ATMalloc() function!
                         );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATGetMaxFullImageSize(
                                [System.Runtime.InteropServices.In]
                                IntPtr pImage,                      // IN: pointer to image (from callback)
                                [System.Runtime.InteropServices.In]
                                [System.Runtime.InteropServices.Out]
                                ref int iNewBufSize                         // OUT: receives max size of buffer required
                                );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetMaxFullImageSize")]
        private static extern Int16
        ATGetMaxFullImageSize64(
                                [System.Runtime.InteropServices.In]
                                IntPtr pImage,                      // IN: pointer to image (from callback)
                                [System.Runtime.InteropServices.In]
                                [System.Runtime.InteropServices.Out]
                                ref int iNewBufSize                         // OUT: receives max size of buffer required
                                );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern int
        ATGetMatchTemplateSize(
                                [System.Runtime.InteropServices.In] IntPtr pImage      // IN: pointer to image (from callback)
                               );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATGetMatchTemplateSize")]
        private static extern int
        ATGetMatchTemplateSize64(
                                [System.Runtime.InteropServices.In] IntPtr pImage      // IN: pointer to image (from callback)
                               );

        /// <summary>
        /// The storage buffer must be exactly the size reported for this image by the
        /// match-template size call.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATBuildMatchTemplate(
                                [System.Runtime.InteropServices.In] IntPtr pImage,               // IN: pointer to image (from callback)
                                [System.Runtime.InteropServices.In] IntPtr pMatchTemplateStorage // IN: pointer to buffer returned from ATBuildMatchTemplateSize API, must be sized exactly
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATBuildMatchTemplate")]
        private static extern Int16
        ATBuildMatchTemplate64(
                                [System.Runtime.InteropServices.In] IntPtr pImage,               // IN: pointer to image (from callback)
                                [System.Runtime.InteropServices.In] IntPtr pMatchTemplateStorage // IN: pointer to buffer returned from ATBuildMatchTemplateSize API, must be sized exactly
                            );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern Int16
        ATBuildOrUpdateReferenceTemplate(
                                            [System.Runtime.InteropServices.In] ref tsAT_BUILD_OR_UPDATE_TEMPLATE psBuildOrUpdateTemplate
                                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATBuildOrUpdateReferenceTemplate")]
        private static extern Int16
        ATBuildOrUpdateReferenceTemplate64(
                                            [System.Runtime.InteropServices.In] ref tsAT_BUILD_OR_UPDATE_TEMPLATE psBuildOrUpdateTemplate
                                        );

        /// <summary>
        /// The array of template pointers and its item count must describe the same set. The native
        /// side reads uiNumberArrayItems entries.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATVerifyMatchTemplate(
                              [System.Runtime.InteropServices.In] IntPtr pMatchTemplate,                // IN: pointer to match template (from img)
                              [System.Runtime.InteropServices.In] IntPtr pArrayRefTemplatePtrs,         // IN: from list, NULL terminated
                              uint uiNumberArrayItems, // Must not be modified between calls to GetReferenceTemplateSize and this function
                              //use same structure passed in to ATBuildUpdate... to reuse the buffer
                              [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults,
                              [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate
                              );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATVerifyMatchTemplate")]
        private static extern short
        ATVerifyMatchTemplate64(
                              [System.Runtime.InteropServices.In] IntPtr pMatchTemplate,                // IN: pointer to match template (from img)
                              [System.Runtime.InteropServices.In] IntPtr pArrayRefTemplatePtrs,         // IN: from list, NULL terminated
                              uint uiNumberArrayItems, // Must not be modified between calls to GetReferenceTemplateSize and this function
                              //use same structure passed in to ATBuildUpdate... to reuse the buffer
                              [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults,
                              [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate
                              );

        /// <summary>
        /// The three counters are single bytes, so each ranges from 0 to 255, including the storage
        /// percentage.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_GetStatus(
                         uint uiPermissionKey,                        // in: bit flags for permissions
                         [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref byte puiTemplateCount,
                         [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref byte puiPercentStorageAvailable,
                         [System.Runtime.InteropServices.In][System.Runtime.InteropServices.Out] ref byte puiAuthIndex
                         );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_GetStatus")]
        private static extern short
        ATPBA_GetStatus64(
                         uint uiPermissionKey,                        // in: bit flags for permissions
                         [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref byte puiTemplateCount,
                         [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref byte puiPercentStorageAvailable,
                         [System.Runtime.InteropServices.In][System.Runtime.InteropServices.Out] ref byte puiAuthIndex
                         );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_Enable(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)]
                    string pszOverridePassword,
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)]
                    string pszPasswordHint
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_Enable")]
        private static extern short
        ATPBA_Enable64(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)]
                    string pszOverridePassword,
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)]
                    string pszPasswordHint
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_Disable(
                       uint uiPermissionKey
                        );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_Disable")]
        private static extern short
        ATPBA_Disable64(
                       uint uiPermissionKey
                        );

        /// <summary>
        /// puiIndex is a byte, so a template slot index can only be 0 to 255.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_AddTemplate(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      [System.Runtime.InteropServices.In] uint uiBlobSize,
                      [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref byte puiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_AddTemplate")]
        private static extern short
        ATPBA_AddTemplate64(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      [System.Runtime.InteropServices.In] uint uiBlobSize,
                      [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref byte puiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_DeleteTemplate(
                      uint uiPermissionKey,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_DeleteTemplate")]
        private static extern short
        ATPBA_DeleteTemplate64(
                      uint uiPermissionKey,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_DeleteAllTemplates(
                      uint uiPermissionKey
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_DeleteAllTemplates")]
        private static extern short
        ATPBA_DeleteAllTemplates64(
                      uint uiPermissionKey
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_GetTemplate(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_GetTemplate")]
        private static extern short
        ATPBA_GetTemplate64(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      byte uiIndex
                      );

        /// <summary>
        /// iBlobSize tells the driver how many bytes it may write into pCredentialBlob.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_GetCredentials(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      uint iBlobSize,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_GetCredentials")]
        private static extern short
        ATPBA_GetCredentials64(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      uint iBlobSize,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_UpdateTemplate(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_UpdateTemplate")]
        private static extern short
        ATPBA_UpdateTemplate64(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70.dll")]
        private static extern short
        ATPBA_UpdateCredentials(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      uint iBlobSize,
                      byte uiIndex
                      );

        [System.Runtime.InteropServices.DllImport("ATSC70_64.dll", EntryPoint = "ATPBA_UpdateCredentials")]
        private static extern short
        ATPBA_UpdateCredentials64(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      uint iBlobSize,
                      byte uiIndex
                      );
        #endregion

        #region Callback

        /// <summary>
        /// ATCallbackProc does not need to be exported in the DLL.It specifies a callback function that is not in the library.
        /// This callback function executes asynchronous notification from SetAsyncEventNotification and SetNotifyWnd.
        /// This callback function is not exported in the library.
        /// </summary>
        /// <param name="callerDWord">IntPtr: pointer previously passed in to ATSetAsyncEventNotification or ATBeginAcquireImage</param>
        /// <param name="apiMessage">IntPtr: the notification message from the library. </param>
        public delegate void ATCallbackProc(IntPtr callerDWord, IntPtr apiMessage);

        /// <summary>
        /// This struct mirrors the native message header. With sequential layout, the pointer after
        /// the ushort is aligned, which puts pMessageData at offset 4 in a 32-bit process and at
        /// offset 8 in a 64-bit one.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
        public struct tsAT_API_MSG
        {
            public ushort uiMessageType;
            /// <summary>
            /// The meaning of this pointer depends on uiMessageType. For image notifications, it is
            /// the display image passed to the image and template functions.
            /// </summary>
            public IntPtr pMessageData;
        };


        #endregion

        #region Member functions
        /// <summary>
        /// This function initializes the library. If this function is unsuccessful, no other functions provided by the
        /// library can be used until this function is successfully completed.Once successfully completed, ATClose()
        /// must be called when the host application is exiting, either normally or due to an error condition.
        /// </summary>
        /// <returns>This function returns AT_OK if successful, AT_MUTEX_AQUIRED if
        /// another process currently has the mutex locked, otherwise an error code.</returns>
        public Int16 Init()
        {
            // Any managed exception from the call, such as the DLL not being found or an entry
            // point missing, is logged and turned into AT_FUNCTION_FAILED. Callers therefore only
            // ever see a status code, never an exception.
            try
            {
                Int16 retVal = 0;
                // IntPtr.Size is 4 only in a 32-bit process, so the ATSC70.dll imports are used
                // there and the ATSC70_64.dll imports everywhere else. Every wrapper below repeats
                // this same switch.
                if (IntPtr.Size == 4)
                    retVal = ATInit();
                else retVal = ATInit64();
                // The native code is returned as is, so positive codes such as AT_MUTEX_AQUIRED
                // pass through alongside AT_OK and the negative errors.
                return retVal;
            }
            catch (System.Exception ex)
            {
                // The "ERR RenviNia_" prefix plus the method name is the only clue in the trace
                // output to which wrapper failed. Keep it unique per method.
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_Init: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function terminates the library and performs cleanup for the library and underlying sensor driver.
        /// It may be called after any call to ATInit on both success and failure.
        /// </summary>
        /// <returns>This function returns AT_OK if successfully deinitialized.</returns>
        public Int16 Close()
        {
            // Close may be called after Init whether Init succeeded or failed.
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATClose();
                else retVal = ATClose64();
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_Close: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function obtains the version of the sensor and library.   This function may be called at any time.
        /// </summary>
        /// <param name="piSensorVersion">pointer to tertiary version number buffer</param>
        /// <param name="piLibMajorVersion">pointer to primary version number buffer</param>
        /// <param name="piLibMinorVersion">pointer to secondary version number buffer</param>
        /// <param name="piLibBuildVersion">pointer to tertiary version number buffer</param>
        /// <param name="piVersionCRC">out parm, CRC of internal version buffer</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 GetVersion(
        out Int32 piSensorVersion, // 	pointer to tertiary version number buffer
        out Int32 piLibMajorVersion,   //  pointer to primary version number buffer
        out Int32 piLibMinorVersion,   //  pointer to secondary version number buffer
        out Int32 piLibBuildVersion,   //  pointer to tertiary version number buffer
        out Int32 piVersionCRC // CRC for library verification    
        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetVersion(out piSensorVersion, out piLibMajorVersion, out piLibMinorVersion, out piLibBuildVersion, out piVersionCRC);
                else retVal = ATGetVersion64(out piSensorVersion, out piLibMajorVersion, out piLibMinorVersion, out piLibBuildVersion, out piVersionCRC);
                return retVal;
            }
            catch (System.Exception ex)
            {
                // The out parameters must be assigned on every path, so the failure path sets all
                // of them to zero.
                piSensorVersion = 0;
                piLibMajorVersion = 0;
                piLibMinorVersion = 0;
                piLibBuildVersion = 0;
                piVersionCRC = 0;
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetVersion: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function opens the sensor by name.This function fails if the sensor has been locked. This function should be called
        /// after ATInit, but before any other groups of library functions.  Only one instance of this function may be called.
        /// Multiple calls will fail with AT_ALREADY_OPENED.
        /// </summary>
        /// <param name="sensorName">a unicode string containing sensor name (or NULL), as retrieved using ATGetNextSensorName</param>
        /// <param name="devMode">AT_SENSOR_OPEN_MODE_* values</param>
        /// <returns>This function returns AT_OK if successful.</returns>
        public Int16 OpenSensor(string sensorName, Int16 devMode)
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                {
                    // An empty name is sent to the driver as NULL rather than as a zero-length
                    // string. A null sensorName also reaches the driver as NULL, since null does
                    // not equal string.Empty.
                    if (sensorName != string.Empty)
                        retVal = ATOpenSensorW(sensorName, devMode);
                    else retVal = ATOpenSensorW(null, devMode);
                    return retVal;
                }
                else
                {
                    if (sensorName != string.Empty)
                        retVal = ATOpenSensorW64(sensorName, devMode);
                    else retVal = ATOpenSensorW64(null, devMode);
                    return retVal;
                }
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_OpenSensor: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function closes the sensor previously opened using ATOpenSensor.  This function should be called before
        /// ATDeinit.
        /// </summary>
        /// <returns>This function returns AT_OK if successful.</returns>
        public Int16 CloseSensor()
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATCloseSensor();
                else retVal = ATCloseSensor64();
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_CloseSensor: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function enumerates the sensors available on the system.
        /// Use this function prior to performing an AT7 sensor open operation.
        /// </summary>
        /// <param name="sensorName">The buffer to retrieve the sensor name.
        /// Start with an empty string, once the function returns AT_END_OF_LIST,
        /// no more sensors are available.</param>
        /// <returns>sensor name, if return code AT_OK.</returns>
        public Int16 GetNextSensorName(ref string sensorName)
        {
            try
            {
                // The StringBuilder is seeded with the previous name, and its capacity of 256
                // characters is what the native side can write into, however short that name is.
                // Starting with an empty string begins the enumeration, and each later call
                // continues from the name passed in.
                System.Text.StringBuilder sb = new System.Text.StringBuilder(sensorName, 256);
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetNextSensorNameW(sb);
                else retVal = ATGetNextSensorNameW64(sb);
                // Any code other than AT_OK, including AT_END_OF_LIST, leaves sensorName empty. An
                // enumeration loop can therefore stop on the code and restart by passing the empty
                // string back in.
                if (retVal == AT_OK)
                    sensorName = sb.ToString();
                else sensorName = "";
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetNextSensorName: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function starts a new acquire process for the single touch api.
        /// </summary>
        /// <param name="callbackProc">Callback, use C# delegate</param>
        /// <param name="callerDWord">IN: callers callback dword</param>
        /// <param name="opType">IN:  determines if we're doing AT_GET_VERIFY_DATA, etc.</param>
        /// <param name="verifyTemplate">IN: verify template only needed if using FULL_HW_MATCH</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 BeginAcquireImage(
                            ATCallbackProc callbackProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            UInt16 opType, // IN:  determines if we're doing AT_GET_VERIFY_DATA, etc.
                            IntPtr verifyTemplate // IN: verify template only needed if using FULL_HW_MATCH
                            )
        {
            try
            {
                Int16 retVal = 0;
                // The callback delegate must stay referenced by the caller until the transaction
                // ends, for the same reason as with async notifications.
                if (IntPtr.Size == 4)
                    retVal = ATBeginAcquireImage(callbackProc, callerDWord, opType, verifyTemplate);
                else retVal = ATBeginAcquireImage64(callbackProc, callerDWord, opType, verifyTemplate);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_BeginAcquireImage: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function ends the acquisition phase of the single touch API.
        /// </summary>
        /// <param name="imageData">OUT: pointer to a buffer to receive the results (image buffer or NULL)</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 EndAcquireImage(IntPtr imageData)
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATEndAcquireImage(imageData);
                else retVal = ATEndAcquireImage64(imageData);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_EndAcquireImage: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function terminates any previously issued ATBeginAcquireImage,
        /// ATBeginEnroll, or ATBeginIdentify call. It does not wait till the end of processing for the call to return.
        /// It should be used prior to performing another call on the main thread in the callback.
        /// </summary>
        public void AbortTransaction()
        {
            // This call returns nothing, so a failure inside the wrapper is visible only in the
            // trace output.
            try
            {
                if (IntPtr.Size == 4)
                    ATAbortTransaction();
                else ATAbortTransaction64();
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_AbortTransaction: " + ex.Message);
            }
        }

        /// <summary>
        /// This function releases the passed in message when the caller has completed using it, to free unmanaged memory.
        /// This function should be invoked from the callback to release the passed in message.  This function should only be called once.
        /// Calling this function multiple times from the single message may result in an unrecoverable error. 
        /// </summary>
        /// <param name="apiMessage">IN: pointer to a message from the callback</param>
        public void ReleaseMessage(IntPtr apiMessage)
        {
            try
            {
                // Each message pointer from the callback must be released exactly once. Releasing
                // the same message twice can crash the native library.
                if (IntPtr.Size == 4)
                    ATReleaseMessage(apiMessage);
                else ATReleaseMessage64(apiMessage);
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_ReleaseMessage: " + ex.Message);
            }
        }

        /// <summary>
        /// This function sets the async event notification handler.
        /// Any instance can register for asynchronous notifications directly using this mechanism.
        /// </summary>
        /// <param name="cbProc">callback procedure</param>
        /// <param name="callerDWord">dword value for client to pass back via callback, Caller may pass NULL.</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 SetAsyncEventNotification(ATCallbackProc cbProc, IntPtr callerDWord)
        {
            try
            {
                Int16 retVal = 0;
                // The delegate is handed to native code as a function pointer. The caller must
                // keep a reference to it for as long as notifications may arrive, or the garbage
                // collector can collect it and the next callback will call freed memory.
                if (IntPtr.Size == 4)
                    retVal = ATSetAsyncEventNotification(cbProc, callerDWord);
                else retVal = ATSetAsyncEventNotification64(cbProc, callerDWord);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_SetAsyncEventNotification: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function returns the overall dimensions of the image held in dispImage object.
        /// This function does not get the size of the reference template buffer,
        /// that is handled implicitly in the BuildOrUpdateReferenceTemplate function.
        /// </summary>
        /// <param name="dispImage">IN: pointer to display image returned from ATBeginAcquireImage/ATBeginEnroll</param>
        /// <param name="iHeight">OUT: receives height of displayImage</param>
        /// <param name="iWidth">OUT: receives width of displayImage</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 GetImageXYSizes(IntPtr dispImage, ref Int16 iHeight, ref Int16 iWidth)
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetImageXYSizes(dispImage, ref iHeight, ref iWidth);
                else retVal = ATGetImageXYSizes64(dispImage, ref iHeight, ref iWidth);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetImageXYSizes: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function copies the pixels of the display image into the passed in bitmap as opaque gray values.
        /// </summary>
        /// <param name="pixelData">IN/OUT: bitmap that receives the pixel data, sized like the display image</param>
        /// <param name="dispImage">IN: returned from AT_API_NEW_DISPLAY_IMAGE callback</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 CopyImagePixels(ref System.Drawing.Bitmap pixelData, IntPtr dispImage)
        {
            IntPtr pixelBuffer = IntPtr.Zero;
            try
            {
                // Allocate pixel buffer
                int sizeOfBuf = (pixelData.Width * pixelData.Height);
                // The buffer holds one byte per pixel, Width*Height bytes in all. A 200x300 bitmap
                // needs 60000 bytes. The caller must size the bitmap like the display image,
                // because the native copy fills the buffer from dispImage, not from the bitmap's
                // size.
                pixelBuffer = System.Runtime.InteropServices.Marshal.AllocHGlobal(sizeOfBuf);

                Int16 retVal = 0;
                // On a failed copy the buffer holds nothing, so the bitmap is left as it was and
                // retVal is reported to the caller.
                if (IntPtr.Size == 4)
                    retVal = ATCopyImagePixels(pixelBuffer, dispImage);
                else retVal = ATCopyImagePixels64(pixelBuffer, dispImage);
                if (retVal != AT_OK)
                {
                    System.Runtime.InteropServices.Marshal.FreeHGlobal(pixelBuffer);
                    return retVal;
                }

                System.Drawing.Imaging.BitmapData datBitmapData =
                    pixelData.LockBits(
                    new System.Drawing.Rectangle(0, 0, pixelData.Width, pixelData.Height),
                    System.Drawing.Imaging.ImageLockMode.ReadWrite,
                    System.Drawing.Imaging.PixelFormat.Format32bppArgb);
                // Each gray byte is copied into the red, green and blue channels with alpha forced
                // to 0xFF. For example, 0x80 becomes 0xFF808080, an opaque mid-gray.
                for (int i = 0; i < sizeOfBuf; ++i)
                {
                    UInt32 tmp = System.Runtime.InteropServices.Marshal.ReadByte(pixelBuffer, i);
                    UInt32 red = tmp << 16;
                    UInt32 green = tmp << 8;
                    tmp = 0xFF000000u | red | green | tmp;
                    // The offset i*4 assumes the rows are packed with no gaps. This holds because
                    // a 32bpp locked bitmap always has a stride of exactly Width*4 bytes.
                    System.Runtime.InteropServices.Marshal.WriteInt32(datBitmapData.Scan0, i * sizeof(UInt32), (int)tmp);
                }
                // UnlockBits must run before the bitmap is drawn or saved. Until then, the pixels
                // written through Scan0 are not committed to the bitmap.
                pixelData.UnlockBits(datBitmapData);
                System.Runtime.InteropServices.Marshal.FreeHGlobal(pixelBuffer);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Runtime.InteropServices.Marshal.FreeHGlobal(pixelBuffer);
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_CopyImagePixels: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function begins enrolling a user. This function has the same inputs and outputs as
        /// ATBeginAcquireImage and ATEndAcquireImage.  In addition, an empty buffer can be passed in that
        /// can be used for a future function call in the template building phase.
        /// </summary>
        /// <param name="callbackProc">window for asynchronous notification</param>
        /// <param name="callerDWord">dword (please use C# delegates) </param>
        /// <param name="userName">Pointer to null-terminated string or NULL.</param>
        /// <param name="iWhichFinger">Not used at this time!</param>
        /// <param name="iMaxTouchCount">Current Maximum matching count for enroll, is only a hint to the library.</param>
        /// <param name="iMaxTemplateSize">REQUIRED: Max Reference Template size</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 BeginEnroll(
                       ATCallbackProc callbackProc, //  window for asynchronous notification
                       IntPtr callerDWord, // dword (please use Invoke) 
                       string userName,   // Pointer to null-terminated string or NULL.
                       int iWhichFinger,        // Not used at this time!
                       Int16 iMaxTouchCount,     //Current Maximum matching count for enroll, is only a hint to the library.
                       ref int iMaxTemplateSize         // REQUIRED:  Max Reference Template size (SEE NOTES)
                      )
        {
            try
            {
                Int16 retVal = 0;
                // iMaxTemplateSize is passed in and out by reference, so the driver may change the
                // value the caller supplied. The callback delegate must outlive the enrollment.
                if (IntPtr.Size == 4)
                    retVal = ATBeginEnrollW(callbackProc, callerDWord, userName, iWhichFinger, iMaxTouchCount, ref iMaxTemplateSize);
                else retVal = ATBeginEnrollW64(callbackProc, callerDWord, userName, iWhichFinger, iMaxTouchCount, ref iMaxTemplateSize);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_BeginEnroll: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function is a synchronous function used to return the actual size of reference template buffer returned by AT_API_ENROLL_DATA_RDY callback.
        /// </summary>
        /// <param name="image">IN: pointer to display image returned from ATBeginAcquireImage/ATBeginEnroll</param>
        /// <returns>The size of the reference template buffer.</returns>
        public int GetReferenceTemplateSize(IntPtr image)
        {
            try
            {
                int retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetReferenceTemplateSize(image);
                else retVal = ATGetReferenceTemplateSize64(image);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetReferenceTemplateSize: " + ex.Message);
                // This method returns a size, so the failure value AT_FUNCTION_FAILED (-127)
                // shares the range with valid sizes. Treat any negative result as a failure.
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function returns the exact size of image buffer needed for 'ATCopyImagePixels()'.
        /// </summary>
        /// <returns>The exact size of image buffer needed or an error code.</returns>
        public int GetImageBufferSize()
        {
            try
            {
                int retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetImageBufferSize();
                else retVal = ATGetImageBufferSize64();
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetImageBufferSize: " + ex.Message);
                // As with the template size, a negative return here is an error code rather than a
                // buffer size.
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function ends the enrollment process.
        /// This function synchronously returns information about reference template building.
        /// </summary>
        /// <param name="enrollResults">OUT: a structure that receives information about template</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 EndEnroll(ref tsAT_ENROLL_RESULTS enrollResults)
        {
            try
            {
                Int16 retVal = 0;
                // The image buffer size is queried before ending enrollment, but the value is not
                // used by the call that follows.
                GetImageBufferSize();

                if (IntPtr.Size == 4)
                    retVal = ATEndEnroll(ref enrollResults, IntPtr.Zero);
                else retVal = ATEndEnroll64(ref enrollResults, IntPtr.Zero);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_EndEnroll: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function synchronously gets the min/max values that will be allowed for the
        /// enroll transaction at runtime. This information is useful in determining resource allocation
        /// prior to enroll.  If you rely on a library default, you will get it.
        /// </summary>
        /// <param name="image">IN: pointer to display image returned from ATBeginAcquireImage/ATBeginEnroll</param>
        /// <param name="iMin">OUT: receives min number of touches for ReferenceTemplateSize</param>
        /// <param name="iMax">OUT: receives max number of touches for ReferenceTemplateSize</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 GetMinMaxEnrollTouch(
                               IntPtr image,  // IN: pointer to display image returned from ATBeginAcquireImage/ATBeginEnroll
                               ref uint iMin,   // OUT: receives min number of touches for ReferenceTemplateSize
                               ref uint iMax    // OUT: receives max number of touches for ReferenceTemplateSize
                               )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetMinMaxEnrollTouch(image, ref iMin, ref iMax);
                else retVal = ATGetMinMaxEnrollTouch64(image, ref iMin, ref iMax);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetMinMaxEnrollTouch: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function closes a finger database previously opened and releases the memory associated with the database.
        /// </summary>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 CloseDatabase()
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATCloseDatabase();
                else retVal = ATCloseDatabase64();
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_CloseDatabase: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function opens a named finger database for either READ, or READ and WRITE.
        /// </summary>
        /// <param name="databaseName">IN: Database name</param>
        /// <param name="iOpenMode">IN: Open mode flags</param>
        /// <param name="iMemSize">IN: open allocate memory for database</param>
        /// <param name="authenRec">Ptr to AUTHENREC structure</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 OpenDatabase(
                         string databaseName, // IN: Database name
                         int iOpenMode,                                      // IN: Open mode flags
                         uint iMemSize,                                      // IN: open allocate memory for database
                         IntPtr authenRec,                                   // Ptr to AUTHENREC structure
                         uint uiSizeAuthenRec
                         )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATOpenDatabaseW(databaseName, iOpenMode, iMemSize, authenRec, uiSizeAuthenRec);
                else retVal = ATOpenDatabaseW64(databaseName, iOpenMode, iMemSize, authenRec, uiSizeAuthenRec);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_OpenDatabase: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function begins a user ID validate operation within the context of the current open database.
        /// </summary>
        /// <param name="callbackProc">callback, use C# delegate</param>
        /// <param name="callerDWord">IN:  callers callback dword</param>
        /// <param name="userName">IN: userid</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 BeginValidateID(
                            ATCallbackProc callbackProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            string userName          // IN: userid
                          )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATBeginValidateIDW(callbackProc, callerDWord, userName);
                else retVal = ATBeginValidateIDW64(callbackProc, callerDWord, userName);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_BeginValidateIDW: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function ends the current validate operation and returns the results.
        /// </summary>
        /// <param name="validateResults">VALRESULTS validateResults,//OUT parameter that receives information about match results</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 EndValidateID(
                        ref tsAT_VALIDATE_RESULTS validateResults
                        )
        {   
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATEndValidateID(ref validateResults, IntPtr.Zero);
                else retVal = ATEndValidateID64(ref validateResults, IntPtr.Zero);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_EndValidateID: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function begins an identify operation within the context of the current out database.
        /// </summary>
        /// <param name="callbackProc">callback, use C# delegate</param>
        /// <param name="callerDWord">IN:  callers callback dword</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16
        BeginIdentify(          
                            ATCallbackProc callbackProc, // callback, use C# delegate
                            IntPtr callerDWord // IN:  callers callback dword
                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATBeginIdentify(callbackProc, callerDWord);
                else retVal = ATBeginIdentify64(callbackProc, callerDWord);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_BeginIdentify: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function ends the current identify operation and returns the results.
        /// </summary>
        /// <param name="identifyResults">out parameter that receives information about match results</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16
        EndIdentify(
                        ref tsAT_IDENTIFY_RESULTS identifyResults
                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATEndIdentifyW(ref identifyResults, IntPtr.Zero);
                else retVal = ATEndIdentifyW64(ref identifyResults, IntPtr.Zero);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_EndIdentifyW: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function begins a verify operation.
        /// </summary>
        /// <param name="callbackProc">callback, use C# delegate</param>
        /// <param name="callerDWord">IN:  callers callback dword</param>
        /// <param name="pArrayRefTemplatePtrs">Array of reference template ptrs</param>
        /// <param name="uiNumberArrayItems">Number of items</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16
        BeginVerify(
                            ATCallbackProc callbackProc, // callback, use C# delegate
                            IntPtr callerDWord, // IN:  callers callback dword
                            [System.Runtime.InteropServices.In] IntPtr pArrayRefTemplatePtrs,    // Array of reference template ptrs
                            uint uiNumberArrayItems                                              // Number of items
                            )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATBeginVerify(callbackProc, callerDWord, pArrayRefTemplatePtrs, uiNumberArrayItems);
                else retVal = ATBeginVerify64(callbackProc, callerDWord, pArrayRefTemplatePtrs, uiNumberArrayItems);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_ATBeginVerify: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function ends the current verify operation and returns the results.
        /// </summary>
        /// <param name="psVerifyResults">OUT parameter that receives information about match results</param>
        /// <param name="psReturnTemplate">OUT: optional parameter that receives verify template (MUST be non-NULL)</param>
        /// use same structure passed in to ATBuildUpdate... to reuse the buffer
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16
        EndVerify(
                        ref tsAT_VERIFY_RESULTS_W psVerifyResults, // OUT: parameter that receives information about match results
                        ref tsAT_RETURN_TEMPLATE psReturnTemplate // OUT: optional parameter that receives verify template
                        //use same structure passed in to ATBuildUpdate... to reuse the buffer
                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATEndVerifyW(ref psVerifyResults, ref psReturnTemplate);
                else retVal = ATEndVerifyW64(ref psVerifyResults, ref psReturnTemplate);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_ATEndVerify: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function gets the list of users from the database.
        /// </summary>
        /// <param name="userList">A list of all users (userIDs) in the loaded database.
        /// User Id is limited to 47 characters. Passed in buffer must be large enough
        /// to hold the complete list of IDs.</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.
        /// If database is not loaded, AT_DATABASE_NOT_LOADED will be returned.</returns>
        public Int16
        GetListOfAllUsers(
                              out string[] userList // OUT: List of all the users in the database
                              )
        {

            // Initialize out parameters
            userList = new string[0];
            try
            {
                IntPtr users;
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetListOfAllUsersW(out users); // OUT: List of all the users in the database
                else retVal = ATGetListOfAllUsersW64(out users); // OUT: List of all the users in the database

                if (retVal == AT_OK)
                {
                    // The native user list has a 32-bit count at byte offset 4. The names start at
                    // byte offset 8.
                    uint userCount = (uint)System.Runtime.InteropServices.Marshal.ReadInt32(users, 4);
                    userList = new string[userCount];
                    // Each name sits in a fixed 48-byte slot and is read as a null-terminated
                    // UTF-16 string. With 3 users, the slots start at offsets 8, 56 and 104.
                    IntPtr ptr = users + 8;
                    for (int i = 0; i < userCount; ++i)
                    {
                        userList[i] = System.Runtime.InteropServices.Marshal.PtrToStringUni(ptr);
                        // The step of 48 bytes must match the native slot size. A different step
                        // would read names from the wrong offsets.
                        ptr += 48;
                    }

                    // deallocate result
                    if (IntPtr.Size == 4)
                        ATReleaseUserListW(users);
                    else ATReleaseUserListW64(users);
                }
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetListOfAllUsersW: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// this function deletes all users and associated enrolled fingers from the currently open database.
        /// </summary>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16
        DeleteAllUsers(
                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATDeleteAllUsers();
                else retVal = ATDeleteAllUsers64();
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_DeleteAllUsers: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function deletes a specified user and their associated fingers from the currently open database.
        /// </summary>
        /// <param name="userID">IN: userid</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16
        DeleteUser(
                    string userID          // IN: userid
                    )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATDeleteUser(userID);
                else retVal = ATDeleteUser64(userID);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_DeleteUser: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function sets the global scripting value.This function simply installs the AutoGPO script on the
        /// device. The parameters for the AutoGPO can be set from the AT_C_GPIO tab in the Sample Tester.
        /// </summary>
        /// <param name="strScript">script code, must be a valid script sequence, max length is MAX_AC_SIZE
        /// must be a NULL terminated string. May be NULL to remove AutoGPO engine</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 SetAutoGPOScript(
                              string strScript                            // script code, must be a valid script sequence, max length is MAX_AC_SIZE
                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATSetAutoGPOScript(strScript);
                else retVal = ATSetAutoGPOScript64(strScript);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_SetAutoGPOScript: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 GetAutoGPOState(
                             ref uint autoGPOState            // receives AutoGPO state
                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetAutoGPOState(ref autoGPOState);
                else retVal = ATGetAutoGPOState64(ref autoGPOState);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetAutoGPOState: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function creates a full image using the passed in image object.
        /// </summary>
        /// <param name="pImage">IN: pointer to image (from callback)</param>
        /// <param name="iWidth">OUT: receives image width</param>
        /// <param name="iHeight">OUT: receives image height</param>
        /// <param name="pNewImageData">OUT: buffer to hold image pixel data. 
        /// Buffer MUST be allocated via ATMalloc() function, and MUST be NULL as input!</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 CreateFullImage(
                             IntPtr pImage,                      // IN: pointer to image (from callback)
                             ref Int16 iWidth,                         // OUT: receives image width
                             ref Int16 iHeight,                        // OUT: receives image height
                             IntPtr pNewImageData                // OUT: buffer to hold image pixel data.  Buffer MUST be non-NULL and allocated via ATMalloc() function!
                         )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATCreateFullImage(pImage, ref iWidth, ref iHeight, pNewImageData);
                else retVal = ATCreateFullImage64(pImage, ref iWidth, ref iHeight, pNewImageData);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_CreateFullImage: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function gets the required buffer size for the full image function.
        /// </summary>
        /// <param name="pImage">IN: pointer to image (from callback)</param>
        /// <param name="iNewBufSize">OUT: receives max size of buffer required</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16 GetMaxFullImageSize(
                                IntPtr pImage,                      // IN: pointer to image (from callback)
                                ref int iNewBufSize                         // OUT: receives max size of buffer required
                                )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetMaxFullImageSize(pImage, ref iNewBufSize);
                else retVal = ATGetMaxFullImageSize64(pImage, ref iNewBufSize);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetMaxFullImageSize: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function gets the size of match template which will be passed in to ATBuildMatchTemplate().
        /// </summary>
        /// <param name="pImage">IN: pointer to image (from callback)</param>
        /// <returns>exact size of match template.</returns>
        public int GetMatchTemplateSize(IntPtr pImage)
        {
            try
            {
                int retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATGetMatchTemplateSize(pImage);
                else retVal = ATGetMatchTemplateSize64(pImage);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_GetMatchTemplateSize: " + ex.Message);
                // A negative return is an error code, not a match-template size. Do not allocate a
                // buffer from it.
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function builds a match template buffer created from passed-in display image.
        /// </summary>
        /// <param name="pImage">IN: pointer to image (from callback)</param>
        /// <param name="pMatchTemplateStorage">IN: pointer to buffer returned from ATBuildMatchTemplateSize API, must be sized exactly</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code.</returns>
        public Int16
        BuildMatchTemplate(
                                IntPtr pImage,               // IN: pointer to image (from callback)
                                IntPtr pMatchTemplateStorage // IN: pointer to buffer returned from ATBuildMatchTemplateSize API, must be sized exactly
                            )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATBuildMatchTemplate(pImage, pMatchTemplateStorage);
                else retVal = ATBuildMatchTemplate64(pImage, pMatchTemplateStorage);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_BuildMatchTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function calls directly into the AT7 ATBOUT DLL in SO in order to create/update a random
        /// encrypted Export Client Reference Template for a specified image from a specific
        /// Identification Key using 128/192/256 bit Advanced Encryption Standard (AES) cipher algorithm.
        /// The result will be stored in the caller-allocated template buffer and blob buffer.
        /// </summary>
        /// <param name="psBuildOrUpdateTemplate">IN/OUT: used for storing several build options, values will be set to 0
        /// if function is not succesfull</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code</returns>
        public Int16
        BuildOrUpdateReferenceTemplate(
                                            ref tsAT_BUILD_OR_UPDATE_TEMPLATE psBuildOrUpdateTemplate
                                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATBuildOrUpdateReferenceTemplate(ref psBuildOrUpdateTemplate);
                else retVal = ATBuildOrUpdateReferenceTemplate64(ref psBuildOrUpdateTemplate);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_BuildOrUpdateReferenceTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function is for special usage like a match-on-chip fingerprint reader. It verifies the passed is a match-on-chip
        /// </summary>
        /// <param name="pMatchTemplate">IN: pointer to match template (from img)</param>
        /// <param name="pArrayRefTemplatePtrs">IN: from list, NULL terminated</param>
        /// <param name="uiNumberArrayItems">Must not be modified between calls to GetReferenceTemplateSize and this function</param>
        /// <param name="psVerifyResults">IN/OUT: used for storing several verify results, values will be set to 0
        /// if function is not succesfull</param>
        /// <param name="psReturnTemplate">IN/OUT: optional parameter that receives verify template in pReturnTemplate</param>
        /// <returns>This function returns AT_OK if successful, otherwise an error code</returns>
        public Int16
        VerifyMatchTemplate(
                              [System.Runtime.InteropServices.In] IntPtr pMatchTemplate,                // IN: pointer to match template (from img)
                              [System.Runtime.InteropServices.In] IntPtr pArrayRefTemplatePtrs,         // IN: from list, NULL terminated
                              uint uiNumberArrayItems, // Must not be modified between calls to GetReferenceTemplateSize and this function
                              //use same structure passed in to ATBuildUpdate... to reuse the buffer
                              [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref tsAT_VERIFY_RESULTS_W psVerifyResults,
                              [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref tsAT_RETURN_TEMPLATE psReturnTemplate
                              )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATVerifyMatchTemplate(pMatchTemplate, pArrayRefTemplatePtrs, uiNumberArrayItems, ref psVerifyResults, ref psReturnTemplate);
                else retVal = ATVerifyMatchTemplate64(pMatchTemplate, pArrayRefTemplatePtrs, uiNumberArrayItems, ref psVerifyResults, ref psReturnTemplate);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_VerifyMatchTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function gets the current status of the preboot authentication environment.
        /// </summary>
        /// <param name="uiPermissionKey">The permission mask for this operation.</param>
        /// <param name="puiTemplateCount">The number of templates configured.</param>
        /// <param name="puiPercentStorageAvailable">The percentage of storage available of the total</param>
        /// <param name="puiAuthIndex">The template index to use in the PBA_Verify operation.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_GetStatus(
                         uint uiPermissionKey,                        // in: bit flags for permissions
                         ref byte puiTemplateCount,
                         ref byte puiPercentStorageAvailable,
                         ref byte puiAuthIndex
                         )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_GetStatus(uiPermissionKey, ref puiTemplateCount, ref puiPercentStorageAvailable, ref puiAuthIndex);
                else retVal = ATPBA_GetStatus64(uiPermissionKey, ref puiTemplateCount, ref puiPercentStorageAvailable, ref puiAuthIndex);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_GetStatus: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function provisions the preboot authentication environment. By default, the preboot authentication version 
        /// is not provisioned on a device. The provisioning process will require 2 hardware resets.
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <param name="pszOverridePassword">Refer to Standard PBA User Guide for a detailed 
        /// description of the supported characters of the password string.</param>
        /// <param name="pszPasswordHint">Not implemented</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_Enable(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)]
                    string pszOverridePassword,
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)]
                    string pszPasswordHint
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_Enable(uiPermissionKey, pszOverridePassword, pszPasswordHint);
                else retVal = ATPBA_Enable64(uiPermissionKey, pszOverridePassword, pszPasswordHint);    
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_Enable: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function destroys the preboot authentication environment and sets the device back to
        /// its virgin state.
        /// </summary>
        /// <param name="uiPermissionKey">The permission mask for this operation.</param>        
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_Disable(
                       uint uiPermissionKey
                        )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_Disable(uiPermissionKey);
                else retVal = ATPBA_Disable64(uiPermissionKey);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_Disable: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function adds the template to the flash store, along with a credential blob that can be used to unlock the host system.
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <param name="pReferenceTemplate">A pointer to an export client template.</param>
        /// <param name="pCredentialBlob">The pointer to the credential blob.</param>
        /// <param name="uiBlobSize">The size of the credential blob.</param>
        /// <param name="puiIndex">Will return the index of the newly added template.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_AddTemplate(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      [System.Runtime.InteropServices.In] uint uiBlobSize,
                      [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref byte puiIndex
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_AddTemplate(uiPermissionKey, pReferenceTemplate, pCredentialBlob, uiBlobSize, ref puiIndex);
                else retVal = ATPBA_AddTemplate64(uiPermissionKey, pReferenceTemplate, pCredentialBlob, uiBlobSize, ref puiIndex);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_AddTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function (if authentication succeeds) deletes an indexed template and associated credential blob from the flash store.
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <param name="uiIndex">The template index to delete.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_DeleteTemplate(
                      uint uiPermissionKey,
                      byte uiIndex
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_DeleteTemplate(uiPermissionKey, uiIndex);
                else retVal = ATPBA_DeleteTemplate64(uiPermissionKey, uiIndex);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_DeleteTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function deletes all of the templates stored in the preboot store.
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_DeleteAllTemplates(
                      uint uiPermissionKey
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_DeleteAllTemplates(uiPermissionKey);
                else retVal = ATPBA_DeleteAllTemplates64(uiPermissionKey);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_DeleteAllTemplates: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function gets an indexed template from the flash store.
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <param name="pReferenceTemplate">A pointer to the reference template.</param>
        /// <param name="uiIndex">The template to retrieve.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_GetTemplate(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      byte uiIndex
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_GetTemplate(uiPermissionKey, pReferenceTemplate, uiIndex);
                else retVal = ATPBA_GetTemplate64(uiPermissionKey, pReferenceTemplate, uiIndex);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_GetTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function (if authentication succeeds) retrieves the contents of the credential blob for a particular index.
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <param name="pCredentialBlob">The credential blob stored in the slot. This blob can be used to unlock the host system.</param>
        /// <param name="iBlobSize">The size of the pCredentialBlob buffer.</param>
        /// <param name="uiIndex">The credentials to retrieve.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_GetCredentials(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      uint iBlobSize,
                      byte uiIndex
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_GetCredentials(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex);
                else retVal = ATPBA_GetCredentials64(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_GetCredentials: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function updates the indexed template in the flash file store with the new template. Use when reference template is updated.
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <param name="pReferenceTemplate">
        /// A pointer to an export client template with the new contents for the specified index. The template has to pass a 'quality check'.
        /// This check is implementation defined but will be possibly set to a bit above what the match on host algorithm uses to avoid false rejects.
        /// </param>
        /// <param name="uiIndex">The template index to update.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_UpdateTemplate(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pReferenceTemplate,
                      byte uiIndex
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_UpdateTemplate(uiPermissionKey, pReferenceTemplate, uiIndex);
                else retVal = ATPBA_UpdateTemplate64(uiPermissionKey, pReferenceTemplate, uiIndex);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_UpdateTemplate: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function updates the contents of the credential blob for a particular index. 
        /// This function can also be used to add credentials to existing templates. 
        /// This function succeeds if the presented finger of a template matches the template at the index specified, or
        /// if the supplied permission key is valid
        /// </summary>
        /// <param name="uiPermissionKey">The permission key for the API.</param>
        /// <param name="pCredentialBlob">The credential blob that will be stored in the flash memory.</param>
        /// <param name="iBlobSize">The size of the pCredentialBlob buffer being passed.</param>
        /// <param name="uiIndex">The credential slot where the blob should be updated.</param>
        /// <returns>RenviNia credential return code.</returns>
        public Int16
        PBA_UpdateCredentials(
                      uint uiPermissionKey,
                      [System.Runtime.InteropServices.In] IntPtr pCredentialBlob,
                      uint iBlobSize,
                      byte uiIndex
                      )
        {
            try
            {
                Int16 retVal = 0;
                if (IntPtr.Size == 4)
                    retVal = ATPBA_UpdateCredentials(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex);
                else retVal = ATPBA_UpdateCredentials64(uiPermissionKey, pCredentialBlob, iBlobSize, uiIndex);
                return retVal;
            }
            catch (System.Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("ERR RenviNia_PBA_UpdateCredentials: " + ex.Message);
                return AT_FUNCTION_FAILED;
            }
        }

        /// <summary>
        /// This function returns a string representing the passed in result ID.
        /// </summary>
        /// <param name="iResultID">The result ID to get a string for.</param>
        /// <returns>Result ID string.</returns>
        public string GetResultString(int iResultID)
        {
            // Only the non-negative result codes 0 to 35 have names here. Error codes such as
            // AT_INVALID_ARGUMENT (-117) and the PBA codes fall to the default, for example
            // "AT_???:-117".
            switch (iResultID)
            {
                case (AT_OK):
                    return "OK";
                case (AT_MATCH):
                    return "MATCH";
                case (AT_TIMEOUT):
                    return "TIMEOUT";
                case (AT_NO_MATCH):
                    return "NO_MATCH";
                case (AT_NO_IMAGE):
                    return "NO_IMAGE";
                case (AT_USER_CANCELED):
                    return "USER_CANCELED";
                case (AT_USER_ALREADY_ENROLLED):
                    return "USER_ALREADY_ENROLLED";
                case (AT_MAX_USER_FINGERS_ENROLLED):
                    return "MAX_USER_FINGERS_ENROLLED";
                case (AT_IMAGE_RDY):
                    return "IMAGE_RDY";
                case (AT_BAD_IMAGE):
                    return "BAD_IMAGE";
                case (AT_FINGER_PRESENT):
                    return "FINGER_PRESENT";
                case (AT_USER_NOT_FOUND):
                    return "USER_NOT_FOUND";
                case (AT_SENSOR_LOCKED):
                    return "SENSOR_LOCKED";
                case (AT_MUTEX_AQUIRED):
                    return "MUTEX_AQUIRED";
                case (AT_FOCUS_LOST):
                    return "FOCUS_LOST";
                case (AT_FOCUS_BUSY):
                    return "FOCUS_BUSY";
                case (AT_FOCUS_AQUIRED):
                    return "FOCUS_AQUIRED";
                case (AT_NEW_PARAMETER_SET):
                    return "NEW_PARAMETER_SET";
                case (AT_END_OF_LIST):
                    return "END_OF_LIST";
                case (AT_CORE_NOT_FOUND):
                    return "CORE_NOT_FOUND";
                case (AT_FINGER_NOT_FOUND):
                    return "FINGER_NOT_FOUND";
                case (AT_FEATURE_NOT_FOUND):
                    return "FEATURE_NOT_FOUND";
                case (AT_FTP_PENDING):
                    return "FTP_PENDING";
                case (AT_FTP_COMPLETE):
                    return "FTP_COMPLETE";
                case (AT_FTP_IDLE):
                    return "FTP_IDLE";
                case (AT_FINGER_ALREADY_EXISTS):
                    return "FINGER_ALREADY_EXISTS";
                case (AT_HISTO_RDY):
                    return "HISTO_RDY";
                case (AT_NO_DATA):
                    return "NO_DATA";
                case (AT_SWIPE_TOO_FAST):
                    return "SWIPE_TOO_FAST";
                case (AT_SWIPE_TOO_SLOW):
                    return "SWIPE_TOO_SLOW";
                case (AT_SWIPE_TOO_SHORT):
                    return "SWIPE_TOO_SHORT";
                case (AT_SWIPE_TOO_SKEWED):
                    return "SWIPE_TOO_SKEWED";
                case (AT_SWIPE_TOO_FAR_LEFT):
                    return "SWIPE_TOO_FAR_LEFT";
                case (AT_SWIPE_TOO_FAR_RIGHT):
                    return "SWIPE_TOO_FAR_RIGHT";
                case (AT_SWIPE_SURFACE_DIRTY):
                    return "SWIPE_SURFACE_DIRTY";
                case (AT_SWIPE_TOO_LITTLE_PRESSURE):
                    return "SWIPE_TOO_LITTLE_PRESSURE";
                default:
                    // The raw number is appended so that unnamed codes can still be told apart in
                    // logs.
                    return "AT_???:" + iResultID;
            }
        }

        /// <summary>
        /// This function returns a string representing the passed in notification ID.
        /// </summary>
        /// <param name="apiMessage">The notification message to return a string for.</param>
        /// <returns>Notification ID string.</returns>
        public string GetNotifyString(tsAT_API_MSG apiMessage)
        {
            // Message types reuse small numbers that overlap the result codes; for example,
            // NEW_DISPLAY_IMAGE and AT_OK are both 0. A message type must go through this method,
            // never through GetResultString.
            switch (apiMessage.uiMessageType)
            {
                case (AT_API_NEW_DISPLAY_IMAGE):
                    return "NEW_DISPLAY_IMAGE";
                case (AT_API_FINGER_DETECTED):
                    return "FINGER_DETECTED";
                case (AT_API_FINGER_REMOVED):
                    return "FINGER_REMOVED";
                case (AT_API_DATABASE_CHANGE):
                    return "DATABASE_CHANGE";
                case (AT_API_PLACE_FINGER):
                    return "PLACE_FINGER";
                case (AT_API_ACQUIRE_DATA_RDY):
                    return "ACQUIRE_DATA_RDY";
                case (AT_API_ENROLL_DATA_RDY):
                    return "ENROLL_DATA_RDY";
                case (AT_API_VALIDATE_DATA_RDY):
                    return "VALIDATE_DATA_RDY";
                case (AT_API_VERIFY_DATA_RDY):
                    return "VERIFY_DATA_RDY";
                case (AT_API_IDENTIFY_DATA_RDY):
                    return "IDENTIFY_DATA_RDY";
                case (AT_API_NO_CORE):
                    return "NO_CORE";
                case (AT_API_LIFT_AND_REPLACE):
                    return "LIFT_AND_REPLACE";
                case (AT_API_TIMEOUT):
                    return "TIMEOUT";
                case (AT_API_LOST_SENSOR_FOCUS):
                    return "LOST_SENSOR_FOCUS";
                case (AT_API_FAKE_FINGER_DETECTED):
                    return "FAKE_FINGER_DETECTED";
                case (AT_API_RESERVED_1):
                    return "RESERVED_1";
                case (AT_API_SWIPE_TOO_FAST):
                    return "SWIPE_TOO_FAST";
                case (AT_API_SWIPE_TOO_SLOW):
                    return "SWIPE_TOO_SLOW";
                case (AT_API_SWIPE_TOO_SHORT):
                    return "SWIPE_TOO_SHORT";
                case (AT_API_SWIPE_TOO_SKEWED):
                    return "SWIPE_TOO_SKEWED";
                case (AT_API_SWIPE_TOO_FAR_LEFT):
                    return "SWIPE_TOO_FAR_LEFT";
                case (AT_API_SWIPE_TOO_FAR_RIGHT):
                    return "SWIPE_TOO_FAR_RIGHT";
                case (AT_API_SENSOR_SURFACE_DIRTY):
                    return "SENSOR_SURFACE_DIRTY";
                case (AT_API_SWIPE_TOO_LITTLE_PRESSURE):
                    return "SWIPE_TOO_LITTLE_PRESSURE";
                case (AT_API_SLIDE_FINGER):
                    return "SLIDE_FINGER";
                case (AT_API_RESLIDE_FINGER):
                    return "RESLIDE_FINGER";
                case (AT_API_NAV_DATA_RDY):
                    return "NAV_DATA_RDY";
                default:
                    // Types 27 to 31, such as AUTO_GPO_CHANGE, MATCH and DUPLICATE_FINGERPRINT,
                    // are not listed above and come out as "AT_API_???:" followed by the number.
                    return "AT_API_???:" + apiMessage.uiMessageType;
            }
        }
        #endregion

        #region Structures
        /// <summary>
        /// The field order and types must match the native structure exactly. The struct is passed
        /// by reference, and the driver reads and writes it in place.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
        public struct tsAT_BUILD_OR_UPDATE_TEMPLATE
        {
            public uint uiStructureSize;
            public IntPtr pImageItem;                 
            public IntPtr pOldTemplate;      
            /// <summary>
            /// This is an int used as a true/false flag, where zero means false.
            /// </summary>
            public int bReturnTemplateOK;   
            /// <summary>
            /// This struct is embedded by value, not by pointer, so its bytes lie inside this
            /// structure.
            /// </summary>
            public tsAT_RETURN_TEMPLATE sReturnTemplate;
        };

        /// <summary>
        /// The template pointer in this struct refers to memory owned by the native library, and
        /// uiReferenceTemplateSize gives its length in bytes.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
        public struct tsAT_ENROLL_RESULTS
        {
            public uint uiStructureSize;
            public tsAT_IMAGE_DETAIL sImageDetail;
            //The custom reference template created by DoEndEnroll
            public IntPtr pReferenceTemplate;
            public uint uiReferenceTemplateSize;
            public IntPtr pImageItem;
        };
       
        /// <summary>
        /// The Unicode CharSet makes szMatchedUserId marshal as UTF-16. The W entry points expect
        /// that encoding.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        public struct tsAT_IDENTIFY_RESULTS
        {
            public uint uiStructureSize;
            public tsAT_IMAGE_DETAIL sImageDetail;
            public tsAT_MATCH_RESULTS sMatchResults;
            public IntPtr  pImageItem           ;  
            public ushort  uwMatchedFingerNumber;  // finger number (AT_FINGER0 ... AT_FINGER13)
            /// <summary>
            /// With the Unicode CharSet, this field is 24 UTF-16 characters stored inline, 48 bytes
            /// including the terminator. Longer IDs are cut to fit.
            /// </summary>
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 24)]
            public string szMatchedUserId;  // user identification
        };

        /// <summary>
        /// The field types here mix 16-bit and 32-bit values. Sequential layout inserts padding
        /// that must match the native alignment, so change widths only together with the native
        /// definition.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
        public struct tsAT_IMAGE_DETAIL
        {   
            public uint     uiStructureSize;
            public ushort   uwQuality;               // AT_GOOD_QUALITY, etc
            public int      iCoreState;              // AT_CORE_INVALID, AT_CORE_TOP, AT_CORE_BOTTOM, etc
            public ushort   wCoreX;                  // x coordinate of core, 0 if not known
            public ushort   wCoreY;                  // y coordinate of core, 0 if not known
        };

        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
        public struct tsAT_MATCH_RESULTS
        {
            public uint  uiStructureSize;
            /// <summary>
            /// This is an int used as a true/false flag, where zero means false.
            /// </summary>
            public int   bAccept;                 // TRUE or FALSE
            public ushort  uwFARAchieved;        // for additional match info
            public ushort  uwFRRAchieved;        // for additional match info
            public ushort  uwReserved;
        };

        /// <summary>
        /// pTemplateBfr is supplied by the caller, and uiTemplateBfrSize tells the driver how much
        /// it may write. uiTemplateSize reports what was needed or used.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
        public struct tsAT_RETURN_TEMPLATE
        {
            public uint uiStructureSize;
            public IntPtr pTemplateBfr;          // client template buffer    
            //input
            public uint uiTemplateBfrSize;       // passed in bfr size
            //output
            public uint uiTemplateSize;          // required/used size of reference template
            //quality of the template
            //quality levels defined per sensor in at_XXXsensor.h, check those for a better
            //description of what the quality codes mean. They  are used to lock-in matching
            //using either the PoMM or PoMoC methods.
            //60mm increased to 80, 100mm default to 100
            //crystal and capacitive defaulted to 100
            public ushort uwTemplateQuality;     // USER security on match on card
        };

        /// <summary>
        /// This struct is filled by the validate call, which receives it by reference.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
        public struct tsAT_VALIDATE_RESULTS
        {
            public uint uiStructureSize;
            public tsAT_IMAGE_DETAIL sImageDetail;
            public tsAT_MATCH_RESULTS sMatchResults;
            public ushort uwMatchedFingerNumber; //finger number (AT_FINGER0 ... AT_FINGER13)
            public IntPtr pImageItem;
        };

        /// <summary>
        /// Size = 92 fixes the unmanaged size of the struct at 92 bytes regardless of the fields
        /// declared. Adding or widening fields beyond that would clash with the fixed size.
        /// </summary>
        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 92)]
        public struct tsAT_VERIFY_RESULTS_W
        {
            public uint uiStructureSize;
            public tsAT_IMAGE_DETAIL sImageDetail;
            public tsAT_MATCH_RESULTS sMatchResults;
            public IntPtr pImageItem;
            /// <summary>
            /// This gives the index within the array of reference templates passed to the verify
            /// call.
            /// </summary>
            public uint uiMatchedTemplateIndex;
            public ushort uwReserved; // set to zero
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U2)]
            public ushort Reserved;
        };
        #endregion
    }
}
