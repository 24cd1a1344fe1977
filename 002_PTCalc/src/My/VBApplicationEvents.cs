/*
 * Configures and launches a single-instance Windows Forms application through the Visual Basic
 * application framework. Main sets the text rendering default and hands control to the shared
 * application object, whose constructor sets startup behavior, whose OnInitialize sets the splash
 * timing and whose OnCreateMainForm picks the first form.
 */
namespace PTCalc.My {
    using System;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Windows.Forms;
    using Microsoft.VisualBasic.ApplicationServices;
    using Microsoft.VisualBasic.CompilerServices;
    
    
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    internal class MyApplication : global::Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase {
        
        [global::System.STAThreadAttribute()]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        [global::System.Diagnostics.DebuggerHiddenAttribute()]
        internal static void Main(string[] Args) {
            // This must run before any window is created, which is why it comes first.
            global::System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(global::Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase.UseCompatibleTextRendering);
            global::PTCalc.My.MyProject.Application.Run(Args);
        }
        
        [global::System.Diagnostics.DebuggerStepThroughAttribute()]
        public MyApplication() : 
                base(global::Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows) {
            // Both handlers are empty, so a second launch is absorbed by this running instance
            // with no further action.
            this.StartupNextInstance += new Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventHandler(this.MyApplication_StartupNextInstance);
            this.Startup += new Microsoft.VisualBasic.ApplicationServices.StartupEventHandler(this.PTCalc_Start);
            this.IsSingleInstance = true;
            this.EnableVisualStyles = true;
            // Settings changes are written back automatically when the application shuts down.
            this.SaveMySettingsOnExit = true;
            // The process keeps running while any form stays open, even after the main form
            // closes.
            this.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose;
        }
        
        [global::System.Diagnostics.DebuggerStepThroughAttribute()]
        protected override void OnCreateMainForm() {
            this.MainForm = global::PTCalc.My.MyProject.Forms.frmCommercials;
        }
        
        private void PTCalc_Start(object sender, StartupEventArgs e) {
        }
        
        private void MyApplication_StartupNextInstance(object sender, StartupNextInstanceEventArgs e) {
        }
        
        protected override bool OnInitialize(ReadOnlyCollection<string> commandLineArgs) {
            // Eight seconds, set before the base call because the base class shows any configured
            // splash screen during OnInitialize.
            this.MinimumSplashScreenDisplayTime = 8000;
            return base.OnInitialize(commandLineArgs);
        }
    }
    
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer {
        
        /// <summary>
        /// Empty constructor; all behavior comes from the base Computer class.
        /// </summary>
        [global::System.Diagnostics.DebuggerHiddenAttribute()]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public MyComputer() {
        }
    }
}
