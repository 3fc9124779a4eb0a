/*
 * Wraps one SQLite connection and gives one method per read or write on the local tables: backup
 * and hotsync job rows, the auto-shutdown setting, the language, the install record and two
 * one-shot flags. Every method builds its own command on the shared connection, opens the
 * connection only if it is closed, and closes it in finally, so it is never left open between
 * calls. Reads return a filled DataSet. Writes return whether any row changed, and most failures
 * are logged and turned into false, an empty string or zero. Single-row settings are replaced by a
 * delete followed by an insert, and each new job id is the table's current maximum plus one.
 */
using System;
using System.Text;
using System.Data;
using System.Data.SQLite;
using System.Windows.Forms;
using NLog;

namespace MeldaVex._0
{
    /// <summary>
    /// Calls on one instance are expected to run one at a time, because each method ends by closing
    /// the connection that all of them share.
    /// </summary>
    public class DBHelper
    {
        /// <summary>
        /// Used only to build the connection in the second constructor; nothing else reads it.
        /// </summary>
        private string ConnectionString;
        /// <summary>
        /// The single connection every method uses; it stays closed between calls.
        /// </summary>
        private SQLiteConnection cn;
        /// <summary>
        /// Receives the exception of each failing method, tagged with a method name, before that
        /// method returns its fallback value or rethrows.
        /// </summary>
        Logger logger = LogManager.GetCurrentClassLogger();


        /// <summary>
        /// Creates the connection without a connection string.
        /// </summary>
        public DBHelper()
        {
            cn = new SQLiteConnection();
        }
        /// <summary>
        /// The connection is created here but not opened; each method opens it when needed.
        /// </summary>
        public DBHelper(string _ConnectionString)
        {
            this.ConnectionString = _ConnectionString;
            cn = new SQLiteConnection(this.ConnectionString);
        }

        /// <summary>
        /// Returns every backup row in the DataSet's first table. The connection is not opened here
        /// because the data adapter's Fill opens a closed connection and closes it again. Unlike
        /// the write methods, failures are logged and then rethrown.
        /// </summary>
        public DataSet SelectfromBackuptable()
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "Select * from backup";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                SQLiteDataAdapter sda = new SQLiteDataAdapter(cmd);
                DataSet ds = new DataSet();
                sda.Fill(ds);
                return ds;

            }
            catch (Exception es)
            {
                logger.ErrorException("SelectfromBackuptable", es);
                throw;
            }


        }
        /// <summary>
        /// Inserts a backup job with status Pending and returns true when the row was written. One
        /// command does both steps on a single opening of the connection: the max-id query runs
        /// first, and then its text and parameters are replaced for the insert.
        /// </summary>
        public bool AddIntoBackuptable(

           string Source,
           string Destination,
           string dayofMonth,
           string Dateofbackup,
           string timeTobackup,
           string type)
        {
            // Every new job starts as Pending; later changes go through
            // UpdateStatusFrombackuptable.
            string status = "Pending";
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                // The database does not assign the id; the next id is one above the current
                // largest.
                cmd.CommandText = "Select max(id) from backup";

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
              
                // Opened here and closed in finally, so the connection is not left open after the
                // call.
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                object res = cmd.ExecuteScalar();
                int id;
                // MAX over an empty table yields NULL, which arrives as DBNull, so the first job
                // gets id 1. Example: with existing ids 2 and 7, the maximum is 7 and the new row
                // gets id 8.
                if (res is DBNull)
                {
                    id = 0;


                }
                else
                {

                    id = Convert.ToInt32(res);
                }


                StringBuilder com = new StringBuilder();
                // With no column list, values bind by position, so the backup table must have
                // eight columns in this order: id, source, destination, day of month, backup date,
                // time, status, type.
                com.Append("Insert into backup values(");
                // The id is written into the SQL text as a number because it is computed from the
                // database, not taken from the caller.
                com.Append(id + 1);

                com.Append(",");
                com.Append("@Source");

                com.Append(",");

                com.Append("@Destination");
                com.Append(",");
                com.Append("@dayofMonth");
                com.Append(",");
                com.Append("@Dateofbackup");
                com.Append(",");
                com.Append("@timeTobackup");
                com.Append(",");
                // Pending is a constant, so it goes into the text as a quoted literal instead of
                // as a parameter.
                com.Append("'");
                com.Append(status);
                com.Append("'");
                com.Append(",");
                com.Append("@type");

                com.Append(")");
                cmd.CommandText = com.ToString();
                // A null argument is stored as an empty string, so these columns never receive
                // NULL from this method.
                cmd.Parameters.AddWithValue("@Source", Source ?? "");
                cmd.Parameters.AddWithValue("@Destination", Destination ?? "");
                cmd.Parameters.AddWithValue("@dayofMonth", dayofMonth ?? "");
                cmd.Parameters.AddWithValue("@Dateofbackup", Dateofbackup ?? "");
                cmd.Parameters.AddWithValue("@timeTobackup", timeTobackup ?? "");
                cmd.Parameters.AddWithValue("@type", type ?? "");

                int i;
                i = cmd.ExecuteNonQuery();
                // ExecuteNonQuery returns the number of rows written. A successful insert writes
                // one row, so false here means nothing was added.
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                // Any database failure is logged and reported as false instead of being thrown, so
                // the caller sees the same result as an insert that wrote nothing.
                logger.ErrorException("AddIntoBackuptable", e);
                return false;
            }
            finally
            {
                // Runs after every return and after the catch, so the connection is closed whether
                // or not the insert worked.
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }


        /// <summary>
        /// Sets the stored backup date of one job. The date is passed as a parameter. The call
        /// returns false when no row has that id, for example id 99 in a table holding ids 1 to 5.
        /// </summary>
        public bool UpdateFrombackuptable(int id, string dateofbackup)
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "update  backup set DateOfBackup=@DateOfBackup where id=" + id + "";
                cmd.Parameters.AddWithValue("@DateOfBackup", dateofbackup ?? "");

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("UpdateFrombackuptable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }

        /// <summary>
        /// Works like the backup status update but on the hotsync table. False means the id matched
        /// no row or the update failed.
        /// </summary>
        public bool UpdateStatusFromHotSynctable(int id, string status)
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "update hotsync set status=@status where id=" + id + "";
                cmd.Parameters.AddWithValue("@status", status ?? "");

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("UpdateFrombackuptable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }

        /// <summary>
        /// Stores a new status text for one backup job, replacing Pending or any earlier value; a
        /// null status becomes an empty string.
        /// </summary>
        public bool UpdateStatusFrombackuptable(int id, string status)
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "update  backup set status=@status where id=" + id + "";
                cmd.Parameters.AddWithValue("@status", status ?? "");

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("UpdateFrombackuptable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }



        /// <summary>
        /// Removes one backup job by id. Returns true only when a row was deleted, so deleting an
        /// id that is already gone gives false without an error.
        /// </summary>
        public bool DeleteFrombackuptable(int id)
        {

            try
            {
                SQLiteCommand cmd = new SQLiteCommand();
                cmd.CommandText = "delete from backup where id=" + id + "";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("DeleteFrombackuptable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }


        }




        /// <summary>
        /// Returns every hotsync row. Like the backup select, it relies on Fill to open and close
        /// the connection, and it rethrows after logging.
        /// </summary>
        public DataSet SelectfromHotSynctable()
        {
              try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "Select * from hotsync";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                SQLiteDataAdapter sda = new SQLiteDataAdapter(cmd);
                DataSet ds = new DataSet();
                sda.Fill(ds);
                return ds;

            }
            catch (Exception es)
            {
                logger.ErrorException("SelectfromHotSynctable", es);
                throw;
            }


        }

        /// <summary>
        /// Inserts a sync job the same way AddIntoBackuptable does, with Direction as an extra last
        /// value, so the hotsync table needs nine columns in that order.
        /// </summary>
        public bool AddIntohottable(

            string Source,
            string Destination,
            string dayofMonth,
            string Dateofbackup,
            string timeTobackup,
            string type,
            string Direction)
        {
            string status = "Pending";
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                // Ids are taken per table, so a backup row and a hotsync row can have the same id
                // number.
                cmd.CommandText = "Select max(id) from hotsync";

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;

                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                object res = cmd.ExecuteScalar();
                int id;
                // An empty hotsync table gives DBNull, so its first job gets id 1.
                if (res is DBNull)
                {
                    id = 0;


                }
                else
                {

                    id = Convert.ToInt32(res);
                }


                StringBuilder com = new StringBuilder();
                com.Append("Insert into hotsync values(");
                com.Append(id + 1);

                com.Append(",");
                com.Append("@Source");
                com.Append(",");
                com.Append("@Destination");
                com.Append(",");
                com.Append("@dayofMonth");
                com.Append(",");
                com.Append("@Dateofbackup");
                com.Append(",");
                com.Append("@timeTobackup");
                com.Append(",");
                com.Append("'");
                com.Append(status);
                com.Append("'"); com.Append(",");
                com.Append("@type");
                com.Append(",");
                com.Append("@Direction");
                com.Append(")");



                cmd.CommandText = com.ToString();
                cmd.Parameters.AddWithValue("@Source", Source ?? "");
                cmd.Parameters.AddWithValue("@Destination", Destination ?? "");
                cmd.Parameters.AddWithValue("@dayofMonth", dayofMonth ?? "");
                cmd.Parameters.AddWithValue("@Dateofbackup", Dateofbackup ?? "");
                cmd.Parameters.AddWithValue("@timeTobackup", timeTobackup ?? "");
                cmd.Parameters.AddWithValue("@type", type ?? "");
                cmd.Parameters.AddWithValue("@Direction", Direction ?? "");

                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("AddIntohottable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }

        /// <summary>
        /// Removes one sync job by id; returns false when no row matched or the delete failed.
        /// </summary>
        public bool DeleteFromHotSynctable(int id)
        {

            try
            {
                SQLiteCommand cmd = new SQLiteCommand();
                cmd.CommandText = "delete from hotsync where id=" + id + "";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("DeleteFromHotSynctable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }


        /// <summary>
        /// Consumes a one-shot startup flag. When the stored value is the text 1, it writes 0 back
        /// and returns true, so only the first check after the flag was set sees true. Any failure
        /// is swallowed and also ends in false.
        /// </summary>
        public bool CheckStartup()
        {
            try
            {
                SQLiteCommand cmd = new SQLiteCommand();
                cmd.CommandText = "select sys_startup from tbl_sys_startup";
                cmd.Connection = cn;
                cmd.CommandType = CommandType.Text;

                if (cn.State == ConnectionState.Closed)
                {
                    cn.Open();
                }
                // ExecuteScalar returns the first column of the first row. An empty table gives
                // null, which does not equal 1 and so leads to false.
                string i = (string)cmd.ExecuteScalar();
                if (i == "1")
                {
                    // The reset runs on the same open connection before the method returns, and
                    // the finally block still closes the connection afterwards.
                    cmd.CommandText = "update tbl_sys_startup set sys_startup=0";
                    cmd.ExecuteNonQuery();
                    return true;

                }
                else
                {
                  
                    return false;
                }

            }
            catch (Exception)
            {


            }
            finally
            {
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();

                }
            }
            // Reached only when the try block threw, since both of its branches return; the error
            // is not logged.
            return false;

        }
        

        /// <summary>
        /// Consumes the flag that DuplicateApp sets. If the first column of tbl_DuplicateApp reads
        /// 1, it is reset to 0 and true is returned, so each request is answered once. Any other
        /// value, an empty table or a failure gives false.
        /// </summary>
        public bool MaximizeWindow()
        {
            try
            {
                SQLiteCommand cmd = new SQLiteCommand();
                cmd.CommandText = "select * from tbl_DuplicateApp";

                cmd.CommandType = CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == ConnectionState.Closed)
                {
                    cn.Open();
                }
                // ToString is called on the scalar directly. With no row the scalar is null, the
                // call throws, and the catch logs the error, so the method returns false.
                string i = cmd.ExecuteScalar().ToString();
                if (i != "")
                {

                    if (i == "1")
                    {
                        // The reset happens before true is returned; without it, every later check
                        // would report the same request again.
                        cmd.CommandText = "update tbl_DuplicateApp set mode='0'";

                        cmd.ExecuteNonQuery();
                        return true;
                    }
                }

            }
            catch (Exception e)
            {
                logger.ErrorException("MaximizeWindow", e);
            }
            finally
            {
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
            }
            return false;

        }


        /// <summary>
        /// Sets mode to 1 in tbl_DuplicateApp, the flag that MaximizeWindow later reads and clears.
        /// Errors are only logged, and the caller gets no result.
        /// </summary>
        public void DuplicateApp()
        {
            try
            {
                SQLiteCommand cmd = new SQLiteCommand();
                // With no WHERE clause the update touches every row. With no rows it changes
                // nothing, so the flag is raised only when a row already exists.
                cmd.CommandText = "update tbl_DuplicateApp set mode='1'";

                cmd.CommandType =CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == ConnectionState.Closed)
                {
                    cn.Open();
                }
                cmd.ExecuteNonQuery();

                
            }
            catch (Exception e)
            {
                logger.ErrorException("DuplicateApp", e);
            }
            finally
            {
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
            }

        }


        /// <summary>
        /// Sets the stored backup date of one sync job; returns false when no row has that id.
        /// </summary>
        public bool UpdateFromHotSynctable(int id, string dateofbackup)
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "update  hotsync set DateOfBackup=@DateOfBackup where id=" + id + "";
                cmd.Parameters.AddWithValue("@DateOfBackup", dateofbackup ?? "");

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("UpdateFromHotSynctable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }


        /// <summary>
        /// Empties tbl_AutoShut. Returns true only if at least one row was removed, so on an
        /// already empty table it reports false even though the end state is the same.
        /// </summary>
        public bool DeleteFromAutoShuttable()
        {

            try
            {
                SQLiteCommand cmd = new SQLiteCommand();
                cmd.CommandText = "Delete from tbl_AutoShut";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;


            }
            catch (Exception e)
            {
                logger.ErrorException("DeleteFromAutoShuttable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }

        /// <summary>
        /// Replaces the auto-shutdown setting: the table is emptied first, and then one row with
        /// the shut type, hour and minute is inserted. This way at most one setting is kept.
        /// </summary>
        public bool AddIntoAutoShuttable(string ShutType,string Hour,string min)
        {
            try
            {
                // Its result is ignored because an empty table makes it return false on the first
                // save. It also closes the shared connection in its own finally, which is why the
                // connection is reopened below.
                this.DeleteFromAutoShuttable(); 
                
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
               
              

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;

                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
         

                StringBuilder com = new StringBuilder();
                // There is no column list, so tbl_AutoShut must have exactly these three columns
                // in this order.
                com.Append("Insert into tbl_AutoShut values(");
                
                com.Append("@ShutType");
                com.Append(",");
                com.Append("@Hour");
                com.Append(",");
                com.Append("@min");
                com.Append(")");



                cmd.CommandText = com.ToString();
                // Hour and minute arrive as text and are stored unchanged, with null turned into
                // an empty string.
                cmd.Parameters.AddWithValue("@ShutType", ShutType ?? "");
                cmd.Parameters.AddWithValue("@Hour", Hour ?? "");
                cmd.Parameters.AddWithValue("@min", min ?? "");

                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("AddIntoAutoShuttable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }

        /// <summary>
        /// Returns the stored auto-shutdown row, if any, in the DataSet's first table; an empty
        /// table gives a DataTable with no rows. Errors are logged and rethrown.
        /// </summary>
        public DataSet SelectfromAutoShuttable()
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "Select * from tbl_AutoShut";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                SQLiteDataAdapter sda = new SQLiteDataAdapter(cmd);
                DataSet ds = new DataSet();
                sda.Fill(ds);
                return ds;

            }
            catch (Exception es)
            {
                logger.ErrorException("SelectfromAutoShuttable", es);
                throw;
            }


        }




        /// <summary>
        /// Returns the saved language name. It returns an empty string when there is no row, when
        /// the value is NULL, or when the read fails, so an empty result means no usable choice.
        /// </summary>
        public string Getlanguage()
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "select languageName from  tbl_lang";

                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;

                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                object res = cmd.ExecuteScalar();
                string lang;
                // DBNull covers a NULL value. With no row at all, ExecuteScalar returns null, and
                // Convert.ToString turns that into an empty string too.
                if (res is DBNull)
                {
                    lang = "";


                }
                else
                {
                    lang = Convert.ToString(res);
                }
                return lang;

            }
            catch (Exception e)
            {
                logger.ErrorException("Getlanguage", e);
                return "";
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }

        }


        /// <summary>
        /// Empties tbl_lang; returns false when the table was already empty or the delete failed.
        /// </summary>
        public bool DeleteFromlangtable()
        {

            try
            {
                SQLiteCommand cmd = new SQLiteCommand();
                cmd.CommandText = "Delete from tbl_lang";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;


            }
            catch (Exception e)
            {
                logger.ErrorException("DeleteFromlangtable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }

        /// <summary>
        /// Replaces the saved language by emptying tbl_lang and then inserting one row, which keeps
        /// a single value for Getlanguage to read.
        /// </summary>
        public bool AddIntolangtable(string lang)
        {
            try
            {
                // Its result is ignored for the same reason as in AddIntoAutoShuttable. It also
                // closes the connection, so the connection is reopened below.
                this.DeleteFromlangtable();

                SQLiteCommand cmd;
                cmd = new SQLiteCommand();



                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;

                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }


                StringBuilder com = new StringBuilder();
                com.Append("Insert into tbl_lang values(");

                com.Append("@lang");
                com.Append(")");

                cmd.CommandText = com.ToString();
                cmd.Parameters.AddWithValue("@lang", lang ?? "");

                int i;
                i = cmd.ExecuteNonQuery();
                if (i == 0)
                {
                    return false;
                }
                return true;

            }
            catch (Exception e)
            {
                logger.ErrorException("AddIntolangtable", e);
                return false;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }
        }



        /// <summary>
        /// Records the install date on first use. It counts the rows, inserts InstallId 1 with
        /// today's date only when the count is 0, and returns the count read before that insert.
        /// Example: the first call sees 0, inserts, and returns 0; the next call sees 1 and returns
        /// 1. A failure also returns 0.
        /// </summary>
        public int SelectAndInsertfromInstalltable()
        {
            try
            {
                SQLiteCommand cmd;
                cmd = new SQLiteCommand();
                cmd.CommandText = "select count(*) from InstallInformation";
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.Connection = cn;
                if (cn.State == System.Data.ConnectionState.Closed)
                {
                    cn.Open();
                }
                object res = cmd.ExecuteScalar();
                int i = Convert.ToInt32(res);

                if (i == 0)
                {
                    cmd.CommandText = "Insert into InstallInformation(InstallId,Installdate)values('1',@Installdate) ";
                    // The date is stored as text through ToShortDateString, so it has no time of
                    // day and its format follows the current culture.
                    cmd.Parameters.AddWithValue("@Installdate", DateTime.Now.Date.ToShortDateString());


                    // The insert's row count is not checked; the method returns the count read
                    // earlier.
                    cmd.ExecuteNonQuery();

                }
                return i;


            }
            catch (Exception e)
            {
                logger.ErrorException("SelectAndInsertfromInstalltable", e);
                return 0;
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }


            }

        }

    }
}
