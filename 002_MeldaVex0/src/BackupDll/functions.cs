/*
 * Drive facts for the backup checks: free space, file-system name, and a byte count as megabytes.
 */
using System.Globalization;
using System.IO;

namespace BackupDll
{
    public static class functions
    {
        /// <summary>
        /// Free bytes available on the drive of the given root.
        /// </summary>
        public static long checkfreespace(string root)
        {
            return new DriveInfo(root).AvailableFreeSpace;
        }

        /// <summary>
        /// The size as megabytes text, for example 1572864 gives "1.50 MB".
        /// </summary>
        public static string changeMb(long bytes)
        {
            return (bytes / 1048576.0).ToString("0.00", CultureInfo.CurrentCulture) + " MB";
        }

        /// <summary>
        /// The drive's file-system name, such as "NTFS"; "RAW" where the drive has none.
        /// </summary>
        public static string checkdriveFormat(string root)
        {
            string format = new DriveInfo(root).DriveFormat;
            return string.IsNullOrEmpty(format) ? "RAW" : format;
        }
    }
}
