using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

// Mono's WinForms (libgdiplus, Pango) and the program's settings are not thread-safe: the test
// classes run one after the other.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace PTCalc.Tests
{
    /// <summary>
    /// What the test classes share: the program's folder, its settings and database, an xdg-open
    /// that records the files the program opens, and the answering of the modal forms it shows.
    /// </summary>
    internal static class TestSupport
    {
        internal const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;
        internal static readonly object Settings = typeof(_main).Assembly.GetType("PTCalc.My.MySettingsProperty").GetProperty("Settings", BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.Public).GetValue(null);
        internal static readonly PropertyInfo Inch = Settings.GetType().GetProperty("Inch");
        internal static string Dir;
        private static string openedLog;

        /// <summary>Before any test of the assembly runs.</summary>
        [System.Runtime.CompilerServices.ModuleInitializer]
        internal static void Prepare()
        {
            // The program appends file names to the base directory, which ends with a separator for
            // a program but not in the runner's test domain (Mono keeps its live setup behind getSetup).
            Dir = AppDomain.CurrentDomain.BaseDirectory;
            if (!Dir.EndsWith("/"))
                ((AppDomainSetup)typeof(AppDomain).GetMethod("getSetup", Any).Invoke(AppDomain.CurrentDomain, null)).ApplicationBase = Dir += "/";

            // The files the program opens (DocumentOpener) go to an xdg-open of the tests' own, which
            // records them: no viewer is started (a terminal browser would keep the run waiting).
            string bin = Path.Combine(Path.GetTempPath(), "ptcalc-open-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(bin);
            openedLog = Path.Combine(bin, "opened");
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh\necho \"$1\" >> \"" + openedLog + "\"\n");
            Process.Start("chmod", "+x " + Path.Combine(bin, "xdg-open")).WaitForExit();
            Environment.SetEnvironmentVariable("PATH", bin + ":" + Environment.GetEnvironmentVariable("PATH"));
            // Mono's file dialogs start on the desktop (or the last folder used): one that exists,
            // also on a machine without ~/Desktop.
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", bin);
        }

        /// <summary>The program's database is made again from PTCalc.sql when it is next opened.</summary>
        internal static void FreshDatabase() => File.Delete(Dir + "PTCalc.mdb");

        /// <summary>Runs SQL on the form's connection to the database.</summary>
        internal static void Execute(frmBatchDriveCheck f, params string[] sql)
        {
            var conn = (JetSql.JetConnection)typeof(frmBatchDriveCheck).GetField("conn", Any).GetValue(f);
            conn.Open();
            foreach (string s in sql)
                ((JetSql.JetCommand)Activator.CreateInstance(typeof(_main).Assembly.GetType("System.Data.OleDb.OleDbCommand"), s, conn)).ExecuteNonQuery();
            conn.Close();
        }

        /// <summary>Clicks a control as a user would: its Click event runs the handlers the form joined to it.</summary>
        internal static void ClickOn(Control c) => typeof(Control).GetMethod("OnClick", Any).Invoke(c, new object[] { EventArgs.Empty });

        /// <summary>The file of the program's folder was handed to the viewer.</summary>
        internal static void Opened(string name) =>
            Assert.True(System.Threading.SpinWait.SpinUntil(() => File.Exists(openedLog) && File.ReadAllText(openedLog).Contains(Dir + name), 5000));

        /// <summary>
        /// Runs a handler; each modal form it opens is given to answer, the newest first, once. The
        /// answer runs after the timer's tick, so that the boxes it opens in turn are answered too.
        /// A form left open for 30 s is closed and fails the test instead of keeping it waiting.
        /// </summary>
        internal static void Answering(Action<Form> answer, Action handler)
        {
            Exception failed = null;
            var seen = new Dictionary<Form, DateTime>();
            using (var t = new Timer { Interval = 50 })
            {
                t.Tick += (s, e) =>
                {
                    Form modal = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Modal);
                    if (modal == null)
                        return;
                    if (!seen.ContainsKey(modal))
                    {
                        seen[modal] = DateTime.Now;
                        modal.BeginInvoke(new Action(() =>
                        {
                            try
                            {
                                answer(modal);
                            }
                            catch (Exception ex)
                            {
                                failed = ex;
                                modal.Close();
                            }
                        }));
                    }
                    else if ((DateTime.Now - seen[modal]).TotalSeconds > 30)
                    {
                        failed = failed ?? new TimeoutException("Not answered: " + modal.Text);
                        modal.Close();
                    }
                };
                t.Start();
                handler();
            }
            if (failed != null)
                throw failed;
        }
    }
}

namespace System.Runtime.CompilerServices
{
    /// <summary>Marks a module initializer (C# 9), an attribute .NET Framework 4.8 does not have.</summary>
    [AttributeUsage(AttributeTargets.Method)]
    internal sealed class ModuleInitializerAttribute : Attribute
    {
    }
}
