/*
 * Holds one backup job and runs it on a background thread. The job copies a folder tree or a
 * single file, and reports through delegateUpdateStatus. Startbackup and
 * StartManualbackup record the start time and launch Backup or manualBackup on a thread named "tr"
 * plus the id. StopBackup aborts that thread, so a start call must come first. Each run first
 * totals the source into size, then copies through CopyDirectory and FileCopy, which add to
 * transferedsize as chunks are written. Status goes out as TRANSFERRING, then COMPLETE, or
 * BakupERROR with a message.
 */
using System;
using System.Threading;
using System.IO;
using System.Data.SQLite;
using NLog;

namespace MeldaVex._0
{
    /// <summary>
    /// Setters store values as given. Of these fields the code here reads only id, SourcePath,
    /// DestinationPath and the delegate.
    /// </summary>
    public class backupitem
    {
        int _id;
        string _source;
        string _destination;
        string _dayofmonth;
        string _dateofbackup;
        string _timeofbackup;
        string _status;
        string _type;

        DateTime _startDateTime;
        DateTime _EndDateTime;

        string _ErrorStatus;
        string _RunStatus;  

        /// <summary>
        /// The source's total byte count, set before copying starts. transferedsize grows by each
        /// chunk FileCopy writes, so the two can be compared to measure progress.
        /// </summary>
        public long size;
        public long transferedsize;

        /// <summary>
        /// Must be set before a run starts, because every path calls it without a null check. It
        /// runs on the worker thread, not the caller's.
        /// </summary>
        public updateStatusAdvance delegateUpdateStatus;

        public int id
        {
            set { _id = value; }
            get { return _id; }
        }

        public string SourcePath
        {
            set { _source = value; }
            get { return _source; }
        }

        public string DestinationPath
        {
            set { _destination = value; }
            get { return _destination; }
        }

        public string dayofmonth
        {
            set { _dayofmonth = value; }
            get { return _dayofmonth; }
        }

        public string dateofbackup
        {
            set { _dateofbackup = value; }
            get { return _dateofbackup; }
        }

        public string timeofbackup
        {
            set { _timeofbackup = value; }
            get { return _timeofbackup; }
        }

        public string status
        {
            set { _status = value; }
            get { return _status; }
        }

        public string type
        {
            set { _type = value; }
            get { return _type; }
        }

        public DateTime startDateTime
        {
            set { _startDateTime = value; }
            get { return _startDateTime; }
        }

        public DateTime EndDateTime
        {
            set { _EndDateTime = value; }
            get { return _EndDateTime; }
        }

       
        public string RunStatus
        {
            set { _RunStatus = value; }
            get { return _RunStatus; }
        }


        /// <summary>
        /// The worker created by the most recent start call. StopBackup acts on this one.
        /// </summary>
        private Thread thread;

        public void StopBackup()
        {
            thread.Abort();
        }

        
        /// <summary>
        /// startDateTime is stamped before the thread starts. As a background thread it does not
        /// keep the process alive.
        /// </summary>
        public void Startbackup()
        {
            startDateTime = DateTime.Now;
            ThreadStart threadstart = new ThreadStart(Backup);
            thread = new Thread(threadstart);
            thread.IsBackground = true;
            thread.Name = "tr" + id.ToString();
            thread.Start();
        }

        /// <summary>
        /// Same as Startbackup but runs manualBackup, which also accepts a single-file source.
        /// </summary>
        public void StartManualbackup()
        {
            startDateTime = DateTime.Now;           

            ThreadStart threadstart = new ThreadStart(manualBackup);
            thread = new Thread(threadstart);
            thread.IsBackground = true;
            thread.Name = "tr" + id.ToString();
            thread.Start();
        }             


        /// <summary>
        /// Recursively mirrors DirectoryToCopy into the given folder. It creates the folder, copies
        /// its files over any existing ones, then recurses into each subfolder, so
        /// C:\Data\Sub\a.txt lands in X:\Data\Sub\a.txt.
        /// </summary>
        public void CopyDirectory(DirectoryInfo DirectoryToCopy, string DestinationPath)
        {
            FileInfo files;
            DirectoryInfo directory;

            if (!Directory.Exists(DestinationPath))
            {
                Directory.CreateDirectory(DestinationPath);
            }

            FileInfo[] FileToCopy = DirectoryToCopy.GetFiles();
            for (int ii = 0; ii < FileToCopy.Length; ii++)
            {
                files = FileToCopy[ii];
                // A TRANSFERRING update is sent before and after each file, on top of the
                // per-chunk updates in FileCopy.
                delegateUpdateStatus(this, BackupStatus.TRANSFERRING, "");
                FileCopy(files.FullName, DestinationPath + Path.DirectorySeparatorChar + files.Name);
                delegateUpdateStatus(this, BackupStatus.TRANSFERRING, "");
            }

            DirectoryInfo[] DirectoryToCopies = DirectoryToCopy.GetDirectories();
            for (int ii = 0; ii < DirectoryToCopies.Length; ii++)
            {
                directory = DirectoryToCopies[ii];
                CopyDirectory(directory, DestinationPath + Path.DirectorySeparatorChar + directory.Name);
            }
        }

        /// <summary>
        /// Sums the file lengths in sPath and, when bRecursive is true, in every subfolder. If any
        /// exception occurs, that call returns 0 and drops what it had summed, so unreadable
        /// folders count as empty and the method never throws.
        /// </summary>
        private long DirectorySize(string sPath, bool bRecursive)
        {
            long nLength = 0;
            DirectoryInfo di = new DirectoryInfo(sPath);
            try
            {
                FileInfo fi;
                FileInfo[] rgFiles = di.GetFiles();
                for (int i = 0; i < rgFiles.Length; i++)
                {
                    fi = rgFiles[i];
                    nLength += fi.Length;
                }

                if (bRecursive)
                {
                    DirectoryInfo driFiles;
                    DirectoryInfo[] driList = di.GetDirectories();
                    for (int i = 0; i < driList.Length; i++)
                    {
                        driFiles = driList[i];
                        nLength += DirectorySize(driFiles.FullName, bRecursive);
                    }
                }

                return nLength;
            }
            catch (FileNotFoundException)
            {
                return 0;
            }
            catch (Exception ee)
            {
                logger.ErrorException("DirectorySize", ee);
                return 0;
            }
        }



        /// <summary>
        /// Copies in 1048576-byte chunks and adds each chunk to transferedsize. A file of 2.5 times
        /// that size adds 1048576, 1048576 and 524288. Afterwards the source's last-write time is
        /// copied onto the target.
        /// </summary>
        private void FileCopy(string inputPath, string outputPath)
        {
            if (File.Exists(outputPath))
            {
                File.Delete(outputPath);
            }

            // The using blocks close both files also when a read, a write or an abort stops the copy.
            using (Stream inputStream = new FileStream(inputPath, FileMode.Open, FileAccess.Read))
            using (Stream outputStream = new FileStream(outputPath, FileMode.Create, FileAccess.Write))
            {
                int count = 1048576;

                byte[] buffer = new byte[count];

                count = inputStream.Read(buffer, 0, count);
                while (count != 0)
                {
                    transferedsize += count;
                    outputStream.Write(buffer, 0, count);

                    count = inputStream.Read(buffer, 0, count);
                    delegateUpdateStatus(this, BackupStatus.TRANSFERRING, "");
                }
                inputStream.Close();
                outputStream.Close();
            }

            FileInfo source = new FileInfo(inputPath);
            FileInfo destination = new FileInfo(outputPath);
            // Set only after both streams are closed, so no later write changes the timestamp.
            destination.LastWriteTimeUtc = source.LastWriteTimeUtc;
        }

       

        /// <summary>
        /// For a folder source it sizes the tree, makes sure DestinationPath exists, creates a
        /// subfolder named after the source's last segment and copies into it. For a file source,
        /// DestinationPath is the full target file path. A missing source, or a destination that
        /// can't be created, ends in BakupERROR.
        /// </summary>
        public void manualBackup()
        {
            try
            {
                if (Directory.Exists(SourcePath))
                {
                    size = DirectorySize(SourcePath, true);

                    if (!Directory.Exists(DestinationPath))
                    {
                        try
                        {
                            Directory.CreateDirectory(DestinationPath);

                            if (!Directory.Exists(DestinationPath))
                            {
                                delegateUpdateStatus(this, BackupStatus.BakupERROR, "Destination Not Found");
                                return;
                            }
                        }
                        catch (Exception ex)
                        {
                            delegateUpdateStatus(this, BackupStatus.BakupERROR, "Destination Not Found");
                            return;
                        }
                    }

                    string destinationPath = null;

                    // Substring starts at the last separator, backslash or slash, and keeps it. For
                    // example, C:\Data\Photos with E:\Backup gives "E:\Backup" + "\" + "\Photos". A
                    // source with no separator makes LastIndexOfAny return -1, Substring throws, and
                    // the catch reports BakupERROR.
                    destinationPath = DestinationPath + "\\" + SourcePath.Substring(SourcePath.LastIndexOfAny(new char[] { '\\', '/' }), SourcePath.Length - SourcePath.LastIndexOfAny(new char[] { '\\', '/' }));
                   
                    if (!Directory.Exists(destinationPath))
                    {
                        Directory.CreateDirectory(destinationPath);
                    }

                    delegateUpdateStatus(this, BackupStatus.TRANSFERRING, "");

                    DirectoryInfo directoryToCopy = new DirectoryInfo(SourcePath);
                    CopyDirectory(directoryToCopy, destinationPath);

                    delegateUpdateStatus(this, BackupStatus.COMPLETE, "");
                }
                else if (File.Exists(SourcePath))
                {
                    FileInfo files = new FileInfo(SourcePath);
                    size = files.Length;
                    delegateUpdateStatus(this, BackupStatus.TRANSFERRING, "");

                    // The file is written directly at DestinationPath, not inside it as a folder.
                    FileCopy(SourcePath, DestinationPath);

                    delegateUpdateStatus(this, BackupStatus.COMPLETE, "");

                }
                else
                {
                    delegateUpdateStatus(this, BackupStatus.BakupERROR, "Source Not Found");
                    return;
                }

            }
            catch (ThreadAbortException threadabortex)
            {
                logger.ErrorException("manualBackup", threadabortex);
            }
            catch (Exception ee)
            {
                delegateUpdateStatus(this, BackupStatus.BakupERROR, ee.Message);
                logger.ErrorException("manualBackup", ee); 
            }
        }

        /// <summary>
        /// Scheduled run. It checks and sizes the source, makes sure DestinationPath exists, then
        /// copies the tree, or the single file, into DestinationPath plus the source's last path
        /// segment. The folder's path is built the same way as in manualBackup.
        /// </summary>
        public void Backup()
        {
            string sourceName = null;

            if (Directory.Exists(SourcePath))
            {
                DirectoryInfo sourceDirName = new DirectoryInfo(SourcePath);
                sourceName = sourceDirName.Name;
                size = DirectorySize(SourcePath, true);
            }
            else if (File.Exists(SourcePath))
            {
                FileInfo files = new FileInfo(SourcePath);
                sourceName = files.Name;
                size = files.Length;
            }
            else
            {
                // Ends before any copying, so size keeps its earlier value.
                delegateUpdateStatus(this, BackupStatus.BakupERROR, "Source Not Found");
                return;
            }

            if (!Directory.Exists(DestinationPath))
            {
                try
                {
                    Directory.CreateDirectory(DestinationPath);
                    if (!Directory.Exists(DestinationPath))
                    {
                        delegateUpdateStatus(this, BackupStatus.BakupERROR, "Destination Not Found");
                        return;
                    }

                }
                catch (Exception ex)
                {
                    delegateUpdateStatus(this, BackupStatus.BakupERROR, "Destination Not Found");
                    return;
                }
            }

            try
            {
                if (!Directory.Exists(DestinationPath))
                {
                    Directory.CreateDirectory(DestinationPath);
                }

                // A file source is copied under its own name into DestinationPath.
                if (File.Exists(SourcePath))
                {
                    delegateUpdateStatus(this, BackupStatus.TRANSFERRING, "");
                    FileCopy(SourcePath, DestinationPath + "\\" + sourceName);
                    delegateUpdateStatus(this, BackupStatus.COMPLETE, "");
                    return;
                }

                    string destinationPath = null;

                    destinationPath = DestinationPath + "\\" + SourcePath.Substring(SourcePath.LastIndexOfAny(new char[] { '\\', '/' }), SourcePath.Length - SourcePath.LastIndexOfAny(new char[] { '\\', '/' }));

                    if (!Directory.Exists(destinationPath))
                    {
                        Directory.CreateDirectory(destinationPath);
                    }

                    delegateUpdateStatus(this, BackupStatus.TRANSFERRING, "");

                    DirectoryInfo directoryToCopy = new DirectoryInfo(SourcePath);
                    CopyDirectory(directoryToCopy, destinationPath);

                    delegateUpdateStatus(this, BackupStatus.COMPLETE, "");              
            }
            catch (ThreadAbortException threadabortex)
            {
                logger.ErrorException("Backup", threadabortex);
            }
            catch (Exception ee)
            {
                delegateUpdateStatus(this, BackupStatus.BakupERROR, ee.Message);
                logger.ErrorException("Backup", ee); 
            }
        }

        /// <summary>
        /// NLog logger named after this class. It records errors from sizing and from both kinds of
        /// run.
        /// </summary>
        private Logger logger = LogManager.GetCurrentClassLogger();
    }
}
