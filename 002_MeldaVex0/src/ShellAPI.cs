/*
 * The Windows shell and user32 declarations DriveComboBox calls to get a drive's icon and display
 * name and to release the icon afterwards.
 */
using System;
using System.Runtime.InteropServices;

namespace MeldaVex._0
{
    /// <summary>
    /// Holds the shell32 call and the types it fills. SHGetFileInfo writes its answer into the
    /// SHFILEINFO passed by ref, and cbFileInfo must carry that structure's marshalled size.
    /// </summary>
    public class ShellAPI
    {
        /// <summary>
        /// Uses a sequential layout with the Auto charset, so the two fixed-length string buffers
        /// marshal in the same character width as the SHGetFileInfo entry point picked at run time.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
        public struct SHFILEINFO
        {
            public IntPtr hIcon;
            public int iIcon;
            public uint dwAttributes;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
            public string szDisplayName;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 80)]
            public string szTypeName;
        }

        /// <summary>
        /// The flags combine with |. ICON together with SMALLICON asks for the small icon in hIcon,
        /// and DISPLAYNAME fills szDisplayName.
        /// </summary>
        [Flags]
        public enum SHGFI : uint
        {
            SHGFI_SMALLICON = 0x000000001,
            SHGFI_ICON = 0x000000100,
            SHGFI_DISPLAYNAME = 0x000000200,
            SHGFI_SYSICONINDEX = 0x000004000,
        }

        public enum FileAttribute : uint
        {
            FILE_ATTRIBUTE_NORMAL = 0x00000080,
        }

        [DllImport("shell32.dll", CharSet = CharSet.Auto)]
        public static extern IntPtr SHGetFileInfo(string pszPath, uint dwFileAttributes, ref SHFILEINFO psfi, uint cbFileInfo, SHGFI uFlags);
    }

    public class User32API
    {
        /// <summary>
        /// The caller owns an icon handle returned in hIcon and releases it with this once it is no
        /// longer drawn.
        /// </summary>
        [DllImport("user32.dll")]
        public static extern bool DestroyIcon(IntPtr hIcon);
    }
}
