/*
 * Starts the WinForms app: registers the Syncfusion license, loads the Office2019 theme assembly,
 * hooks exit logging, then parses the command line into Options. On success the PDMOutsourcing
 * form runs with those options. On failure each parse error is logged and Main returns without
 * opening a window.
 */
using System;
using System.Windows.Forms;
using CommandLine;
using Syncfusion.Windows.Forms;

namespace PDMOutsourcing
{
    internal static class Program
    {
        /// <summary>
        /// Point d'entrée principal de l'application.
        /// </summary>
        [STAThread]
        private static void Main(string[] args)
        {
            Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY");

            //SkinManager controls UI
            SkinManager.LoadAssembly(typeof(Syncfusion.WinForms.Themes.Office2019Theme).Assembly);
            
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            
            // Subscribed before parsing and Application.Run, so the closing message is logged when
            // the application shuts down.
            Application.ApplicationExit += AppExit;

            Parser.Default.ParseArguments<Options>(args).WithParsed(RunApp).WithNotParsed(HandleParseError);
        }

        private static void RunApp(Options opts)
        {
            Application.Run(new PDMOutsourcing(opts));
        }

        private static void HandleParseError(System.Collections.Generic.IEnumerable<Error> errs)
        {
            // Reading Shared.Standard here builds the shared instance and opens its log file on
            // first use.
            Shared.Standard.myCAD_WriteInLog("Impossible de démarrer PDMOutsourcing", false);
            foreach (Error err in errs) Shared.Standard.myCAD_WriteInLog(err.ToString(), false);
        }

        private static void AppExit(object sender, EventArgs e)
        {
            Shared.Standard.myCAD_WriteInLog("Fermeture de l'application.",false);
        }
    }
}
