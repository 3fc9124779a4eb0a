/*
 * Lists the removable and USB-attached drives in a pick-only drop-down built on ImageCombo, each
 * with its shell icon and display name. BuildDriveList first fills the shared dev list with drive
 * roots from WMI through validateGetUsbDrivename. It then adds DriveInfo's removable drives,
 * skipping any root already present. Next it asks the shell for each root's icon and name and adds
 * one ImageComboItem per root. SelectedDrive returns the root path of the chosen item, such as
 * "E:\".
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.ComponentModel;
using System.IO;

namespace MeldaVex._0
{
    public class DriveComboBox : ImageCombo
    {
        /// <summary>
        /// Drive roots such as "E:\". Both sources add the trailing backslash, so the Contains
        /// checks compare the same form.
        /// </summary>
        private List<String> dev = new List<string>();

        public DriveComboBox()
        {
            // A 32-bit depth keeps the alpha channel of the shell icons.
            ImageList.ColorDepth = ColorDepth.Depth32Bit;
            DrawMode = DrawMode.OwnerDrawFixed;
            DropDownStyle = ComboBoxStyle.DropDownList;
            BuildDriveList();
        }

        public string SelectedDrive
        {
            get
            {
                // Returns ItemValue, the root path stored in BuildDriveList, not the shell display
                // name shown in the list. Returns null when nothing is selected.
                if (SelectedIndex != -1) return (SelectedItem as ImageComboItem).ItemValue;
                else return null;
            }
        }

        public void BuildDriveList()
        {
            // Clearing the lists and the icons lets a repeat call rebuild the entries instead of
            // appending to them.
            Items.Clear();
            dev.Clear();
            ImageList.Images.Clear();
            ShellAPI.SHFILEINFO shinfo = new ShellAPI.SHFILEINFO();
            ShellAPI.SHGFI flags = ShellAPI.SHGFI.SHGFI_ICON | ShellAPI.SHGFI.SHGFI_DISPLAYNAME | ShellAPI.SHGFI.SHGFI_SYSICONINDEX | ShellAPI.SHGFI.SHGFI_SMALLICON;
            // Maps a shell system icon index to that icon's position in ImageList. Drives that
            // share an icon therefore add it only once.
            System.Collections.Specialized.ListDictionary shellIcons = new System.Collections.Specialized.ListDictionary();
            try
            {
                // Any failure in the WMI walk is swallowed, so the DriveInfo scan below still
                // runs.
                validateGetUsbDrivename();
            }
            catch (Exception ee)
            {
            }

           
            foreach (DriveInfo drive in DriveInfo.GetDrives())
            {               
                if (drive.DriveType == System.IO.DriveType.Removable)
                {
                    if (!dev.Contains(drive.Name))
                    {
                        dev.Add(drive.Name);
                    }
                }             
            }

            foreach (string name in dev)
            {


                // With SHGFI_SYSICONINDEX a zero return means the shell gave no information for
                // that root. Such a drive is left out of the list.
                IntPtr hImg = ShellAPI.SHGetFileInfo(name, (uint)ShellAPI.FileAttribute.FILE_ATTRIBUTE_NORMAL, ref shinfo, (uint)System.Runtime.InteropServices.Marshal.SizeOf(shinfo), flags);

                if (!hImg.Equals(IntPtr.Zero))
                {
                    int iconindex = 0;

                    // On the first sight of, say, system index 8, the icon is cloned into
                    // ImageList and 8 is mapped to shellIcons.Count, for example 0, so iconindex
                    // becomes 0. A later drive with index 8 reuses position 0.
                    if (!shellIcons.Contains(shinfo.iIcon))
                    {
                        // The icon is cloned before DestroyIcon frees the shell's handle, so the
                        // stored copy stays valid.
                        ImageList.Images.Add(System.Drawing.Icon.FromHandle(shinfo.hIcon).Clone() as System.Drawing.Icon);
                        User32API.DestroyIcon(shinfo.hIcon);
                        shellIcons.Add(shinfo.iIcon, shellIcons.Count);
                        iconindex = shellIcons.Count - 1;
                    }
                    else
                    {
                        iconindex = Convert.ToInt32(shellIcons[shinfo.iIcon]);
                        User32API.DestroyIcon(shinfo.hIcon);
                    }



                    ImageComboItem item = new ImageComboItem(shinfo.szDisplayName, iconindex,false);
                    item.ItemValue = name;
                    Items.Add(item);
                }
            }

            // Preselects the first drive, so SelectedDrive is non-null whenever at least one drive
            // was found.
            if (Items.Count != 0) this.SelectedIndex = 0;
        }

        /// <summary>
        /// Walks WMI from each USB disk drive to its partitions and then to their logical disks,
        /// adding each drive letter plus a backslash to dev. A ManagementException during the walk
        /// is ignored, which keeps the roots found before it.
        /// </summary>
        public void validateGetUsbDrivename()
        {
            try
            {
                string Query = @"SELECT * FROM Win32_DiskDrive WHERE InterfaceType = 'USB'";
                System.Management.ManagementObjectSearcher MOS = new System.Management.ManagementObjectSearcher(@"root\CIMV2", Query);

                foreach (System.Management.ManagementObject DISK in MOS.Get())
                {
                    char Quote = '"';
                    string PNPDeviceID = (DISK)["PNPDeviceID"].ToString().Replace(@"\", @"\\");
                    // WQL string literals need backslashes doubled, so "\\.\PHYSICALDRIVE1"
                    // becomes "\\\\.\\PHYSICALDRIVE1" inside the ASSOCIATORS query.
                    string DeviceID = (DISK)["DeviceID"].ToString().Replace(@"\", @"\\");

                    string queryDiskPartition = null;

                    queryDiskPartition = "ASSOCIATORS OF {Win32_DiskDrive.DeviceID=" + Quote + "" + DeviceID + "" + Quote + "} WHERE AssocClass= Win32_DiskDriveToDiskPartition";
                    System.Management.ManagementObjectSearcher diskPartions = new System.Management.ManagementObjectSearcher(@"root\CIMV2", queryDiskPartition);

                    foreach (System.Management.ManagementObject diskPartition in diskPartions.Get())
                    {
                        string DiskPartitionID = diskPartition["DeviceID"].ToString();

                        string queryLogicalDrive = null;

                        queryLogicalDrive = "ASSOCIATORS OF {Win32_DiskPartition.DeviceID=" + Quote + "" + DiskPartitionID + "" + Quote + "} WHERE AssocClass= Win32_LogicalDiskToPartition";
                        System.Management.ManagementObjectSearcher logicalDisks = new System.Management.ManagementObjectSearcher(@"root\CIMV2", queryLogicalDrive);

                        foreach (System.Management.ManagementObject logicalDisk in logicalDisks.Get())
                        {
                            // A logical disk DeviceID has the form "E:". The backslash is appended
                            // below to match DriveInfo.Name.
                            string logicalDiskName = logicalDisk["DeviceID"].ToString();

                            if (!dev.Contains(logicalDiskName + "\\"))
                            {
                                dev.Add(logicalDiskName + "\\");
                            }
                        }
                    }
                }
                MOS.Dispose();
            }
            catch (System.Management.ManagementException)
            {
            }
        }


        /// <summary>
        /// Hidden from the designer so that it does not serialize entries, which are built at run
        /// time in the constructor.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public new ObjectCollection Items
        {
            get { return base.Items; }
        }
    }
}
