/*
 * Runs one conversion when the form loads, then closes. It reads name:=value arguments from the
 * command line and requires file, Options and PathGeneration. It builds a configuration from the
 * Options string and converts the file, with any attached files, through clConvertAutoCAD. It
 * writes the serialized list of generated files and the error text into data.xml under
 * PathGeneration. The outcome is reported through the process exit code.
 */
using System;
using System.Collections.Generic;

namespace ConvertACAD
{
    public class frmAcad : System.Windows.Forms.Form
    {
        /// <summary>
        /// Stored in Environment.ExitCode so the calling process can read the outcome from the exit
        /// status.
        /// </summary>
        public enum exitCode
        {
            Ok = 0,
            VersionNoCompatible = 1,
            OpenningError = 2,
            ErrorOnGeneration = 3,
            invalidArgument = 4
        }

        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.Timer Timer1;

        private string filePath;
        private string PathGeneration;
        private string SOptions;

        public frmAcad()
        {
            // The whole job runs in the Load handler, so the work starts as soon as the form is
            // loaded, with no user input.
            Load += frmAcad_Load;
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAcad));
            Timer1 = new System.Windows.Forms.Timer(components);
            SuspendLayout();
            //
            // Timer1
            //
            Timer1.Interval = 1000;
            //
            // frmAcad
            //
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            ClientSize = new System.Drawing.Size(256, 64);
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Name = "frmAcad";
            Text = "frmACAD";
            ResumeLayout(false);
        }

        private void frmAcad_Load(object sender, EventArgs e)
        {
            string[] s = Environment.GetCommandLineArgs();
            List<string> ListeFichiersAttache = new List<string>();
            // Stays null if no file argument is given, which the argument check below turns into
            // invalidArgument.
            filePath = null;

            foreach (string arg in s)
            {
                string s1 = arg;
                if (s1.Contains(":="))
                {
                    // Replacing the two-character marker with one character lets Split cut on it,
                    // e.g. "file:=C:\a.dwg" becomes ["file", "C:\a.dwg"]. Only the second piece is
                    // kept, so a value with another ":=" or "¤" is cut off there.
                    s1 = s1.Replace(":=", "¤");
                    string[] sTab = s1.Split('¤');

                    string sNom = sTab[0];
                    string sValeur = sTab[1];

                    string sNomLower = sNom.ToLower();
                    // Names are matched case-insensitively by lowering both sides; unknown names
                    // are ignored.
                    if (sNomLower == "file")
                    {
                        filePath = sValeur;
                    }
                    else if (sNomLower == "Attachedfile".ToLower())
                    {
                        // Semicolon-separated list. Only paths that exist are kept, and any
                        // exception while checking a path is ignored.
                        string[] sListeFichiers = sValeur.Split(';');
                        foreach (string sfile in sListeFichiers)
                        {
                            try
                            {
                                if (System.IO.File.Exists(sfile)) ListeFichiersAttache.Add(sfile);
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }
                    else if (sNomLower == "PathGeneration".ToLower())
                    {
                        // Joined directly with "data.xml" below, so it must end with a directory
                        // separator.
                        PathGeneration = sValeur;
                    }
                    else if (sNomLower == "Options".ToLower())
                    {
                        SOptions = sValeur;
                    }
                }
            }

            // Attachedfile is optional; the other three are required.
            if (string.IsNullOrEmpty(filePath) || string.IsNullOrEmpty(SOptions) || string.IsNullOrEmpty(PathGeneration))
            {
                Environment.ExitCode = (int)exitCode.invalidArgument;
                Close();
                return;
            }

            myPDMStandard2013.Standard ccs = new myPDMStandard2013.Standard("VELNONOR2014", 0, "ConvertACAD ");
            // The command-line Options value is passed as the last argument, and the returned
            // string replaces it.
            SOptions = ccs.mcmyCAD.GetXMLSetting("Options", "DocPublication", "", SOptions);
            DocPublication_2014.DocPublication.DocPublicationTaskConfigurationManagement<DocPublication_2014.DocPublication.DocPublicationTaskConfigData> config = new DocPublication_2014.DocPublication.DocPublicationTaskConfigurationManagement<DocPublication_2014.DocPublication.DocPublicationTaskConfigData>();
            config.LoadConfigurationFromConfigString(SOptions);

            DocPublication_2014.clConvertAutoCAD clConvertAutoCAD = new DocPublication_2014.clConvertAutoCAD(ccs, config, System.Windows.Forms.Application.StartupPath, SOptions);
            string sError = "";
            List<DocPublication_2014.DocPublication.GenerateDoc.GeneratedFile> sresult = new List<DocPublication_2014.DocPublication.GenerateDoc.GeneratedFile>();
            bool bEnd = false;

            // A failed conversion aborts only if it produced no files. Partial results go on to be
            // saved with exit code Ok.
            if (!clConvertAutoCAD.ConvertFile(filePath, ListeFichiersAttache, PathGeneration, ref sError, ref sresult, config.Configuration.PDF_Drafsight_Separator_MultiSheet, ref bEnd))
            {
                if (sresult.Count == 0)
                {
                    // The error text is XML-encoded before it is written to data.xml.
                    ccs.mcmyCAD.SaveXMLSetting("Result", "Comment", System.Web.Security.AntiXss.AntiXssEncoder.XmlEncode(sError), "", "", "", PathGeneration + "data.xml");
                    Environment.ExitCode = (int)exitCode.ErrorOnGeneration;
                    Close();
                    return;
                }
            }

            myPDMStandard2013.clSerialization<List<DocPublication_2014.DocPublication.GenerateDoc.GeneratedFile>> serializer = new myPDMStandard2013.clSerialization<List<DocPublication_2014.DocPublication.GenerateDoc.GeneratedFile>>();
            string sres = serializer.SerializeData(sresult);

            // Both entries are written, so Comment is an empty string when there was no error.
            ccs.mcmyCAD.SaveXMLSetting("Result", "value", System.Web.Security.AntiXss.AntiXssEncoder.XmlEncode(sres), "", "", "", PathGeneration + "data.xml");
            ccs.mcmyCAD.SaveXMLSetting("Result", "Comment", System.Web.Security.AntiXss.AntiXssEncoder.XmlEncode(sError), "", "", "", PathGeneration + "data.xml");

            clConvertAutoCAD.dispose();
            clConvertAutoCAD = null;

            // Reached also when ConvertFile returned false but some files were generated.
            Environment.ExitCode = (int)exitCode.Ok;
            Close();
        }
    }
}
