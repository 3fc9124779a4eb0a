/*
 * Mirrors one folder tree into another on a background thread, either one way or with changes
 * flowing both ways, and reports each step through the up callback. Startbackup runs syncFolders on
 * a new thread. syncFolders checks both paths, creates the destination if needed, then picks a
 * walker from Direction: syncOneWay for one-way copies and syncTwoWay for two-way. Each walker
 * lists both folders, matches entries by name, compares UTC last-write times with a small
 * tolerance, recurses into subfolders, and copies whole trees through CopyDirInto and copyDirTree.
 * The up delegate must be set before a run starts, since every step calls it without a check.
 */
using System;
using System.Collections;
using System.Collections.Specialized;
using System.IO;
using System.Threading;
using System.Diagnostics;
using NLog;
using BackupDll;

namespace MeldaVex._0
{
    /// <summary>
    /// Holds one backup job: its paths, schedule and status fields, its direction, and the worker
    /// thread that Startbackup creates.
    /// </summary>
    public class hotSync
    {
        /// <summary>
        /// Seconds a destination file may be newer than its source and still count as unchanged; on
        /// the other side only 1 second is tolerated, as the comparisons in syncTwoWay, syncOneWay
        /// and bisyncPass show.
        /// </summary>
        const int NB_SECOND_SLACK = 15;

        private NLog.Logger logger = NLog.LogManager.GetCurrentClassLogger();

        /// <summary>
        /// Used in the worker thread name, "tr" followed by this value.
        /// </summary>
        private int _id;
        private string _source;
        private string _destination;
        /// <summary>
        /// Schedule and status values kept for the caller; none of the sync methods in this class
        /// read them.
        /// </summary>
        private string _dayofmonth;
        private string _dateofbackup;
        private string _timeofbackup;
        private string _status;
        private string _type;
        /// <summary>
        /// Set by Startbackup when the worker thread is launched.
        /// </summary>
        private DateTime _startDateTime;
        private DateTime _EndDateTime;
        private string _ErrorStatus;
        private String _RunStatus;
        public long size;
        /// <summary>
        /// Running byte count, increased only by FileCopy as each chunk is written; nothing in this
        /// class resets it between runs.
        /// </summary>
        public long transferedsize;
        string _action;
        /// <summary>
        /// syncFolders acts only on "UniDirection" or "Bilateral"; any other value ends the run
        /// without a status report.
        /// </summary>
        string _Direction;

        //delegates 
        public UpdateHotStatus up;
        /// <summary>
        /// Worker created by Startbackup; stopbackup aborts it, so stopbackup needs Startbackup to
        /// have run first, otherwise this field is still null.
        /// </summary>
        System.Threading.Thread thread;

        #region getter and setter
        public int id
        {
            get { return _id; }
            set { _id = value; }
        }

        public string SourcePath
        {
            get { return _source; }
            set { _source = value; }
        }

        public string DestinationPath
        {
            get { return _destination; }
            set { _destination = value; }
        }

        public string dayofmonth
        {
            get { return _dayofmonth; }
            set { _dayofmonth = value; }
        }

        public string dateofbackup
        {
            get { return _dateofbackup; }
            set { _dateofbackup = value; }
        }

        public string timeofbackup
        {
            get { return _timeofbackup; }
            set { _timeofbackup = value; }
        }

        public string status
        {
            get { return _status; }
            set { _status = value; }
        }

        public string type
        {
            get { return _type; }
            set { _type = value; }
        }

        public DateTime startDateTime
        {
            get { return _startDateTime; }
            set { _startDateTime = value; }
        }

        public DateTime EndDateTime
        {
            get { return _EndDateTime; }
            set { _EndDateTime = value; }
        }

        public string RunStatus
        {
            get { return _RunStatus; }
            set { _RunStatus = value; }
        }

        public string action
        {
            get { return _action; }
            set { _action = value; }
        }

        public string Direction
        {
            get { return _Direction; }
            set { _Direction = value; }
        }

        #endregion

        #region function
        public void stopbackup()
        {
            // Thread.Abort raises ThreadAbortException inside syncFolders, which logs it without
            // calling up, so a stopped run sends neither ERROR nor COMPLETE.
            thread.Abort();
        }

        public void Startbackup()
        {
            // The start time is taken before the thread runs, so it marks the launch rather than
            // the first copy.
            _startDateTime = DateTime.Now;
            ThreadStart thstart = new ThreadStart(syncFolders);
            thread = new Thread(thstart);
            // A background thread does not keep the process alive, so closing the application also
            // ends a running sync.
            thread.IsBackground = true;
            thread.Name = "tr" + _id.ToString();
            thread.Start();
        }

        /// <summary>
        /// Thread entry point: validates both folders, picks a walker from _Direction and reports
        /// COMPLETE after it returns. The walkers catch and report their own errors, so COMPLETE
        /// "Success" still follows when some files failed; only an exception that escapes them
        /// reaches the outer catch and sends ERROR.
        /// </summary>
        public void syncFolders()
        {
            try
            {
                // Never set to true here, so the Bilateral branch always runs syncTwoWay, and
                // syncFolders never reaches Bisync.
                bool fromsource = false;
                string mysourceselection;
                string mydestselection;
               
                    mysourceselection = _source;
                    mydestselection = DestinationPath;
                if (!Directory.Exists(mysourceselection))
                {
                    up(this, SyncStatus.ERROR, "Source not found");
                        return;
                }
                // A missing destination is created; if that throws, or the folder still isn't
                // there afterwards, the run ends with ERROR before anything is copied.
                if (!Directory.Exists(mydestselection))
                {
                    try
                    {

                        Directory.CreateDirectory(mydestselection);
                        if (!Directory.Exists(mydestselection))
                        {
                            up(this, SyncStatus.ERROR, "Destination not found");
                            return;
                        }
                    }
                    catch (Exception e)
                    {
                        up(this, SyncStatus.ERROR, "Destination not found");
                        return;
                    }
                }
                // The comparison is exact and case-sensitive.
                if (_Direction == "UniDirection")
                {
                    DirectoryInfo myoriginalDirectory = new DirectoryInfo(mysourceselection);
                    DirectoryInfo mydestDirectory = new DirectoryInfo(mydestselection);
                    syncOneWay(myoriginalDirectory, mydestDirectory);
                    up(this, SyncStatus.COMPLETE, "Success");
                }
                else if (_Direction == "Bilateral")
                {
                    if (fromsource == true)
                    {
                        DirectoryInfo myoriginalDirectory = new DirectoryInfo(mysourceselection);
                        DirectoryInfo mydestDirectory = new DirectoryInfo(mydestselection);
                        Bisync(myoriginalDirectory, mydestDirectory);
                        up(this, SyncStatus.COMPLETE, "Success");
                    }
                    else
                    {
                        DirectoryInfo myoriginalDirectory = new DirectoryInfo(mysourceselection);
                        DirectoryInfo mydestDirectory = new DirectoryInfo(mydestselection);
                        // syncTwoWay copies newer files in each direction and brings
                        // destination-only entries back into the source.
                        syncTwoWay(myoriginalDirectory, mydestDirectory);
                        up(this, SyncStatus.COMPLETE, "Success");
                    }
                }
            }
            catch (ThreadAbortException e)
            {
                // Reached when stopbackup aborts the thread; the runtime raises the exception
                // again after this block, and up receives no status.
                logger.ErrorException("syncFolders", e);

                System.Diagnostics.Debug.WriteLine(e.Message);
            }
            catch (Exception e)
            {
                // Any other failure outside the walkers is logged and sent to up as ERROR with the
                // exception text.
                logger.ErrorException("syncFolders", e);
                System.Diagnostics.Debug.WriteLine(e.Message);
                up(this, SyncStatus.ERROR, e.Message);

            }
        }

        #region syncTwoWay
        /// <summary>
        /// Two-way merge of one folder level that recurses into subfolders. Files are matched by
        /// name, and the newer copy overwrites the older one on the other side. Source-only files
        /// go to the destination, and destination-only files and folders go back to the source. A
        /// missing source only reports ERROR; a missing destination is created first.
        /// </summary>
        public void syncTwoWay(DirectoryInfo srcDir, DirectoryInfo dstdir)
        {

            if (!srcDir.Exists)
            {
                up(this, SyncStatus.ERROR, "Source was not found");

            }
            else
            {
                string dstpath = dstdir.FullName;
                string srcpath = srcDir.FullName;

                try
                {
                    if (!dstdir.Exists)
                    {
                        dstdir.Create();
                    }

                    FileSystemInfo[] mysrcfile_and_dir, mydstfile_and_dir;
                    // Both listings are taken once, before any copying, so files copied during
                    // this call don't appear in them.
                    mysrcfile_and_dir = srcDir.GetFileSystemInfos();
                    mydstfile_and_dir = dstdir.GetFileSystemInfos();
                    IDictionary mydstdictionary, mysrcdictionary;
                    mydstdictionary = new HybridDictionary();
                    mysrcdictionary = new HybridDictionary();
                    FileSystemInfo oldersrcdandf;
                    Boolean dstcontainsitem, transferitem;
                    // Destination entries are keyed by name; matched names are removed as the
                    // source is walked, so whatever is left in the dictionary afterwards exists
                    // only in the destination.
                    foreach (FileSystemInfo dst_file_and_dir in mydstfile_and_dir)
                    {
                        mydstdictionary[dst_file_and_dir.Name] = dst_file_and_dir;
                    }
                    foreach (FileSystemInfo src_file_and_dir in mysrcfile_and_dir)
                    {
                        mysrcdictionary[src_file_and_dir.Name] = src_file_and_dir;
                    }
                    foreach (FileSystemInfo newersrcdandf in mysrcfile_and_dir)
                    {
                        // Reported once for every source entry, file or folder, before it is
                        // handled.
                        up(this, SyncStatus.TRANSFERRING, "Transferring");
                        if (newersrcdandf is FileInfo)
                        {
                            dstcontainsitem = false; transferitem = false;
                            oldersrcdandf = null;

                            double srcDSTSeconddifferent = 0;
                            if (mydstdictionary.Contains(newersrcdandf.Name))
                            {
                                dstcontainsitem = true;
                                oldersrcdandf = (FileSystemInfo)mydstdictionary[newersrcdandf.Name];
                                //enter here time compare

                                double v = (oldersrcdandf.LastWriteTimeUtc.Subtract(newersrcdandf.LastWriteTimeUtc).TotalSeconds);
                                System.Diagnostics.Debug.WriteLine(v);
                                // v is destination time minus source time in seconds. Below -1 the
                                // destination is older; above 15 it is newer; from -1 to 15 the
                                // pair counts as the same. For example, a source at 10:00:10 and a
                                // destination at 10:00:00 give v = -10 and a copy to the
                                // destination, while a destination 5 seconds newer gives v = 5 and
                                // no copy.
                                if ((v < -1) | (v > NB_SECOND_SLACK))
                                {
                                    srcDSTSeconddifferent = v;
                                    transferitem = true;

                                }
                                else
                                {
                                    srcDSTSeconddifferent = 0;
                                }

                                // Removing the matched name keeps this file out of the leftover
                                // pass below, which would otherwise copy it back to the source.
                                mydstdictionary.Remove(newersrcdandf.Name);
                            }
                            if ((dstcontainsitem == false) | (transferitem == true))
                            {
                                try
                                {
                                    if (dstcontainsitem == true && (oldersrcdandf.Attributes & FileAttributes.ReadOnly) != 0)
                                    {
                                    }

                                    // The sign of the saved difference picks the direction.
                                    // Negative copies the source over the destination; positive
                                    // copies the destination back over the source. For example, a
                                    // destination 20 seconds newer gives +20 and overwrites the
                                    // source file. Zero copies nothing, but the range check above
                                    // never saves zero. Files absent from the destination are then
                                    // copied across.
                                    if ((dstcontainsitem == true) && (transferitem == true))
                                    {
                                        if (srcDSTSeconddifferent < 0)
                                        {
                                            ((FileInfo)newersrcdandf).CopyTo(dstpath + "\\" + newersrcdandf.Name, true);

                                        }
                                        else if (srcDSTSeconddifferent > 0)
                                        {

                                            ((FileInfo)oldersrcdandf).CopyTo(srcpath + "\\" + oldersrcdandf.Name, true);
                                        }
                                        else
                                        {
                                            //leave it be 
                                        }

                                    }

                                    //if originally is not on destinaiton, just copy. 
                                    if (dstcontainsitem == false)
                                    {
                                        ((FileInfo)newersrcdandf).CopyTo(dstpath + "\\" + newersrcdandf.Name, true);
                                        // Only new files get an extra progress report after the
                                        // copy; overwrites in either direction report nothing
                                        // beyond the per-entry one.
                                        up(this, SyncStatus.TRANSFERRING, "Transferring");
                                    }

                                }
                                catch (Exception e)
                                {
                                    System.Diagnostics.Debug.WriteLine(e.Message);
                                    // A failed copy is reported and the loop moves on to the next
                                    // entry.
                                    up(this, SyncStatus.ERROR, e.Message);
                                }

                            }
                            else { }
                        }
                        else if (newersrcdandf is DirectoryInfo)
                        {
                            // Subfolders recurse into a destination path built from the same name;
                            // the recursive call creates that folder if it is missing.
                            syncTwoWay((DirectoryInfo)newersrcdandf, new DirectoryInfo(dstpath + "\\" + newersrcdandf.Name));
                            // Dropping the folder name keeps the leftover pass from copying the
                            // whole folder back to the source.
                            mydstdictionary.Remove(newersrcdandf.Name);

                        }
                    }
                    // Everything still here exists only in the destination and is copied into the
                    // source.
                    IDictionaryEnumerator dstdictionaryremaining_file_and_dir = mydstdictionary.GetEnumerator();
                    while (dstdictionaryremaining_file_and_dir.MoveNext())
                    {
                        DictionaryEntry de = (DictionaryEntry)dstdictionaryremaining_file_and_dir.Current;
                        if (de.Value is FileInfo)
                        {
                            FileInfo src_file_info = ((FileInfo)de.Value);
                            try
                            {
                                if ((src_file_info.Attributes & FileAttributes.ReadOnly) == 0)
                                {

                                }
                                // Copied with overwrite into the matching source folder; a failure
                                // is reported and the next leftover entry is tried.
                                src_file_info.CopyTo(srcpath + "\\" + src_file_info.Name, true);


                            }
                            catch (Exception e)
                            {
                                System.Diagnostics.Debug.WriteLine(e.Message);
                                up(this, SyncStatus.ERROR, e.Message);
                            }

                        }
                        else if (de.Value is DirectoryInfo)
                        {
                            DirectoryInfo dst_dir_info = (DirectoryInfo)de.Value;
                            if (dst_dir_info.Exists)
                            {
                                // srcpath has no trailing separator unless it is a drive root, so
                                // CopyDirInto appends the folder's own name: D:\B\Extra lands in
                                // C:\A\Extra.
                                this.CopyDirInto(dst_dir_info.FullName, srcpath);

                            }
                        }

                    }
                }
                catch (Exception e)
                {
                    // A failure while listing or creating folders ends only this level; callers
                    // higher up carry on with their own entries.
                    logger.ErrorException("syncTwoWay", e);
                    System.Diagnostics.Debug.WriteLine(e.Message);
                    up(this, SyncStatus.ERROR, e.Message);
                }
            }
        }

        /// <summary>
        /// Copies the whole tree under Src. When Dst lacks a trailing separator, the last segment
        /// of Src is added to it, so Src D:\B\Extra with Dst C:\A gives C:\A\Extra\. When Dst
        /// already ends with a separator, it is used as the target as given.
        /// </summary>
        public void CopyDirInto(string Src, string Dst)
        {
            if (!Dst.EndsWith(Path.DirectorySeparatorChar.ToString()))
            {
                // The name is taken after the last separator, backslash or slash, so Src must not
                // end with one.
                var sourceSplit1 = Src.Substring(Src.LastIndexOfAny(new char[] { '\\', '/' }) + 1, Src.Length - Src.LastIndexOfAny(new char[] { '\\', '/' }) - 1);
                Dst = (Dst + Path.DirectorySeparatorChar);
                Dst = Dst + sourceSplit1 + Path.DirectorySeparatorChar;
            }
            copyDirTree(Src, Dst);
        }

        /// <summary>
        /// Recursive worker for CopyDirInto: creates Dst if needed, overwrites any file of the same
        /// name, and reports TRANSFERRING after each file. An exception is logged and reported to
        /// up as ERROR; it stops the remaining entries of that folder.
        /// </summary>
        private void copyDirTree(String Src, String Dst)
        {
            try
            {
                String[] Files;
                Files = Directory.GetFileSystemEntries(Src);
                if (!Directory.Exists(Dst))
                    Directory.CreateDirectory(Dst);
                // The separator is added after the existence check so that child paths below are
                // built by plain concatenation.
                Dst = Dst + Path.DirectorySeparatorChar;
                foreach (string Element in Files)
                {
                    // Sub directories
                    if (Directory.Exists(Element))
                    {
                        copyDirTree(Element, Dst + Path.GetFileName(Element));
                    }
                    // Files in directory
                    else
                    {
                        File.Copy(Element, Dst + Path.GetFileName(Element), true);
                        up(this, SyncStatus.TRANSFERRING, "Transferring");

                    }
                }

            }
            catch (Exception e)
            {
                logger.ErrorException("copyDirTree", e);

                System.Diagnostics.Debug.WriteLine(e.Message);
                up(this, SyncStatus.ERROR, e.Message);
            }
        }


        /// <summary>
        /// Returns true when a mounted drive's root name equals drname in upper case.
        /// DriveInfo.Name includes the trailing backslash, so "c:\" matches drive C but "c:" does
        /// not.
        /// </summary>
        public bool checkdrive(string drname)
        {

            //check drive alphabet
            DriveInfo[] allDrives = DriveInfo.GetDrives();
            foreach (DriveInfo d in allDrives)
            {
                if (d.Name == drname.ToUpper())
                {
                    return true;
                }
            }
            return false;
        }

        #endregion
        #region syncOneWay
        //UNI-directional
        object syncOneWay(DirectoryInfo srcDir, DirectoryInfo dstdir)
        {
            // One-way copy of srcDir into dstdir that recurses into subfolders. Source files
            // missing from the destination, or whose times differ beyond the tolerance, are copied
            // over. Destination-only entries are left alone and nothing is deleted. Returns 1 when
            // this level finishes and -1 after a reported failure; syncFolders ignores the value.
            try
            {
                string dstpath = dstdir.FullName;
                if (!dstdir.Exists)
                {
                    dstdir.Create();
                }

                FileSystemInfo[] mysrcfile_and_dir, mydstfile_and_dir;
                mysrcfile_and_dir = srcDir.GetFileSystemInfos();
                // The destination is listed after it is created, so a new folder lists as empty
                // and every source file in it is copied.
                mydstfile_and_dir = dstdir.GetFileSystemInfos();
                IDictionary mydstdictionary;
                mydstdictionary = new HybridDictionary();
                FileSystemInfo oldersrcdandf;
                bool dstcontainsitem, transferitem;
                foreach (FileSystemInfo dst_file_and_dir in mydstfile_and_dir)
                {
                    mydstdictionary[dst_file_and_dir.Name] = dst_file_and_dir;
                }

                foreach (FileSystemInfo newersrcdandf in mysrcfile_and_dir)
                {
                    if (newersrcdandf is FileInfo)
                    {
                        dstcontainsitem = false; transferitem = false;
                        oldersrcdandf = null;
                        if (mydstdictionary.Contains(newersrcdandf.Name))
                        {
                            dstcontainsitem = true;
                            oldersrcdandf = (FileSystemInfo)mydstdictionary[newersrcdandf.Name];
                            //enter here time compare

                            double v = (oldersrcdandf.LastWriteTimeUtc.Subtract(newersrcdandf.LastWriteTimeUtc).TotalSeconds);

                            // Any difference outside -1 to 15 seconds copies the source over the
                            // destination, even when the destination is the newer file; v = 30,
                            // for example, still overwrites it.
                            if ((v < -1) | (v > NB_SECOND_SLACK))
                            {
                                transferitem = true;
                            }

                            mydstdictionary.Remove(newersrcdandf.Name);
                        }
                        if ((dstcontainsitem == false) | (transferitem == true))
                        {
                            try
                            {
                                if (dstcontainsitem == true && (oldersrcdandf.Attributes & FileAttributes.ReadOnly) != 0)
                                {
                                }
                                // Progress is reported just before each copy; a copy that throws
                                // is logged and reported, and the loop continues.
                                up(this, SyncStatus.TRANSFERRING, "Transferring");
                                ((FileInfo)newersrcdandf).CopyTo(dstpath + "\\" + newersrcdandf.Name, true);
                            }
                            catch (Exception e)
                            {
                                logger.ErrorException("syncOneWay", e);
                                System.Diagnostics.Debug.WriteLine(e.Message);
                                up(this, SyncStatus.ERROR, e.Message);
                            }

                        }
                        else { }
                    }
                    else if (newersrcdandf is DirectoryInfo)
                    {
                        // The recursion's own 1 or -1 is not checked, so a failing subfolder does
                        // not stop this level.
                        syncOneWay((DirectoryInfo)newersrcdandf, new DirectoryInfo(dstpath + "\\" + newersrcdandf.Name));

                        mydstdictionary.Remove(newersrcdandf.Name);
                    }
                }
                return 1;
            }
            catch (Exception e)
            {
                logger.ErrorException("syncOneWay", e);

                System.Diagnostics.Debug.WriteLine(e.Message);
                up(this, SyncStatus.ERROR, e.Message);

                return -1;
            }

        }
        #endregion

        #region file copy
        /// <summary>
        /// Copies a file in 1 MiB chunks, adding each chunk to transferedsize and reporting
        /// TRANSFERRING once per write. Any existing output file is deleted first. A 2.5 MiB file,
        /// for example, gives three writes of 1, 1 and 0.5 MiB.
        /// </summary>
        private void FileCopy(string inputPath, string outputPath)
        {
            if (File.Exists(outputPath))
                File.Delete(outputPath);

            // The using blocks close both files also when a read or a write throws.
            using (FileStream inputStream = new FileStream(inputPath, FileMode.Open, FileAccess.Read))
            using (FileStream outputStream = new FileStream(outputPath, FileMode.Create, FileAccess.Write))
            {
                int byteToRead = 1024 * 1024;
                Byte[] byteBuffer = new Byte[byteToRead];
                byteToRead = inputStream.Read(byteBuffer, 0, byteToRead);
                while (byteToRead > 0)
                {
                    transferedsize += byteToRead;
                    outputStream.Write(byteBuffer, 0, byteToRead);
                    byteToRead = inputStream.Read(byteBuffer, 0, byteToRead);
                    up(this, SyncStatus.TRANSFERRING, "Transferring");
                }
                inputStream.Close();
                outputStream.Close();
            }
        }

        #endregion
        #region Bisync
        //bi-directional
        public void Bisync(DirectoryInfo srcDir1, DirectoryInfo dstdir1)
        {


            // Two-way sync that nests each folder inside the other. The source tree is merged into
            // a subfolder of the destination named after the source, then the destination tree
            // into a subfolder of the source named after the destination. C:\A and D:\B, for
            // example, run bisyncPass(C:\A, D:\B\A, "B") and then bisyncPass(D:\B, C:\A\B, "A").
            if (!srcDir1.Exists)
            {
                up(this, SyncStatus.ERROR, "Source was not found");
            }
            else
            {
                string dstpath = dstdir1.FullName;
                string srcpath = srcDir1.FullName;
                string s1 = null; string s2 = null;
                s2 = srcpath.Substring(srcpath.LastIndexOf(@"\") + 1, srcpath.Length - srcpath.LastIndexOf(@"\") - 1);
                s1 = dstpath.Substring(dstpath.LastIndexOf(@"\") + 1, dstpath.Length - dstpath.LastIndexOf(@"\") - 1);
                DirectoryInfo mysrcdir = new DirectoryInfo(srcpath);
                DirectoryInfo mydstdir = new DirectoryInfo(dstpath + "\\" + s2);
                // Passing the destination's name makes this pass skip C:\A\B, the nest the second
                // pass keeps inside the source, so the two nests aren't copied into each other.
                bisyncPass(mysrcdir, mydstdir,s1);
                DirectoryInfo mysrcdir1 = new DirectoryInfo(dstpath);
                DirectoryInfo mydstdir1 = new DirectoryInfo(srcpath + "\\" + s1);
                // This runs after the first pass, so D:\B\A, just written, is in this listing and
                // is skipped by its name.
                bisyncPass(mysrcdir1, mydstdir1,s2);

            }
        }

        /// <summary>
        /// Same per-level merge as syncTwoWay, with two differences. A top-level source subfolder
        /// named sa is skipped and its name dropped from the destination entries. Its own errors
        /// are only logged; up hears only of a missing source and of a failed CopyDirInto.
        /// </summary>
        public void bisyncPass(DirectoryInfo srcDir, DirectoryInfo dstdir,string sa)
        {

            if (!srcDir.Exists)
            {
                up(this, SyncStatus.ERROR, "Source was not found");
            }
            else
            {
                string newdestpath = dstdir.FullName;
                string newscrpath = srcDir.FullName;
                try
                {
                    if (!dstdir.Exists)
                    {
                        dstdir.Create();
                    }
                    FileSystemInfo[] mysrcfile_and_dir, mydstfile_and_dir;
                    mysrcfile_and_dir = srcDir.GetFileSystemInfos();
                    mydstfile_and_dir = dstdir.GetFileSystemInfos();
                    IDictionary mydstdictionary, mysrcdictionary;
                    mydstdictionary = new HybridDictionary();
                    mysrcdictionary = new HybridDictionary();
                    FileSystemInfo oldersrcdandf;
                    Boolean dstcontainsitem, transferitem;
                    foreach (FileSystemInfo dst_file_and_dir in mydstfile_and_dir)
                    {
                        mydstdictionary[dst_file_and_dir.Name] = dst_file_and_dir;
                    }
                    foreach (FileSystemInfo src_file_and_dir in mysrcfile_and_dir)
                    {
                        mysrcdictionary[src_file_and_dir.Name] = src_file_and_dir;
                    }
                    foreach (FileSystemInfo newersrcdandf in mysrcfile_and_dir)
                    {
                        up(this, SyncStatus.TRANSFERRING, "Transferring");
                        if (newersrcdandf is FileInfo)
                        {
                            dstcontainsitem = false; transferitem = false;
                            oldersrcdandf = null;
                            double srcDSTSeconddifferent = 0;
                            if (mydstdictionary.Contains(newersrcdandf.Name))
                            {
                                dstcontainsitem = true;
                                oldersrcdandf = (FileSystemInfo)mydstdictionary[newersrcdandf.Name];
                                //enter here time compare

                                double v = (oldersrcdandf.LastWriteTimeUtc.Subtract(newersrcdandf.LastWriteTimeUtc).TotalSeconds);

                                // Same test as syncTwoWay: a destination older by more than 1
                                // second receives the source file, one newer by more than 15
                                // seconds is sent back, and anything between is left alone.
                                if ((v < -1) | (v > NB_SECOND_SLACK))
                                {
                                    srcDSTSeconddifferent = v;
                                    transferitem = true;

                                }
                                else
                                {
                                    srcDSTSeconddifferent = 0;
                                }

                                // Removing the matched name keeps this file out of the leftover
                                // pass, which copies destination-only entries back.
                                mydstdictionary.Remove(newersrcdandf.Name);
                            }
                            if ((dstcontainsitem == false) | (transferitem == true))
                            {
                                try
                                {
                                    if (dstcontainsitem == true && (oldersrcdandf.Attributes & FileAttributes.ReadOnly) != 0)
                                    {
                                    }

                                    if ((dstcontainsitem == true) && (transferitem == true))
                                    {
                                        if (srcDSTSeconddifferent < 0)
                                        {
                                            ((FileInfo)newersrcdandf).CopyTo(newdestpath + "\\" + newersrcdandf.Name, true);
                                        }
                                        else if (srcDSTSeconddifferent > 0)
                                        {
                                            ((FileInfo)oldersrcdandf).CopyTo(newscrpath + "\\" + oldersrcdandf.Name, true);

                                        }
                                        else
                                        {
                                            //leave it be 
                                        }

                                    }
                                    //if originally is not on destinaiton, just copy. 
                                    if (dstcontainsitem == false)
                                    {
                                        ((FileInfo)newersrcdandf).CopyTo(newdestpath + "\\" + newersrcdandf.Name, true);
                                        up(this, SyncStatus.TRANSFERRING, "Transferring");
                                    }
                                }
                                catch (Exception e)
                                {
                                    // Copy failures here are logged only; up is not told.
                                    logger.ErrorException("bisyncPass", e);

                                    System.Diagnostics.Debug.WriteLine(e.Message);
                                }

                            }
                            else { }
                        }
                        else if (newersrcdandf is DirectoryInfo)
                        {
                            // The skipped folder's name is also dropped from the destination
                            // entries, so the leftover pass leaves a destination folder of the
                            // same name alone.
                            if (newersrcdandf.Name == sa)
                            {
                                mydstdictionary.Remove(newersrcdandf.Name);
                            }
                            else
                            {
                                // Nested levels pass an empty string for sa, so the skip applies
                                // only at the top level.
                                bisyncPass((DirectoryInfo)newersrcdandf, new DirectoryInfo(newdestpath + "\\" + newersrcdandf.Name),"");
                                mydstdictionary.Remove(newersrcdandf.Name);
                            }


                        }
                    }

                    // Everything still here exists only in the destination and is copied into the
                    // source.
                    IDictionaryEnumerator dstdictionaryremaining_file_and_dir = mydstdictionary.GetEnumerator();
                    while (dstdictionaryremaining_file_and_dir.MoveNext())
                    {
                        DictionaryEntry de = (DictionaryEntry)dstdictionaryremaining_file_and_dir.Current;
                        if (de.Value is FileInfo)
                        {
                            FileInfo src_file_info = ((FileInfo)de.Value);
                            try
                            {
                                if ((src_file_info.Attributes & FileAttributes.ReadOnly) == 0)
                                {

                                }
                                src_file_info.CopyTo(newscrpath + "\\" + src_file_info.Name, true);


                            }
                            catch (Exception e)
                            {
                                logger.ErrorException("bisyncPass", e);

                                System.Diagnostics.Debug.WriteLine(e.Message);
                            }

                        }
                        else if (de.Value is DirectoryInfo)
                        {
                            DirectoryInfo dst_dir_info = (DirectoryInfo)de.Value;
                            if (dst_dir_info.Exists)
                            {
                                // As in syncTwoWay, CopyDirInto appends the folder's own name to
                                // newscrpath, so the folder comes back as a folder.
                                this.CopyDirInto(dst_dir_info.FullName, newscrpath);

                            }
                        }

                    }
                }
                catch (Exception e)
                {
                    // A failure while listing or creating folders ends this level and is only
                    // logged.
                    logger.ErrorException("bisyncPass", e);

                    System.Diagnostics.Debug.WriteLine(e.Message);
                }
            }
        }
        #endregion
       
        #endregion

       
    }
}
