/*
 * Tests the message update against a local MessageService.Server. Each run deletes the database
 * and the Content folder, copies the service's data folder to a new temporary folder, starts the
 * server on a free loopback port, and points the ServiceUrl setting at it. It then constructs
 * _manipulatingMessages and polls until the update's results show. Query reads the results
 * straight from the Access file through the Jet OLE DB provider. The second test edits the copied
 * messages.json between two runs.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.IO;
using System.Net;
using System.Reflection;
using System.Net.Sockets;
using System.Threading;
using Newtonsoft.Json.Linq;
using Xunit;

namespace PTCalc.Tests
{
    /// <summary>
    /// The messages update (_manipulatingMessages, started as frmCommercials starts it) against the
    /// message service stand-in (stubs/MessageService) started here on a free port.
    /// </summary>
    public class MessagesTests
    {
        /// <summary>
        /// Prepare makes the base directory end with "/", so file names are appended directly.
        /// </summary>
        private static readonly string Base = TestSupport.Dir;

        [Fact]
        public void Update_StoresTheListedMessagesTheVersionAndTheUnpackedPackages()
        {
            RunUpdate(NewServiceData(), 3);

            Assert.Equal(new[] { "11", "12", "13" }, Query("select RecordId as v from Language_Message where LngId = 1 order by RecordId"));
            // Message 12 must carry its start date and an empty end date.
            Assert.Equal(new[] { "2024-03-01|" }, Query("select startdate + '|' + enddate as v from Language_Message where RecordId = 12"));
            Assert.Contains("Drive design seminar", File.ReadAllText(Base + "Content/Messages/1/12/index.html"));
            Assert.True(File.Exists(Base + "Content/Messages/1/13/message.txt"));
        }

        [Fact]
        public void NewerVersion_DeletesWhatTheServiceNoLongerLists()
        {
            string data = NewServiceData();
            RunUpdate(data, 3);
            // The copy can be changed because the server reads from data, which is a fresh copy
            // per test.
            JObject messages = JObject.Parse(File.ReadAllText(Path.Combine(data, "messages.json")));
            messages["Versions"][0]["VersionNumber"] = 4;
            // Raising the version and dropping the first message makes the second run find message
            // 11 gone from the service.
            messages["Messages"][0].Remove();   // ID 11
            File.WriteAllText(Path.Combine(data, "messages.json"), messages.ToString());

            RunUpdate(data, 4);

            // Only 11 disappears; 12 and 13, still listed, stay.
            Assert.Equal(new[] { "12", "13" }, Query("select RecordId as v from Language_Message where LngId = 1 order by RecordId"));
        }

        /// <summary>A copy of the stand-in's data folder, with a fresh database and no Content folder.</summary>
        private static string NewServiceData()
        {
            // File.Delete does nothing when the file is missing, so a first run starts the same
            // way.
            File.Delete(Base + "PTCalc.mdb");
            if (Directory.Exists(Base + "Content"))
                Directory.Delete(Base + "Content", true);
            string from = Base + "MessageServiceData", data = Path.Combine(Path.GetTempPath(), "ptcalc-messages-" + Guid.NewGuid().ToString("N"));
            foreach (string file in Directory.GetFiles(from, "*", SearchOption.AllDirectories))
            {
                // file.Substring(from.Length) is the path relative to the source folder, starting
                // with its separator, so subfolders are recreated under data.
                Directory.CreateDirectory(Path.GetDirectoryName(data + file.Substring(from.Length)));
                File.Copy(file, data + file.Substring(from.Length));
            }
            return data;
        }

        /// <summary>
        /// Runs the update against the stand-in until it stored the version and removed the other
        /// language's folder (its last step).
        /// </summary>
        private static void RunUpdate(string data, int version)
        {
            // The folder of language 2 is made so that its removal, the update's last step, can be
            // waited for.
            Directory.CreateDirectory(Base + "Content/Messages/2/7");
            // Port 0 lets the system choose a free port; the listener is stopped again so the
            // server can bind it.
            var free = new TcpListener(IPAddress.Loopback, 0);
            free.Start();
            int port = ((IPEndPoint)free.LocalEndpoint).Port;
            free.Stop();
            var server = new MessageService.Server(port, data);
            server.Start();
            // The settings class is internal to the program's assembly, so it is reached by
            // reflection.
            object settings = typeof(_main).Assembly.GetType("PTCalc.My.MySettingsProperty").GetProperty("Settings", BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.Public).GetValue(null);
            PropertyInfo serviceUrl = settings.GetType().GetProperty("ServiceUrl");
            // The old URL is kept and restored in finally, so later tests see the configured
            // service again.
            object url = serviceUrl.GetValue(settings);
            try
            {
                serviceUrl.SetValue(settings, "http://127.0.0.1:" + port + "/Service/");
                new _manipulatingMessages(false);
                // Up to 300 polls of 100 ms, about 30 s. The loop waits until App_Version holds
                // the expected version for language 1 and folder 2 is gone. If there is no
                // App_Version row yet, [0] throws.
                for (int i = 0; i < 300 && (Query("select version as v from App_Version where lngid = 1")[0] != version.ToString() || Directory.Exists(Base + "Content/Messages/2")); i++)
                    Thread.Sleep(100);
            }
            finally
            {
                serviceUrl.SetValue(settings, url);
                server.Stop();
            }
            // After a timeout, these asserts report which of the two conditions was never met.
            Assert.Equal(new[] { version.ToString() }, Query("select version as v from App_Version where lngid = 1"));
            Assert.False(Directory.Exists(Base + "Content/Messages/2"));
        }

        /// <summary>The column v of every row.</summary>
        private static string[] Query(string sql)
        {
            var conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Base + "PTCalc.mdb");
            conn.Open();
            // Every query must name its column v; Convert.ToString turns a database null into an
            // empty string.
            OleDbDataReader dr = new OleDbCommand(sql, conn).ExecuteReader();
            var values = new List<string>();
            while (dr.Read())
                values.Add(Convert.ToString(dr["v"]));
            dr.Close();
            conn.Close();
            return values.ToArray();
        }
    }
}
