/*
 * Gives the C# code the VB-style My.Application, My.Computer and My.Forms objects. Each is created
 * on its first read and then kept in a static field. MyForms hands out one default instance per
 * form and makes a new one when the kept form is null or disposed.
 */
namespace PTCalc.My
{
    using System;
    using System.Windows.Forms;

    /// <summary>
    /// The VB "My" entry points the C# files use: My.MyProject.Application, .Computer and .Forms
    /// (default form instances, created on first use and again after their form was disposed).
    /// </summary>
    internal static class MyProject
    {
        private static MyApplication _application;
        private static MyComputer _computer;
        private static MyForms _forms;

        /// <summary>
        /// The ?? assignment creates the object only on the first read; later reads return the same
        /// one.
        /// </summary>
        internal static MyApplication Application
        {
            get { return _application ?? (_application = new MyApplication()); }
        }

        internal static MyComputer Computer
        {
            get { return _computer ?? (_computer = new MyComputer()); }
        }

        internal static MyForms Forms
        {
            get { return _forms ?? (_forms = new MyForms()); }
        }

        internal sealed class MyForms
        {
            private frmCommercials _frmCommercials;
            private frmHelp _frmHelp;

            public frmCommercials frmCommercials
            {
                get { return GetInstance(ref _frmCommercials); }
                // Setting null makes the next read create a new form.
                set { _frmCommercials = value; }
            }

            public frmHelp frmHelp
            {
                get { return GetInstance(ref _frmHelp); }
                set { _frmHelp = value; }
            }

            /// <summary>
            /// The new() constraint lets any form with a parameterless constructor be made here.
            /// The ref parameter lets the new instance be stored back into the caller's field.
            /// </summary>
            private static T GetInstance<T>(ref T instance) where T : Form, new()
            {
                if (instance == null || instance.IsDisposed)
                {
                    instance = new T();
                }
                return instance;
            }
        }
    }
}

namespace PTCalc.shorts
{
}
