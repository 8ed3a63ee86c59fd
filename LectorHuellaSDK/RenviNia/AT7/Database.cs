/*
 * Holds up to 24 fingerprint templates in unmanaged memory, each with a user name and a finger
 * number, and writes changes to one of two stores: slots in the reader's PBA flash through
 * ATDotNet, or one .m4t file per user and finger in a folder. The flash store is used only while
 * m_usingFlash is true and m_NoFlashAvailable is false; the constructor sets the opposite, so
 * callers must change those public fields to reach it. SyncStorage fills the array from the store,
 * the lookups hand out buffers or pointer lists built from it, and the add, update and delete
 * methods change the array and the store together. Live entries occupy slots 0 to m_userCount - 1.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using Microsoft.Win32;

namespace RenviNia.AT7
{
	public class Database
	{

        /// <summary>
        /// Credential record for flash: a 4-byte finger, then 128 and 64 one-byte characters under
        /// ANSI marshalling, which gives the 196 bytes and the offsets 4 and 132 that SyncStorage
        /// reads.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Size = 196)]
        public struct tsDATA_BLOB
        {
            public uint finger;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 128)]
            public string userName;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 64)]
            public string password;
        }

        /// <summary>
        /// One in-memory entry. template points to an unmanaged buffer that this class frees on
        /// update or delete, and pbaIndex is the flash slot, or 0xFF for an entry held in a file.
        /// </summary>
        public struct tsDISK_TEMPLATE
        {
            public uint fileSize;
            public uint finger;
            public string userName;
            public string password;
            public uint templateSize;
            public IntPtr template;
            public byte pbaIndex;
        }

        /// <summary>
        /// Fixed 24-slot array; slots at m_userCount and beyond hold no live entry.
        /// </summary>
        private tsDISK_TEMPLATE[] m_templates;

        public const int MAX_TEMPLATES = 24;
        /// <summary>
        /// Passed unchanged to every PBA call.
        /// </summary>
        public const uint VENDOR_KEY = 0x1234567;

        private ATDotNet renvinia;
        public string m_storagePath;
        /// <summary>
        /// Count of live entries, which is also the next free slot for LoadTemplate and AddUser.
        /// </summary>
        public int m_userCount;
        public bool m_usingFlash;
        public bool m_NoFlashAvailable;

        /// <summary>
        /// Takes the folder from the DatabasePath value under the current user's key, creating that
        /// key if it is absent. When the value is missing or empty, it falls back to the shared
        /// application-data folder plus \RenviNia\DemoDatabase. The database starts empty, in file
        /// mode.
        /// </summary>
        public Database(ATDotNet atDotNet)
		{
            renvinia = atDotNet;

            RegistryKey regkey;
            regkey = Registry.CurrentUser;
            RegistryKey subkey;
            subkey = regkey.CreateSubKey("Software\\RenviNia\\AT75\\ATDotNetDemo20");
            m_storagePath = (string)subkey.GetValue("DatabasePath", "");
            if (m_storagePath.CompareTo("") == 0)
            {
                regkey = Registry.LocalMachine;
                subkey = regkey.OpenSubKey("Software\\Microsoft\\Windows\\CurrentVersion\\Explorer\\Shell Folders");
                // Mono keeps no Shell Folders key; the framework names the same shared folder there.
                m_storagePath = subkey == null ? Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    : (string)subkey.GetValue("Common AppData", "C:\\Documents and Settings\\All Users\\Application Data");
                m_storagePath += "\\RenviNia\\DemoDatabase";
            }

            m_userCount = 0;
            m_usingFlash = false;
            m_templates = new tsDISK_TEMPLATE[MAX_TEMPLATES];
            m_NoFlashAvailable = true;
		}

        /// <summary>
        /// Only the array bounds are checked, so an index from 0 to 23 at or past m_userCount
        /// returns a cleared or never-set name rather than throwing.
        /// </summary>
        public string GetName(int index, bool bAddFinger)
        {
            string userName = m_templates[index].userName;
            if (bAddFinger)
            {
                userName = userName + "_f" + m_templates[index].finger.ToString();
            }
            return userName;
        }

        /// <summary>
        /// GetName of every live entry, in slot order, so index i names the template at position i
        /// of GetTemplateList.
        /// </summary>
        public string[] GetNameList(bool bAddFinger)
        {
            // With no entries this returns an empty array.
            string[] nameList = new string[m_userCount];
            for (int i = 0; i < m_userCount; i++)
            {
                nameList[i] = GetName(i, bAddFinger);
            }
            return nameList;
        }

        /// <summary>
        /// Builds an unmanaged array of pointer-sized slots, one per live entry, each holding that
        /// entry's template pointer; 3 entries take 12 bytes in a 32-bit process and 24 bytes in a
        /// 64-bit one. The caller frees this array, but the templates it points at stay owned by
        /// the database.
        /// </summary>
        public IntPtr GetTemplateList()
        {
            IntPtr templateList;
            int i;

            if (IntPtr.Size == 4)
            {
                templateList = Marshal.AllocHGlobal(m_userCount * 4); // 32-bit code
                for (i = 0; i < m_userCount; i++)
                {
                    Marshal.WriteInt32(templateList, i * 4, (int)m_templates[i].template);
                }
                return templateList;
            }
            else if (IntPtr.Size == 8)
            {
                templateList = Marshal.AllocHGlobal(m_userCount * 8); // 64-bit code
                for (i = 0; i < m_userCount; i++)
                {
                    Marshal.WriteInt64(templateList, i * 8, (long)m_templates[i].template);
                }
                return templateList;
            }
            else
                return IntPtr.Zero;
        }

        /// <summary>
        /// Returns the first entry that matches both name and finger. The pointer is the database's
        /// own buffer, freed by UpdateUser, DelUser or DelAllUsers for that entry, so the caller
        /// must not keep it past those calls or free it.
        /// </summary>
        public IntPtr GetUserTemplate(string userName, int iFinger)
        {
            int i;

            for (i = 0; i < m_userCount; i++)
            {
                if ((userName == m_templates[i].userName) && (iFinger == m_templates[i].finger))
                {
                    return m_templates[i].template;
                }
            }
            return IntPtr.Zero; // template not found
        }

        /// <summary>
        /// Same match as GetUserTemplate, but the pointer is wrapped in a one-slot array that the
        /// caller frees, in the form GetTemplateList uses.
        /// </summary>
        public IntPtr GetUserTemplateList(string userName, int iFinger)
        {
            int i;
            IntPtr templateList;

            if (IntPtr.Size == 4)
            {
                for (i = 0; i < m_userCount; i++) // 32-bit code
                {
                    if ((userName == m_templates[i].userName) && (iFinger == m_templates[i].finger))
                    {
                        templateList = Marshal.AllocHGlobal(4);
                        Marshal.WriteInt32(templateList, 0, (int)m_templates[i].template);
                        return templateList;
                    }
                }
            }
            else if (IntPtr.Size == 8)
            {
                for (i = 0; i < m_userCount; i++) // 64-bit code
                {
                    if ((userName == m_templates[i].userName) && (iFinger == m_templates[i].finger))
                    {
                        templateList = Marshal.AllocHGlobal(8);
                        Marshal.WriteInt64(templateList, 0, (long)m_templates[i].template);
                        return templateList;
                    }
                }
            }
            return IntPtr.Zero; // template not found
        }

        /// <summary>
        /// True only when the fully resolved path lies under the storage folder, compared ignoring
        /// case. The trailing separator stops a sibling such as DemoDatabase2 from matching
        /// DemoDatabase, and a name like "..\x" resolves outside the folder and is refused.
        /// </summary>
        private bool IsInStorageFolder(string filePath)
        {
            string baseDir = Path.GetFullPath(m_storagePath + "\\");
            string fullPath = Path.GetFullPath(filePath);
            return fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase);
        }



        //=============================================
        //  DATABASE INTERFACE
        //=============================================


        public Int16 SyncStorage(string storagePath)
        {
            // A non-empty argument replaces the folder for this call and for later ones, and an
            // empty one keeps it. Returns 0 on success, a PBA status when flash reports one, or
            // -238 when the folder cannot be read.
            if (storagePath != string.Empty)
                m_storagePath = storagePath;

            //==========
            //  check to see if on-board PBA storage is present
            //==========
            if (m_usingFlash && !m_NoFlashAvailable)
            {
                byte free = 0;
                byte max = 0;
                byte free_slots = 0;
                short status;
                status = renvinia.PBA_GetStatus(VENDOR_KEY, ref free, ref max, ref free_slots);
                // Only statuses 40 and 42 count as usable flash; any other status is returned
                // unchanged and nothing is loaded.
                if ((status == 40) || (status == 42))
                {
                    m_NoFlashAvailable = false;
                    // With free at 0, it returns 0 without reading any slot.
                    if (free >= 1)
                    {
                        int i = 0;
                        int templateSize;
                        IntPtr pTemplate;
                        IntPtr pBlob;
                        IntPtr pUserName;
                        IntPtr pPassword;
                        byte idx;

                        // One buffer size serves every slot, and entries fill array slots from 0
                        // on, packed, whichever flash slots they came from.
                        templateSize = renvinia.GetReferenceTemplateSize(IntPtr.Zero);
                        m_templates[0] = new tsDISK_TEMPLATE();
                        pTemplate = Marshal.AllocHGlobal(templateSize);
                        pBlob = Marshal.AllocHGlobal(196); // sizeof(tsDATA_BLOB)
                        pUserName = IntPtr.Add(pBlob, 4);  // point to second field of structure
                        pPassword = IntPtr.Add(pBlob, 132);  // point to third field of structure
                        // Each slot read successfully hands its buffer to the entry, and a fresh
                        // buffer is allocated for the next read, so one spare is left at the end
                        // and freed after the loop.
                        for (idx = 0; idx < MAX_TEMPLATES; idx++)
                        {
                            status = renvinia.PBA_GetTemplate(VENDOR_KEY, pTemplate, idx);
                            if (status == 0)
                            {
                                m_templates[i].template = pTemplate;
                                m_templates[i].templateSize = (uint)templateSize;
                                status = renvinia.PBA_GetCredentials(VENDOR_KEY, pBlob, 196, idx); // 196 = sizeof(tsDATA_BLOB)
                                m_templates[i].finger = (uint)Marshal.ReadInt32(pBlob, 0);
                                m_templates[i].userName = Marshal.PtrToStringAnsi(pUserName);
                                m_templates[i].password = Marshal.PtrToStringAnsi(pPassword);
                                // Stored so that UpdateUser and DelUser address the same flash
                                // slot.
                                m_templates[i].pbaIndex = idx;

                                pTemplate = Marshal.AllocHGlobal(templateSize);
                                i++;
                            }
                        }
                        Marshal.FreeHGlobal(pTemplate);
                        Marshal.FreeHGlobal(pBlob);
                        m_userCount = i;
                    }
                    else
                    {
                        return 0;
                    }
                }
                else
                {
                    return status;
                }
            }
            else // PBA storage currently not possible
            {
                //==========
                //  check for a storage folder on local disk, create it if needed
                //  and get a list of files in storage folder
                //==========
                try
                {
                    // Each .m4t file is appended after the entries already held, with nothing
                    // cleared first; a file that fails to load, including any file past the 24th,
                    // is skipped because LoadTemplate returns false.
                    string[] dirList = Directory.GetFiles(m_storagePath, "*.m4t");
                    foreach (string name in dirList)
                    {
                        LoadTemplate(name);
                    }
                }
                catch (DirectoryNotFoundException)
                {
                    // A missing folder is created, and the call succeeds with nothing loaded.
                    Directory.CreateDirectory(m_storagePath);
                    return 0;
                }
                catch (Exception ex)
                {
                    Console.WriteLine("SyncStorage => Directory.GetFiles err: {0}", ex.ToString());
                    return -238;
                }
            }
            return 0;

        }

        /// <summary>
        /// Reads one file in the layout AddUser and UpdateUser write: uint size, uint finger, 128
        /// name characters and 64 password characters (zero-padded, trailing zeros trimmed), an int
        /// template length, then the template bytes, copied into a new unmanaged buffer owned by
        /// the entry. Returns false, with m_userCount unchanged, on any read error or when 24
        /// entries are already held.
        /// </summary>
        public bool LoadTemplate(string filePath)
        {
            FileStream strm = null;
            IntPtr pTemplate = IntPtr.Zero;
            try
            {
                //==========
                //  open and load existing template file
                //==========
                strm = new FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read);
                BinaryReader reader = new BinaryReader(strm);

                m_templates[m_userCount].fileSize = reader.ReadUInt32();
                m_templates[m_userCount].finger = reader.ReadUInt32();
                char[] Trimmer = new char[1] { '\0' };
                char[] nameChar = new char[128];
                reader.Read(nameChar, 0, 128);
                string name = new string(nameChar);
                m_templates[m_userCount].userName = name.TrimEnd(Trimmer);
                char[] pswdChar = new char[64];
                reader.Read(pswdChar, 0, 64);
                string pswd = new string(pswdChar);
                m_templates[m_userCount].password = pswd.TrimEnd(Trimmer);

                int tSize = reader.ReadInt32();
                m_templates[m_userCount].templateSize = (uint)tSize;
                m_templates[m_userCount].template = pTemplate = Marshal.AllocHGlobal(tSize);
                // A short file yields fewer bytes, and Marshal.Copy then throws, so a truncated
                // file ends in the catch.
                byte[] templateBytes = reader.ReadBytes(tSize);
                Marshal.Copy(templateBytes, 0, m_templates[m_userCount].template, tSize);
                // 0xFF marks the entry as file-backed.
                m_templates[m_userCount].pbaIndex = 0xFF;
                m_userCount++;

                reader.Close();
            }
            catch (Exception ex)
            {
                // The entry was not counted, so its file and buffer are released here.
                if (strm != null)
                    strm.Close();
                Marshal.FreeHGlobal(pTemplate);
                Console.WriteLine("LoadTemplate => FileStream/BinaryWriter err: {0}", ex.ToString());
                return false;
            }
            return true;
        }

        /// <summary>
        /// Takes ownership of template, which is freed on update or delete. The entry is counted
        /// before the storage write, so a false return still leaves it in memory. With
        /// MAX_TEMPLATES entries already held, nothing is added, template stays the caller's and
        /// false is returned.
        /// </summary>
        public bool AddUser(string userName, int iFinger, IntPtr template, int tSize)
        {
            if (m_userCount >= MAX_TEMPLATES)
                return false;
            m_templates[m_userCount].userName = userName;
            m_templates[m_userCount].password = "";
            m_templates[m_userCount].templateSize = (uint)tSize;
            m_templates[m_userCount].template = template;
            m_templates[m_userCount].finger = (uint)iFinger;
            m_templates[m_userCount].pbaIndex = 0xFF;
            // A 500-byte template gives 704, which matches the bytes written below for a name of
            // one-byte characters: a 4+4+128+64+4 header plus 500.
            m_templates[m_userCount].fileSize = (uint)(tSize + 196 + 8); // +8 for structure boundary, 196=sizeof(tsDATA_BLOB)
            m_userCount++;

            // The blob is sent only in flash mode; in file mode it is freed unused.
            tsDATA_BLOB datBlob = new tsDATA_BLOB();
            datBlob.finger = (uint)iFinger;
            datBlob.userName = userName;
            datBlob.password = "";
            int blobSize = Marshal.SizeOf(datBlob);
            IntPtr pBlob = Marshal.AllocHGlobal(blobSize);
            Marshal.StructureToPtr(datBlob, pBlob, true);

            if (m_usingFlash && !m_NoFlashAvailable)
            {
                byte idx = 0;
                short status = renvinia.PBA_AddTemplate(VENDOR_KEY, template, pBlob, (uint)blobSize, ref idx);
                Marshal.FreeHGlobal(pBlob);
                // The slot number is stored even when the add fails.
                m_templates[m_userCount - 1].pbaIndex = idx;
                if (status == 0)
                {
                    return true;
                }
                return false;
            }
            else
            {
                Marshal.FreeHGlobal(pBlob);
                FileStream strm = null;
                try
                {
                    // For "ana" and finger 3 this gives ana_f3.m4t, in the folder SyncStorage
                    // lists.
                    string fileName = m_storagePath + "\\" + userName + "_f" + iFinger + ".m4t";
                    if (!IsInStorageFolder(fileName))
                    {
                        Console.WriteLine("AddUser => invalid file name: {0}", fileName);
                        return false;
                    }
                    // Create replaces any file already held for this name and finger.
                    strm = new FileStream(fileName, FileMode.Create, FileAccess.Write, FileShare.Write);
                    BinaryWriter writer = new BinaryWriter(strm);

                    writer.Write(m_templates[m_userCount - 1].fileSize);
                    writer.Write(m_templates[m_userCount - 1].finger);
                    char[] nameChar = new char[128];
                    // A name over 128 chars throws here, and the catch closes the file and returns
                    // false.
                    userName.CopyTo(0, nameChar, 0, userName.Length);
                    writer.Write(nameChar, 0, 128);
                    char[] pswdChar = new char[64];
                    // The password field is always written as 64 zero characters.
                    writer.Write(pswdChar, 0, 64);
                    uint sizeOfTemplate = m_templates[m_userCount - 1].templateSize;
                    writer.Write(sizeOfTemplate);
                    byte[] templateBytes = new byte[sizeOfTemplate];
                    Marshal.Copy(m_templates[m_userCount - 1].template, templateBytes, 0, (int)sizeOfTemplate);
                    writer.Write(templateBytes);

                    writer.Close();
                }
                catch (Exception ex)
                {
                    if (strm != null)
                        strm.Close();
                    Console.WriteLine("AddUser => FileStream/BinaryWriter err: {0}", ex.ToString());
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Replaces the template of the first entry that matches name and finger. The old buffer is
        /// freed and the new one is owned from then on, before the store is written, so a false
        /// return after a match still leaves the new template in memory. With no match, it returns
        /// false and template stays the caller's. Flash mode reuses the entry's pbaIndex, and file
        /// mode rewrites the whole file.
        /// </summary>
        public bool UpdateUser(string userName, int iFinger, IntPtr template, int tSize)
        {
            int i = 0;

            for (i = 0; i < m_userCount; i++)
            {
                if ((userName == m_templates[i].userName) && (iFinger == m_templates[i].finger))
                {
                    Marshal.FreeHGlobal(m_templates[i].template);
                    m_templates[i].template = template;
                    m_templates[i].templateSize = (uint)tSize;
                    m_templates[i].fileSize = (uint)(tSize + 196 + 8); // +8 for structure boundary, 196=sizeof(tsDATA_BLOB)

                    break;
                }
            }
            // The loop reaches m_userCount only when no entry matched.
            if (i == m_userCount)  // template does not exist
                return false;

            if (m_usingFlash && !m_NoFlashAvailable)
            {
                short status = renvinia.PBA_UpdateTemplate(VENDOR_KEY, template, m_templates[i].pbaIndex);
                if (status == 0)
                {
                    return true;
                }
                return false;
            }
            else
            {
                FileStream strm = null;
                try
                {
                    string fileName = m_storagePath + "\\" + userName + "_f" + iFinger + ".m4t";
                    if (!IsInStorageFolder(fileName))
                    {
                        Console.WriteLine("UpdateUser => invalid file name: {0}", fileName);
                        return false;
                    }
                    strm = new FileStream(fileName, FileMode.Create, FileAccess.Write, FileShare.Write);
                    BinaryWriter writer = new BinaryWriter(strm);

                    writer.Write(m_templates[i].fileSize);
                    writer.Write(m_templates[i].finger);
                    char[] nameChar = new char[128];
                    userName.CopyTo(0, nameChar, 0, userName.Length);
                    writer.Write(nameChar, 0, 128);
                    char[] pswdChar = new char[64];
                    writer.Write(pswdChar, 0, 64);
                    writer.Write(tSize);
                    byte[] templateBytes = new byte[tSize];
                    Marshal.Copy(m_templates[i].template, templateBytes, 0, tSize);
                    writer.Write(templateBytes);

                    writer.Close();
                }
                catch (Exception ex)
                {
                    if (strm != null)
                        strm.Close();
                    Console.WriteLine("UpdateUser => FileStream/BinaryWriter err: {0}", ex.ToString());
                    return false;
                }
            }
            return true;

        }

        /// <summary>
        /// Frees and clears the first matching entry, then moves the last live entry into its slot
        /// to keep entries packed. With 3 entries, deleting slot 0 moves slot 2 to slot 0 and
        /// leaves 2, so the order of names changes.
        /// </summary>
        public bool DelUser(string userName, int iFinger)
        {
            int i = 0;
            // Stays 0xFF when nothing matches, and the store step still runs, so in file mode
            // deleting a name that is not held returns true, since File.Delete ignores an absent
            // file.
            byte pbaIndex = 0xFF;

            for (i = 0; i < m_userCount; i++)
            {
                if ((userName == m_templates[i].userName) && (iFinger == m_templates[i].finger))
                {
                    pbaIndex = m_templates[i].pbaIndex;
                    Marshal.FreeHGlobal(m_templates[i].template);
                    m_templates[i].userName = "";
                    m_templates[i].password = "";
                    m_templates[i].finger = 0;
                    m_templates[i].pbaIndex = 0xFF;
                    m_templates[i].templateSize = 0;
                    m_userCount -= 1;
                    if (i < m_userCount)
                    {
                        // Whole-struct copy, so the moved entry keeps its buffer and its pbaIndex.
                        m_templates[i] = m_templates[m_userCount];
                        m_templates[m_userCount].userName = "";
                        m_templates[m_userCount].password = "";
                        m_templates[m_userCount].finger = 0;
                        m_templates[m_userCount].pbaIndex = 0xFF;
                        m_templates[m_userCount].templateSize = 0;
                    }
                    break;
                }
            }

            if (m_usingFlash && !m_NoFlashAvailable)
            {
                short status = renvinia.PBA_DeleteTemplate(VENDOR_KEY, pbaIndex);
                if (status == 0)
                {
                    return true;
                }
                return false;
            }
            else
            {
                try
                {
                    string filePath = m_storagePath + "\\" + userName + "_f" + iFinger + ".m4t";
                    if (!IsInStorageFolder(filePath))
                    {
                        Console.WriteLine("DelUser => invalid file name: {0}", filePath);
                        return false;
                    }
                    File.Delete(filePath);
                }
                catch (Exception ex)
                {
                    Console.WriteLine("DelUser => File.Delete err: {0}", ex.ToString());
                    return false;
                }
            }

            return true;

        }

        /// <summary>
        /// Frees every live buffer and starts a fresh, empty array. With bDeleteStorage false, the
        /// store is left as it is, so SyncStorage can load it again. With true, flash is wiped, or
        /// every .m4t file in the folder is deleted, whether loaded or not.
        /// </summary>
        public bool DelAllUsers(bool bDeleteStorage)
        {
            int i = 0;

            for (i = 0; i < m_userCount; i++)
            {
                Marshal.FreeHGlobal(m_templates[i].template);
            }
            m_userCount = 0;
            m_templates = new tsDISK_TEMPLATE[MAX_TEMPLATES];

            if (bDeleteStorage)
            {
                if (m_usingFlash && !m_NoFlashAvailable)
                {
                    short status = renvinia.PBA_DeleteAllTemplates(VENDOR_KEY);
                    if (status == 0)
                    {
                        return true;
                    }
                    return false;
                }
                else
                {
                    try
                    {
                        // A missing folder throws here and gives false, after memory has already
                        // been cleared.
                        string[] dirList = Directory.GetFiles(m_storagePath, "*.m4t");
                        foreach (string name in dirList)
                        {
                            File.Delete(name);
                        }
                    }
                    catch (Exception ex)
                    {
                        Console.WriteLine("DelAllUsers => Directory.GetFiles/File.Delete err: {0}", ex.ToString());
                        return false;
                    }
                }
            }
            return true;

        }


    }
}
