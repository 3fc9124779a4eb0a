/*
 * Defines device capability flags as distinct powers of two, so several can be combined with
 * bitwise OR; Unknown, zero, means no flag.
 */
using System;
using System.Management;

namespace UsbEject.Library
{
    [Flags]
    public enum DeviceCapabilities
    {
        Unknown = 0,
        LockSupported = 1,
        EjectSupported = 2,
        Removable = 4,
        DockDevice = 8,
        UniqueId = 16,
        SilentInstall = 32,
        RawDeviceOk = 64,
        SurpriseRemovalOk = 128,
        HardwareDisabled = 256,
        NonDynamic = 512,
    }
}
