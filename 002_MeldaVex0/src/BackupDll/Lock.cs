/*
 * Locks a drive with a password: its top-level entries move into the lock folder
 * X:\recycler.{645FF040-5081-101B-9F08-00AA002F954E}, and the encoded password is written to
 * ~~bp~~.{guid}\pF\p inside it, the first place the unlock looks.
 */
using System.IO;

namespace BackupDll
{
    public class Lock
    {
        internal const string Guid = ".{645FF040-5081-101B-9F08-00AA002F954E}";

        /// <summary>
        /// Locks the drive with the given letter. Returns 0 on success, 1 on failure.
        /// </summary>
        public int LockDisk(string drive, string password)
        {
            return LockRoot(drive + ":\\", password);
        }

        internal int LockRoot(string root, string password)
        {
            try
            {
                string lockFolder = Path.Combine(root, "recycler" + Guid);
                string passwordFolder = Path.Combine(lockFolder, "~~bp~~" + Guid, "pF");
                Directory.CreateDirectory(passwordFolder);
                foreach (FileSystemInfo entry in new DirectoryInfo(root).GetFileSystemInfos())
                {
                    // The lock folder stays, and system entries (such as the volume's own) can't be moved.
                    if (entry.Name == "recycler" + Guid || (entry.Attributes & FileAttributes.System) != 0)
                    {
                        continue;
                    }
                    Move(entry, lockFolder);
                }
                File.WriteAllText(Path.Combine(passwordFolder, "p"), Encryption_decrypt.encryption(password));
                return 0;
            }
            catch (IOException)
            {
                return 1;
            }
            catch (System.UnauthorizedAccessException)
            {
                return 1;
            }
        }

        /// <summary>
        /// Moves a file or folder into the folder, under its own name.
        /// </summary>
        internal static void Move(FileSystemInfo entry, string folder)
        {
            string target = Path.Combine(folder, entry.Name);
            if (entry is DirectoryInfo)
            {
                Directory.Move(entry.FullName, target);
            }
            else
            {
                File.Move(entry.FullName, target);
            }
        }
    }
}
