/*
 * Unlocks a drive locked by Lock: the entries in its lock folder move back to the drive's root and
 * the lock folder, with the password file, is removed.
 */
using System.IO;

namespace BackupDll
{
    public class Unlock
    {
        /// <summary>
        /// Unlocks the drive with the given letter; true when every entry is back and the lock folder is gone.
        /// </summary>
        public bool UnLockDisk(string drive)
        {
            return UnlockRoot(drive + ":\\");
        }

        internal bool UnlockRoot(string root)
        {
            try
            {
                string lockFolder = Path.Combine(root, "recycler" + Lock.Guid);
                foreach (FileSystemInfo entry in new DirectoryInfo(lockFolder).GetFileSystemInfos())
                {
                    if (entry.Name == "~~bp~~" + Lock.Guid)
                    {
                        continue;
                    }
                    Lock.Move(entry, root);
                }
                Directory.Delete(lockFolder, true);
                return true;
            }
            catch (IOException)
            {
                return false;
            }
            catch (System.UnauthorizedAccessException)
            {
                return false;
            }
        }
    }
}
