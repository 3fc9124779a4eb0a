/*
 * The Windows device-notification declarations Form1 uses to hear of drives arriving and leaving.
 * The broadcast layouts are classes, since the code copies memory into them with
 * Marshal.PtrToStructure(IntPtr, object).
 */
using System;
using System.Runtime.InteropServices;

namespace MeldaVex._0
{
    /// <summary>
    /// Device-change notifications work like this: a window registers with
    /// RegisterDeviceNotification and then receives WM_DEVICECHANGE. That message's wParam carries
    /// an event such as DBT_DEVICEARRIVAL or DBT_DEVICEREMOVECOMPLETE, and its lParam points at a
    /// broadcast block.
    /// </summary>
    public class Win32
    {
        public const int WM_DEVICECHANGE = 0x0219;
        public const int DBT_DEVICEARRIVAL = 0x8000;
        public const int DBT_DEVICEREMOVECOMPLETE = 0x8004;
        public const int DBT_DEVTYP_DEVICEINTERFACE = 0x00000005;
        public static readonly Guid GUID_IO_MEDIA_ARRIVAL = new Guid("d07433c0-a98e-11d2-917a-00a0c9068ff3");

        /// <summary>
        /// These are the leading fields every broadcast block shares. They are enough to read
        /// dbcc_devicetype before choosing which larger layout to copy the block into.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public class DEV_BROADCAST_HDR
        {
            public int dbcc_size;
            public int dbcc_devicetype;
            public int dbcc_reserved;
        }

        [StructLayout(LayoutKind.Sequential)]
        public class DEV_BROADCAST_DEVICEINTERFACE
        {
            public int dbcc_size;
            public int dbcc_devicetype;
            public int dbcc_reserved;
            public Guid dbcc_classguid;
            /// <summary>
            /// Only the first character of the device name fits in this field.
            /// DEV_BROADCAST_DEVICEINTERFACE1 below holds up to 255 UTF-16 characters in place.
            /// </summary>
            public short dbcc_name;
        }

        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        public class DEV_BROADCAST_DEVICEINTERFACE1
        {
            public int dbcc_size;
            public int dbcc_devicetype;
            public int dbcc_reserved;
            public Guid dbcc_classguid;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 255)]
            public char[] dbcc_name;
        }

        /// <summary>
        /// NotificationFilter points at a filled broadcast block in unmanaged memory, and Flags
        /// tells the call what hRecipient is. A zero handle means registration failed.
        /// </summary>
        [DllImport("user32.dll", SetLastError = true)]
        public static extern IntPtr RegisterDeviceNotification(IntPtr hRecipient, IntPtr NotificationFilter, int Flags);

        [DllImport("kernel32.dll")]
        public static extern int GetLastError();
    }
}
