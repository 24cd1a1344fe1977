/*
 * Synchronizes locally stored language messages with a web service on a background thread that the
 * constructor starts. It asks the service for the application version in the current language and
 * compares it with the App_Version row in the local PTCalc.mdb database. If the version is newer,
 * or a correction was requested, it compares local record ids with the service's list. It then
 * fetches the new records by form POST and downloads and extracts each record's zip under
 * Content\Messages. One transaction saves versions, inserts and deletions, and after it commits
 * the other language folders are removed. A reported version of 0 or an empty id list clears the
 * message table and then the Content folder.
 */
using System;
using System.IO;
using System.Data;
using System.Data.OleDb;
using System.Collections;
using System.Text;
using System.Runtime.CompilerServices;
using ICSharpCode.SharpZipLib.Zip;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PTCalc.My;
using Newtonsoft.Json.Linq;

namespace PTCalc
{
    /// <summary>
    /// Constructing an instance starts the whole synchronization on a new thread and returns at
    /// once; no further call is needed, and the constructor gives no result or completion signal.
    /// </summary>
    public class _manipulatingMessages
    {


        private System.Collections.ArrayList serverList;
        /// <summary>
        /// Record ids already in Language_Message, read as strings by GetLocal_Ids.
        /// </summary>
        private System.Collections.ArrayList localIDs;
        /// <summary>
        /// Trimmed id strings from the service's listALM_Ids, filled by GetAppLngMessageIdList.
        /// </summary>
        private System.Collections.ArrayList serverIDs;
        /// <summary>
        /// Ids the service has but the local table lacks; filled by DoIds and sent as the POST body
        /// in getJsonPost.
        /// </summary>
        private System.Collections.ArrayList listForServer;
        /// <summary>
        /// Local ids the service no longer lists; filled by DoIds and removed from Language_Message
        /// inside SaveData's transaction.
        /// </summary>
        private System.Collections.ArrayList listForDelete;
        /// <summary>
        /// SaveData's result; other language folders are removed only after the database
        /// transaction has committed.
        /// </summary>
        bool dataInserted;
        /// <summary>
        /// Set true when StartUpdate begins and false on each early return.
        /// </summary>
        private bool updateStarted;
        /// <summary>
        /// When true, the id comparison and download run even if the service version is not newer
        /// than the stored one.
        /// </summary>
        bool corr;

        /// <summary>
        /// Shared ADO.NET objects. Each database method replaces conn, comm and dr with new ones
        /// and closes them before it returns normally, so these methods must run one after another,
        /// as StartUpdate calls them. str is also reused in DownloadMessages for the relative
        /// folder path.
        /// </summary>
        OleDbConnection conn;
        OleDbCommand comm;
        string str;
        OleDbDataAdapter da;
        DataSet ds;
        OleDbDataReader dr;

        /// <summary>
        /// Checked by both loops in ExtractZipFile; while it is true, no further zip entries or
        /// bytes are read.
        /// </summary>
        private bool mustStop;

        public _manipulatingMessages(bool correct)
        {
            serverList = new System.Collections.ArrayList();
            localIDs = new System.Collections.ArrayList();
            serverIDs = new System.Collections.ArrayList();
            listForServer = new System.Collections.ArrayList();
            listForDelete = new System.Collections.ArrayList();
            corr = false;
            mustStop = false;
            corr = correct;
            {
                // A background thread does not keep the process alive, so if the application exits
                // mid-update the sync stops wherever it is.
                var withBlock = new System.Threading.Thread(StartUpdate);
                withBlock.IsBackground = true;
                withBlock.Start();
            }
        }

        /// <summary>
        /// Runs on the background thread in this order: version check, id diff, download and
        /// extract, one database transaction, then folder cleanup. Each caught failure before
        /// SaveData returns without touching the database or deleting any folder.
        /// </summary>
        private void StartUpdate()
        {

            updateStarted = true;
            bool is_new;
            JArray messagesArray;
            string buffer;

            // Stays 0 only if the service reports 0, because every failure to get a version
            // returns early. The appVersion == 0 branch below therefore acts only on a reported
            // value.
            int appVersion = 0;
            System.Net.WebClient wc = new System.Net.WebClient();

            buffer = "";
            JObject messagesObj = null;

            // -----------------------------------------------------------
            //                    Get App Version
            // -----------------------------------------------------------
            try
            {
                // The language id from settings selects which version is asked for; a network
                // error or malformed JSON lands in the catch below.
                buffer = wc.DownloadString(MySettingsProperty.Settings.ServiceUrl + "GetAppVersion?appId=6&lngId=" + MySettingsProperty.Settings.lng);
                JObject jAppVersion = JObject.Parse(buffer);

                if (jAppVersion is object)
                {
                    // A missing or non-integer VersionNumber makes this cast throw, which also
                    // ends the update.
                    appVersion = (int)jAppVersion["VersionNumber"];
                }
                else
                {
                    updateStarted = false;
                    wc.Dispose();
                    return;
                }
            }
            catch (Exception)
            {
                updateStarted = false;
                wc.Dispose();
                return;
            }


            // -----------------------------------------------------------
            //                Get App Language Message List
            // -----------------------------------------------------------

            is_new = CheckVersion(appVersion, MySettingsProperty.Settings.lng);

            // Both operands are plain bools already computed, so | acts like ||. Example: stored
            // version 3 and service version 4 make is_new true; with equal versions only corr
            // opens this branch.
            if (is_new | corr)
            {
                localIDs = GetLocal_Ids();                   // local exist recordids
                try
                {
                    // A failed download in GetAppLngMessageIdList reaches this catch through its
                    // JSON parse.
                    serverIDs = GetAppLngMessageIdList();        // server messages list
                }
                catch (Exception)
                {
                    updateStarted = false;
                    wc.Dispose();
                    return;
                }

                // An empty service list means there are no messages for this language. The table
                // is emptied, and the Content folder is deleted only if that delete committed.
                if ((serverIDs.Count == 0))
                {

                    if ((DeleteAllData() == true))
                    {
                        DeleteAllFiles();
                    }
                }
                else
                {

                    // Example: local {1,2,3} and service {2,3,4} give listForDelete {1} and
                    // listForServer {4}; ids present on both sides are left alone.
                    DoIds(localIDs, serverIDs, listForServer, listForDelete);

                    _webServiceData webData;
                    // Stays empty when nothing new is listed; SaveData then only updates versions
                    // and deletes stale rows.
                    ArrayList dataList = new ArrayList();

                    if ((listForServer.Count > 0))
                    {
                        try
                        {
                            messagesObj = getJsonPost();

                            if (messagesObj is object)
                            {

                                // A missing messagesList key makes the cast or the indexing throw,
                                // ending the update through the outer catch.
                                messagesArray = (JArray)messagesObj["messagesList"];

                                for (int i = 0; i <= messagesArray.Count - 1; i++)
                                {
                                    webData = new _webServiceData();
                                    webData.ApplicationID = (int)messagesArray[i]["ApplicationID"];
                                    webData.LngID = (int)messagesArray[i]["LngID"];
                                    webData.MessageID = (int)messagesArray[i]["MessageID"];
                                    webData.RecordID = (int)messagesArray[i]["ID"];

                                    // Dates are copied only when the token's text is non-empty;
                                    // otherwise the property keeps its default. A record without
                                    // the key gives a null token here and throws into the outer
                                    // catch.
                                    if (((string)messagesArray[i]["StartDate"].ToString() != ""))
                                    {
                                        webData.StartDate = (string)messagesArray[i]["StartDate"];
                                    }

                                    if (((string)messagesArray[i]["ExpirationDate"].ToString() != ""))
                                    {
                                        webData.ExpirationDate = (string)messagesArray[i]["ExpirationDate"];
                                    }

                                    // Path serves as the download location relative to the service
                                    // and as the source of the local zip file name in
                                    // DownloadMessages.
                                    webData.Path = (string)messagesArray[i]["Path"];
                                    webData.Description = (string)messagesArray[i]["Description"];
                                    webData.Link = (string)messagesArray[i]["Link"];

                                    dataList.Add(webData);
                                }

                                try
                                {
                                    // Download or unzip failures end the update before SaveData
                                    // records these rows.
                                    DownloadMessages(dataList);
                                }
                                catch (Exception)
                                {
                                    updateStarted = false;
                                    wc.Dispose();
                                    return;
                                }
                            }
                            else
                            {
                                updateStarted = false;
                                wc.Dispose();
                                return;
                            }
                        }
                        catch (Exception)
                        {
                            updateStarted = false;
                            wc.Dispose();
                            return;
                        }
                    }
                    // -----------------------------------------------------------
                    //             Insert Messages list into LocalFile
                    // -----------------------------------------------------------

                    dataInserted = SaveData(appVersion, dataList, listForDelete);

                    // -----------------------------------------------------------
                    //                    Delete old Messages Files
                    // -----------------------------------------------------------
                    if ((dataInserted == true))
                    {
                        // Runs only after a committed save; keeps the current language folder
                        // under Content\Messages and deletes every other one.
                        DeleteFiles();
                    }
                }
            }
            // -----------------------------------------------------------
            //                      Delete all Data
            // -----------------------------------------------------------

            if (appVersion == 0)
            {
                // A reported version of 0 wipes every message row and then the Content folder;
                // this check also runs after the sync branch above has finished.
                if ((DeleteAllData() == true))
                {
                    DeleteAllFiles();
                }
            }

            wc.Dispose();
            // -----------------------------------------------------------

        }

        private JObject getJsonPost()
        {

            JObject jsonObj;
            StringBuilder sb = new StringBuilder();

            using (var client = new System.Net.WebClient())
            {

                // Builds a form body with the key repeated once per id; ids 4 and 7 give
                // "ALM_Ids=4&ALM_Ids=7".
                for (int i = 0; i <= listForServer.Count - 1; i++)
                {
                    if (i == 0)
                    {

                        sb.Append("ALM_Ids=" + listForServer[i]);
                    }
                    else
                    {
                        sb.Append("&ALM_Ids=" + listForServer[i]);
                    }

                }

                client.Headers.Add("Charset", "text/html; charset=UTF-8");
                client.Headers.Add("Content-Type", "application/x-www-form-urlencoded");
                // Network and parse errors are not caught here; StartUpdate's catch ends the
                // update.
                string response = client.UploadString(MySettingsProperty.Settings.ServiceUrl + "GetMessagesList", "POST", sb.ToString());
                jsonObj = JObject.Parse(response);

            }

            return jsonObj;
        }
        /// <summary>
        /// Keeps only the current language folder under Content\Messages; both paths are compared
        /// in full form, so the separators GetDirectories returns do not matter.
        /// </summary>
        private void DeleteFiles()
        {

            string[] ordners = System.IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory + @"Content\Messages");
            for (int i = 0; i <= (ordners.Length - 1); i++)
            {
                if ((Path.GetFullPath(ordners[i]) != Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory + @"Content\Messages\" + MySettingsProperty.Settings.lng)))
                {
                    // The recursive delete removes the folder with all record folders and files
                    // inside it.
                    System.IO.Directory.Delete(ordners[i], true);
                }
            }
        }

        /// <summary>
        /// Deletes the whole Content tree, not just Messages, when it exists.
        /// </summary>
        private void DeleteAllFiles()
        {

            string ordners = AppDomain.CurrentDomain.BaseDirectory + "Content";

            if (System.IO.Directory.Exists(ordners))
            {
                System.IO.Directory.Delete(ordners, true);
            }
        }

        /// <summary>
        /// For each record, creates Content\Messages\&lt;lng&gt;\&lt;record&gt;\ under the
        /// application folder, downloads the zip named by Path into it, then extracts it there. Any
        /// exception stops the loop and propagates to StartUpdate. Records already written stay on
        /// disk, but none of them reach the database.
        /// </summary>
        private void DownloadMessages(ArrayList list)
        {

            _webServiceData webData;


            string recordId = "";
            string lngID = "";
            string clientfileloction = "";

            for (int i = 0; i <= (list.Count - 1); i++)
            {
                webData = (_webServiceData)list[i];

                recordId = Conversions.ToString(webData.RecordID);

                lngID = Conversions.ToString(webData.LngID);
                // A language id of 0 is stored under folder 1, while the row written in SaveData
                // keeps the original 0.
                if ((Conversions.ToDouble(lngID) == 0))
                {
                    lngID = Conversions.ToString(1);
                }

                // Example: LngID 2 and RecordID 15 give Content\Messages\2\15\ relative to the
                // application folder.
                str = "Content\\Messages\\" + lngID + "\\" + recordId + "\\";

                // Collapses doubled backslashes in one pass; MakeDirsRecursiv then creates every
                // missing level below the application folder.
                str = str.Replace("\\\\", "\\");
                MakeDirsRecursiv(AppDomain.CurrentDomain.BaseDirectory, str);


                // The URL is ServiceUrl plus Path, with every "Service/" removed. The local name
                // is the text after Path's last separator once slashes become backslashes. For
                // "files/msg/a.zip" the text is "files\msg\a.zip", length 15, last backslash at 9,
                // and Right(15 - 9 - 1 = 5) gives "a.zip". A Path with no separator keeps its
                // whole text, since LastIndexOf returns -1.
                DownloadFile((MySettingsProperty.Settings.ServiceUrl + webData.Path).Replace("Service/", ""), AppDomain.CurrentDomain.BaseDirectory + str + Strings.Right(webData.Path.Replace("/", "\\").Replace("\\\\", "\\"), Strings.Len(webData.Path.Replace("/", "\\").Replace("\\\\", "\\")) - webData.Path.Replace("/", "\\").Replace("\\\\", "\\").LastIndexOf("\\") - 1));
                // The same file name again, passed to ExtractZipFile so it opens the archive just
                // written.
                clientfileloction = Strings.Right(webData.Path.Replace("/", "\\").Replace("\\\\", "\\"), Strings.Len(webData.Path.Replace("/", "\\").Replace("\\\\", "\\")) - webData.Path.Replace("/", "\\").Replace("\\\\", "\\").LastIndexOf("\\") - 1);
                ExtractZipFile(AppDomain.CurrentDomain.BaseDirectory + str, clientfileloction);
            }
        }

        /// <summary>
        /// Reads the whole response into one byte array before writing anything, then writes the
        /// BytesRead bytes to the target path.
        /// </summary>
        private void DownloadFile(string weburl, string clientfolder)
        {

            int WebBytesSize;
            int BytesRead;

            System.IO.FileStream SaveFileStream;

            byte[] ReadByte;

            System.Net.HttpWebRequest WebrequestObject = (System.Net.HttpWebRequest)System.Net.WebRequest.Create(weburl);
            System.Net.HttpWebResponse WebresponseObject = (System.Net.HttpWebResponse)WebrequestObject.GetResponse();

            WebBytesSize = 100000000;

            Stream SourceStream = WebresponseObject.GetResponseStream();

            ReadByte = new byte[(WebBytesSize + 1)];
            // The array holds WebBytesSize + 1 = 100000001 bytes, and that length becomes the
            // remaining capacity for the loop.
            WebBytesSize = ReadByte.Length;
            BytesRead = 0;

            while ((WebBytesSize > 0))
            {
                // Each read lands after the bytes already received and fills at most the remaining
                // capacity. A read of 0 means the stream ended; the loop also stops when the
                // capacity reaches 0.
                int byteread = SourceStream.Read(ReadByte, BytesRead, WebBytesSize);
                if ((byteread == 0)) break;

                BytesRead = BytesRead + byteread;
                WebBytesSize = WebBytesSize - byteread;
            }

            SaveFileStream = new System.IO.FileStream(clientfolder, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write);

            SaveFileStream.Write(ReadByte, 0, BytesRead);

            SourceStream.Close();
            SaveFileStream.Close();
            SaveFileStream.Dispose();
            GC.Collect();

        }

        /// <summary>
        /// Reads the archive dir\fName entry by entry with SharpZipLib and writes each entry below
        /// dir, creating folders as needed. Entries whose resolved path is outside dir are skipped.
        /// An archive that cannot be opened or read throws to the caller.
        /// </summary>
        public void ExtractZipFile(string dir, string fName)
        {

            byte[] data = new byte[2049];

            ZipEntry entry;

            ZipInputStream s = new ICSharpCode.SharpZipLib.Zip.ZipInputStream(new System.IO.FileStream(Conversions.ToString(MakePath(dir, fName)), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite));

            while (!mustStop)
            {

                entry = s.GetNextEntry();

                // GetNextEntry returns null after the last entry.
                if ((entry == null)) break;

                // The entry name is resolved against dir first. A name such as ..\x.txt resolves
                // above dir, so IsInsideFolder returns false and the entry is not written.
                if (!IsInsideFolder(dir, Conversions.ToString(MakePath(dir, entry.Name.Replace("/", @"\")))))
                {
                    continue;
                }

                if (entry.IsDirectory)
                {
                    My.MyProject.Computer.FileSystem.CreateDirectory(Conversions.ToString(MakePath(dir, entry.Name)));
                }
                else
                {

                    int count = 0;
                    int size = 0;

                    long sz = entry.Size;

                    // Creates every folder in the entry name before its last separator, so files
                    // still land in place when the archive lists no directory entries for them.
                    MakeDirs(dir, entry.Name);

                    // FileMode.Create replaces any existing file of the same name.
                    System.IO.FileStream streamWriter = new System.IO.FileStream(Conversions.ToString(MakePath(dir, entry.Name.Replace("/", @"\"))), System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite);

                    while (!mustStop)
                    {

                        // Copies the current entry through the buffer; Read returns 0 at the end
                        // of this entry, not at the end of the archive.
                        count = s.Read(data, 0, data.Length);

                        if ((count == 0)) break;

                        size = size + count;

                        streamWriter.Write(data, 0, count);

                    }

                    streamWriter.Flush();
                    streamWriter.Close();

                }
            }
            s.Close();

        }

        /// <summary>
        /// True when target is dir itself or anything below it; the trailing separator stops "C:\a"
        /// from matching "C:\ab". The comparison ignores case, like Windows paths.
        /// </summary>
        private static bool IsInsideFolder(string folder, string target)
        {
            string root = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;
            string full = Path.GetFullPath(target);
            return full.StartsWith(root, StringComparison.OrdinalIgnoreCase) || string.Equals(full.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar, root, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Joins the parts with a backslash and repeats the replace until no double backslash is
        /// left. For "C:\x\" and "\y" the join gives three backslashes; the first pass leaves two
        /// and the second leaves one, giving "C:\x\y". The result is a string typed as object, so
        /// callers convert it with Conversions.ToString.
        /// </summary>
        public object MakePath(string path1, string path2)
        {
            string strF1 = path1 + @"\" + path2;
            while ((strF1.IndexOf(@"\\") >= 0))
            {
                strF1 = strF1.Replace(@"\\", @"\");
            }
            return strF1;
        }

        /// <summary>
        /// Splits subdirs on backslashes and creates each cumulative level below path; the first
        /// level goes through MakePath and later ones are appended. For Content\Messages\2\15\ it
        /// creates Content, Content\Messages, Content\Messages\2 and Content\Messages\2\15. The
        /// empty piece after the trailing backslash names the last folder again, which already
        /// exists.
        /// </summary>
        public void MakeDirsRecursiv(string path, string subdirs)
        {
            string zerteil = subdirs;
            string[] aDir;
            string tmp;
            aDir = zerteil.Split("\\".ToCharArray());
            tmp = "";
            for (int i = 0; i <= aDir.Length - 1; i++)
            {

                if ((i == 0))
                {
                    tmp = Conversions.ToString(MakePath(path, aDir[i]));
                    if (!My.MyProject.Computer.FileSystem.DirectoryExists(tmp))
                    {
                        My.MyProject.Computer.FileSystem.CreateDirectory(tmp);
                    }
                }
                else
                {
                    tmp = tmp + @"\" + aDir[i];
                    if (!My.MyProject.Computer.FileSystem.DirectoryExists(tmp))
                    {
                        My.MyProject.Computer.FileSystem.CreateDirectory(tmp);
                    }
                }
            }
        }

        /// <summary>
        /// Creates each folder named before the last separator, one level at a time, with slashes
        /// treated as backslashes. The text after the last separator counts as a file name and is
        /// not created. Example: "img/icons/a.png" creates dir\img and then dir\img\icons.
        /// </summary>
        public void MakeDirs(string path, string subdirs)
        {
            subdirs = subdirs.Replace("/", @"\");
            while ((subdirs.IndexOf(@"\") >= 0))
            {
                string astring = Conversions.ToString(MakePath(path, subdirs.Substring(0, subdirs.IndexOf(@"\"))));
                if (!My.MyProject.Computer.FileSystem.DirectoryExists(astring))
                {
                    My.MyProject.Computer.FileSystem.CreateDirectory(astring);
                }

                path = astring;
                subdirs = subdirs.Remove(0, (subdirs.IndexOf(@"\") + 1));
            }
        }

        /// <summary>
        /// Returns true only when the service version is strictly greater than the stored one for
        /// lngid. With no row the stored value stays 0, so any positive service version counts as
        /// new; with several rows the last one read wins. Example: stored 3 and service 3 give
        /// false.
        /// </summary>
        private bool CheckVersion(int version, int lngid)
        {

            int lng = default;
            bool retval = false;

            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + @"PTCalc.mdb");
            conn.Open();

            str = "select version from App_Version where lngid = " + Conversions.ToString(lngid);
            comm = new OleDbCommand(str, conn);
            dr = comm.ExecuteReader();

            if (dr.HasRows)
            {
                while (dr.Read())
                {
                    lng = Conversions.ToInteger(dr["version"]);
                }
            }
            dr.Close();

            if ((version > lng))
            {
                conn.Close();
                return true;
            }
            conn.Close();

            return retval;
        }

        /// <summary>
        /// Reads every recordid in Language_Message, across all languages, as strings.
        /// </summary>
        private ArrayList GetLocal_Ids()                    // get local exist Ids
        {
            ArrayList local_Ids = new ArrayList();
            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + @"PTCalc.mdb");
            conn.Open();

            str = "select recordid from Language_Message";
            comm = new OleDbCommand(str, conn);
            dr = comm.ExecuteReader();


            while (dr.Read())
            {
                local_Ids.Add(Conversions.ToString(dr["recordid"]));
            }

            dr.Close();
            conn.Close();
            return local_Ids;
        }

        /// <summary>
        /// Turns listALM_Ids into trimmed strings: the array's JSON text loses its brackets and is
        /// split on commas. Example: "[ 4, 7 ]" gives "4" and "7". "[]" gives one empty piece,
        /// which is dropped, so the list is empty.
        /// </summary>
        private ArrayList GetAppLngMessageIdList()
        {
            string buffer;

            JObject jMessageList;

            System.Net.WebClient wc = new System.Net.WebClient();
            ArrayList App_Ids = new ArrayList();

            buffer = "";

            try
            {
                buffer = wc.DownloadString(MySettingsProperty.Settings.ServiceUrl + "GetAppLngMessageIdList?appId=6&lngId=" + MySettingsProperty.Settings.lng);
            }
            catch (Exception)
            {
            }

            // If the download failed, buffer is empty and the parse throws to StartUpdate, which
            // ends the update.
            jMessageList = JObject.Parse(buffer);
            string strList;
            strList = jMessageList["listALM_Ids"].ToString().Replace("[", "").Replace("]", "");

            string[] server_Ids;
            server_Ids = strList.Split(',');

            for (int i = 0; i <= (server_Ids.Length - 1); i++)
            {
                if (server_Ids[i].Trim() != "")
                {
                    App_Ids.Add(server_Ids[i].Trim());
                }
            }
            return App_Ids;
        }

        private void DoIds(ArrayList localIds, ArrayList serverIds, ArrayList listForServer, ArrayList listForDelete)
        {

            // Contains uses Equals: the local ids are read as strings (GetLocal_Ids), like the
            // server's, so equal ids match whatever the column's type.
            for (int x = 0; x <= (localIds.Count - 1); x++) // Build List if you want to delete the Messages
            {
                if (!serverIds.Contains(RuntimeHelpers.GetObjectValue(localIds[x])))
                {
                    listForDelete.Add(RuntimeHelpers.GetObjectValue(localIds[x]));
                }
            }

            for (int q = 0; q <= (serverIds.Count - 1); q++) // Build List if you want to update/insert the Messages
            {
                if (!localIds.Contains(RuntimeHelpers.GetObjectValue(serverIds[q])))
                {
                    listForServer.Add(RuntimeHelpers.GetObjectValue(serverIds[q]));
                }
            }
        }

        /// <summary>
        /// Empties Language_Message in one transaction and leaves App_Version as it is. It returns
        /// false after a rollback, and callers then keep the Content folder.
        /// </summary>
        private bool DeleteAllData()
        {

            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + @"PTCalc.mdb");
            str = " delete from Language_Message";
            OleDbTransaction transaction = null;

            try
            {
                conn.Open();
                transaction = conn.BeginTransaction();

                comm = new OleDbCommand(str, conn);
                comm.Transaction = transaction;
                comm.ExecuteNonQuery();

                transaction.Commit();

            }
            catch (Exception)
            {
                if (transaction != null)
                {
                    transaction.Rollback();
                }
                conn.Close();

                return false;
            }

            conn.Close();

            return true;

        }

        /// <summary>
        /// Applies the whole sync in one transaction: it sets the current language's version,
        /// inserts each downloaded record, deletes stale ids and zeroes every other language's
        /// version. On any failure it rolls back and returns false. The stored version then stays
        /// old, so the next run's CheckVersion sees the service version as new again.
        /// </summary>
        private bool SaveData(int version, ArrayList list, ArrayList listForDelete)
        {

            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + @"PTCalc.mdb");
            OleDbTransaction transaction = null;
            _webServiceData serverData;
            conn.Open();
            transaction = conn.BeginTransaction();

            try
            {
                // update version
                str = "update App_Version set version = " + Conversions.ToString(version) + " where lngid = " + Conversions.ToString(MySettingsProperty.Settings.lng);
                comm = new OleDbCommand(str, conn);
                comm.Transaction = transaction;
                comm.ExecuteNonQuery();

                // insert message
                for (int j = 0; j <= (list.Count - 1); j++)
                {

                    serverData = (_webServiceData)list[j];

                    // OleDb binds ? placeholders by position, not by the @ names, so the
                    // AddWithValue calls must stay in the column order.
                    str = "insert into Language_Message (LngId, RecordId, MessageId, startdate, enddate) values (?, ?, ?, ?, ?)";
                    comm = new OleDbCommand(str, conn);
                    comm.Transaction = transaction;
                    comm.Parameters.AddWithValue("@LngId", serverData.LngID);
                    comm.Parameters.AddWithValue("@RecordId", serverData.RecordID);
                    comm.Parameters.AddWithValue("@MessageId", serverData.MessageID);
                    // A null date or the text "null" is stored as an empty string.
                    comm.Parameters.AddWithValue("@startdate", (serverData.StartDate == "null" ? "" : serverData.StartDate) ?? "");
                    comm.Parameters.AddWithValue("@enddate", (serverData.ExpirationDate == "null" ? "" : serverData.ExpirationDate) ?? "");
                    comm.ExecuteNonQuery();

                }

                // delete message

                for (int m = 0; m <= (listForDelete.Count - 1); m++)
                {
                    str = "delete from Language_Message where recordid = ?";
                    comm = new OleDbCommand(str, conn);
                    comm.Transaction = transaction;
                    comm.Parameters.AddWithValue("@recordid", listForDelete[m]);
                    comm.ExecuteNonQuery();
                }

                //Update all other App Language Version in Local File
                str = "update App_Version set version = 0 where lngid <> " + Conversions.ToString(MySettingsProperty.Settings.lng);
                comm = new OleDbCommand(str, conn);
                comm.Transaction = transaction;
                comm.ExecuteNonQuery();

                transaction.Commit();

            }
            catch (Exception)
            {
                transaction.Rollback();
                conn.Close();
                return false;
            }

            conn.Close();
            return true;
        }
    }
}
