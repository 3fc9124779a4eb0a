/*
 * Sizes a folder tree for the backup summary.
 */
using System.IO;

namespace BackupDll
{
    public class utils
    {
        /// <summary>
        /// Total bytes of every file in the folder and all its subfolders.
        /// </summary>
        public long DirSize(DirectoryInfo d)
        {
            long size = 0;
            foreach (FileInfo file in d.GetFiles())
            {
                size += file.Length;
            }
            foreach (DirectoryInfo dir in d.GetDirectories())
            {
                size += DirSize(dir);
            }
            return size;
        }
    }
}
