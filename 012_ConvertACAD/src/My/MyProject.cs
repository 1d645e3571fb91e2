using System;

namespace ConvertACAD.My
{
    /// <summary>
    /// The program's start: runs frmAcad, which converts the drawing named on the command line
    /// and sets the exit code.
    /// </summary>
    internal static class MyProject
    {
        private static MyApplication application;

        internal static MyApplication Application
        {
            get { return application ?? (application = new MyApplication()); }
        }

        [STAThread]
        internal static void Main()
        {
            System.Windows.Forms.Application.Run(new frmAcad());
        }
    }

    internal class MyApplication : Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase
    {
        public MyApplication()
        {
            SaveMySettingsOnExit = true;
            ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses;
        }

        protected override void OnCreateMainForm()
        {
            MainForm = new frmAcad();
        }
    }
}
