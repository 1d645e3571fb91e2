/*
 * Runs a small always-on-top-capable drop target that copies files dragged onto it into a PDM
 * vault. On load it logs into the vault, reads tool options into shared state, restores the window
 * geometry from XML settings, and starts an HTML report with a success group and an error group.
 * Each drop expands folders, passes the file list to RuleCopy.Copy with the shared report groups,
 * and offers to open the report when errors grew. Closing writes the geometry and pin state back
 * so the next launch restores them.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.myPDMtools;
using myPDMStandard2013.myPDMReport;
using DragToPDM.Models;
using DragToPDM.Helper;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Interop;
using System.Windows.Input;
using System.Windows.Media;
using Screen = System.Windows.Forms.Screen;
using System.Drawing;
using Syncfusion.Windows.Shared;
using System.IO;

namespace DragToPDM.Windows
{
    public partial class MainWindow
    {
        #region <Variables>

        /// <summary>
        /// Tool options loaded once in the Loaded handler; its configuration supplies language, log
        /// path, log retention and report folder.
        /// </summary>
        myPDMtools_SaveLoadOptions<TaskConfigData> _rtOptions;
        
        /// <summary>
        /// Single vault instance shared by every handler; it is logged in during Loaded, so
        /// handlers that touch it assume the login succeeded.
        /// </summary>
        private readonly EdmVault5 _oVault = new EdmVault5();
        MyReport report;
        string Reportpath, Report;
        /// <summary>
        /// Number of error items already reported, so the warning prompt appears only for errors
        /// added by the latest drop.
        /// </summary>
        int oldErrorCount = 0;
        /// <summary>
        /// Both groups live for the whole window and are passed by ref to each copy run, so their
        /// item lists accumulate across drops.
        /// </summary>
        MyReportGroup successGroup;
        MyReportGroup incorrectGroup;

        #endregion <Variables>
    
        public MainWindow()
        {
            System.Threading.Thread.Sleep(1);
            InitializeComponent();
        }
    
        private void ChromelessWindow_Loaded(object sender, RoutedEventArgs e)
        {
            try
            {
                // Logs into the vault view named by the command-line argument, using this window's
                // handle as the owner for any login dialog.
                string viewname = Arguments.Get(Arguments.Args.View);
                ((IEdmVault7)_oVault).LoginAuto(viewname,
                    new WindowInteropHelper(this).Handle.ToInt32());
                _rtOptions = OptionsmPDMtools.LoadmyPDMtoolsOptions((IEdmVault5)_oVault,
                    Convert.ToInt32(myPDMtools_Enumeration.myTools.DragToPDM));
                
                // Copies the options into the shared static state before anything writes to the
                // log, since logging reads these settings.
                _SharedDragToPDM.Language = _rtOptions.Configuration.General_Language;
                _SharedDragToPDM.PathLog = _rtOptions.Configuration.General_Pathlog;
                _SharedDragToPDM.DayLog = _rtOptions.Configuration.General_DayLogKeep;
    
                // Close if second instance is launched
                if (CheckProcess())
                {
                    Close();
                }
                
                bool diWarning = false;
                // diWarning is passed by ref so the registration call can set it; its value is not
                // read afterwards.
                _SharedDragToPDM.Standard.mcmyCAD.RegistrationsPDM("myPDMtools", "DragToPDM", //ProductShortName
                    "2025", ((IEdmVault7)_oVault).Name, _oVault as IEdmVault11,
                    clmyCAD.enmShowRegistration.enmShow, ref diWarning);
                
                _SharedDragToPDM.Standard.myCAD_WriteInLog("open DragToPDM");
                
                BackImage.ImageSource =
                    ImageHelper.GetImage(Properties.Resources.DragToPDM1);
    
    
                Icon = ImageHelper.GetImage(Properties.Resources.DragToPDM.ToBitmap());
                ((MenuItem)cm.Items[0]).Icon = new System.Windows.Controls.Image
                    {Source = ImageHelper.GetImage(Properties.Resources.Pin)};
                ((MenuItem)cm.Items[1]).Icon = new System.Windows.Controls.Image
                    {Source = ImageHelper.GetImage(Properties.Resources.Modify_Rule)};
                ((MenuItem)cm.Items[2]).Icon = new System.Windows.Controls.Image
                    {Source = ImageHelper.GetImage(Properties.Resources.Settings)};
                ((MenuItem)cm.Items[3]).Icon = new System.Windows.Controls.Image
                    {Source = ImageHelper.GetImage(Properties.Resources.PDM)};
                ((MenuItem)cm.Items[4]).Icon = new System.Windows.Controls.Image
                    {Source = ImageHelper.GetImage(Properties.Resources.Exit)};
                
                var desktopWorkingArea = Screen.PrimaryScreen.WorkingArea;
                // Each setting is read as a string with a default and converted; a stored value
                // that is not numeric or boolean throws and ends up in the catch, which closes the
                // window.
                Width = Convert.ToDouble(_SharedDragToPDM.Standard.mcmyCAD.GetXMLSetting("Settings",
                    "Width", "200", string.Empty, string.Empty, string.Empty));
                Height = Convert.ToDouble(_SharedDragToPDM.Standard.mcmyCAD.GetXMLSetting("Settings",
                    "Height", "200", string.Empty, string.Empty, string.Empty));
                // Default position is the bottom-right corner of the primary working area: with a
                // 1920-wide area and Width 200, Left becomes 1720; with Bottom 1040 and Height
                // 200, Top becomes 840.
                Left = Convert.ToDouble(_SharedDragToPDM.Standard.mcmyCAD.GetXMLSetting("Settings",
                    "Left", Convert.ToString(desktopWorkingArea.Width - Width), string.Empty, string.Empty,
                    string.Empty));
                Top = Convert.ToDouble(_SharedDragToPDM.Standard.mcmyCAD.GetXMLSetting("Settings",
                    "Top", Convert.ToString(desktopWorkingArea.Bottom - Height), string.Empty, string.Empty, string.Empty));
                Topmost = Convert.ToBoolean(_SharedDragToPDM.Standard.mcmyCAD.GetXMLSetting("Settings",
                    "TopMost", "false", string.Empty, string.Empty, string.Empty));
                // Keeps the pin toggle in the menu in step with the restored Topmost value.
                if (Topmost)
                {
                    TopMostButton.IsChecked = true;
                }
                
                // Menu item order matters here: indexes 0 to 4 must match the pin, report,
                // settings, vault and close entries defined in the markup.
                SendStats(_SharedDragToPDM.Standard);
                ((MenuItem)cm.Items[0]).Header = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("Pin");
                ((MenuItem)cm.Items[1]).Header = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ConextMenuReport");
                ((MenuItem)cm.Items[2]).Header = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ConextMenuSettings");
                ((MenuItem)cm.Items[3]).Header = ((IEdmVault7)_oVault).Name;
                ((MenuItem)cm.Items[4]).Header = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ContextMenuClose");
                
                report = new MyReport("FARO2014", "DragToPDM", _SharedDragToPDM.Standard.oLogFile);
                successGroup = report.AddGroup(_SharedDragToPDM.Standard.mcmyCAD.Traduction2("SuccessGroup"));
                incorrectGroup = report.AddGroup(_SharedDragToPDM.Standard.mcmyCAD.Traduction2("IncorrectGroup"));
                // Report file name combines machine name and start time, so each launch writes a
                // separate report in the configured folder.
                Reportpath = Path.Combine(_rtOptions.Configuration.General_PathReport,
                    Environment.MachineName + " DragToPDM " + DateTime.Now.ToString("yyyy.MM.dd-HH.mm.ss") + ".html");
                // Writes the initial empty report; Reportpath and Report are passed by ref, so the
                // call may replace them.
                report.CreateReport(ref Reportpath, null, ref Report, new DateTime());
                
                _SharedDragToPDM.Standard.myCAD_WriteInLog("DragToPDM Started");
            }
            catch (Exception ex)
            {
                // Any failure during startup is logged and the window closes.
                _SharedDragToPDM.Standard.myCAD_WriteInLog("Error on Loading MainWindow: " + ex.Message);
                Close();
            }
        }

        /// <summary>
        /// Reports usage for the tool; failures are swallowed so statistics never block startup or
        /// a drop.
        /// </summary>
        private void SendStats(myPDMStandard2013.Standard rdStandard)
        {
            try
            {
                rdStandard.mcmyCAD.SendStat((IEdmVault5)_oVault, "DragToPDM", "myPDMtools");
            }
            catch (Exception)
            {
                // ignored
            }
        }
        
        /// <summary>
        /// Counts running processes named DragToPDM, ignoring case; the current process is one of
        /// them, so a second match means another instance is running. With three instances running,
        /// the loop returns true at the second match without scanning further.
        /// </summary>
        private bool CheckProcess()
        {
            var count = 0;

            Process[] processes = Process.GetProcesses();
            foreach (Process clsProcess in processes)
            {
                if (String.Compare(clsProcess.ProcessName, "DragToPDM", StringComparison.OrdinalIgnoreCase) == 0)
                {
                    if (count >= 1)
                    {
                        _SharedDragToPDM.Standard.myCAD_WriteInLog("Found Second Instance");
                        return true;
                    }

                    count++;
                }
            }

            return false;
        }
        
        private void ChromelessWindow_MouseEnter(object sender, MouseEventArgs e)
        {
        }

        private void ChromelessWindow_MouseLeave(object sender, MouseEventArgs e)
        {
        }

        /// <summary>
        /// Lets the borderless window be moved by dragging with the left button; DragMove throws if
        /// the button is already released, which the empty catch absorbs.
        /// </summary>
        private void ChromelessWindow_MouseDown(object sender, MouseButtonEventArgs e)
        {
            try
            {
                if (e.ChangedButton == MouseButton.Left)
                {
                    DragMove();
                }
            }
            catch
            {
                //Ignored
            }
        }

        /// <summary>
        /// The resize border is shown only while the window is active and removed when it loses
        /// focus.
        /// </summary>
        private void ChromelessWindow_Activated(object sender, EventArgs e)
        {
            ResizeBorderThickness = new Thickness(2);
        }

        private void ChromelessWindow_Deactivated(object sender, EventArgs e)
        {
            ResizeBorderThickness = new Thickness(0);
        }

        /// <summary>
        /// Handles files or folders dropped from the shell and sends them to the vault copy
        /// routine.
        /// </summary>
        private void ChromelessWindow_Drop(object sender, System.Windows.DragEventArgs e)
        {
            try
            {
                if (e.Data.GetDataPresent(System.Windows.DataFormats.FileDrop))
                {
                    string[] fileNames = (string[])e.Data.GetData(System.Windows.DataFormats.FileDrop);

                    if (fileNames != null && fileNames.Length != 0)
                    {
                        Files_ProgressBar.Visibility = Visibility.Visible;

                        var files = new List<string>();

                        foreach (var fileName in fileNames)
                        {
                            // GetAttributes throws if a dropped path no longer exists; the outer
                            // catch logs it and the whole drop is abandoned.
                            var isDirectory = System.IO.File.GetAttributes(fileName).HasFlag(FileAttributes.Directory);

                            if (isDirectory)
                            {
                                // Only files directly inside a dropped folder are added;
                                // subfolders and their contents are not searched.
                                files.AddRange(System.IO.Directory.GetFiles(fileName));
                            }
                            else
                            {
                                files.Add(fileName);
                            }
                        }

                        // The progress bar's range is the expanded file count; RuleCopy.Copy
                        // receives the bar and advances it.
                        Files_ProgressBar.Maximum = files.Count;
                        Files_ProgressBar.Value = 0;

                        SendStats(_SharedDragToPDM.Standard);
                        
                        // The handle comes from the application's main window; if there is none,
                        // the thrown InvalidOperationException is logged by the catch below.
                        RuleCopy.Copy(new WindowInteropHelper(Application.Current.MainWindow ?? throw new InvalidOperationException())
                            .Handle.ToInt32(),
                            files.ToArray(),
                            _oVault as IEdmVault15,
                            _SharedDragToPDM.Standard,
                            ref successGroup,
                            ref incorrectGroup,
                            Files_ProgressBar);

                        // Compares the cumulative error count against the count at the last
                        // prompt: if it was 2 and is now 5, the report XML is saved and the user
                        // is asked whether to open it.
                        if (incorrectGroup.GetItems.Count > oldErrorCount)
                        {
                            report.SaveXML();
                            
                            var result = MessageBox.Show(this,
                                _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ReportmessageWarning").Replace("\\r\\n",
                                    Environment.NewLine), _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ReporttitleWarning"),
                                MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (result == MessageBoxResult.Yes)
                            {
                                var tempOutput = "";
                                _SharedDragToPDM.Standard.mcStandard.ShellFile(Reportpath, ref tempOutput);
                            }
                            
                                // Records the new total so the next drop prompts only if further
                                // errors are added.
                                oldErrorCount = incorrectGroup.GetItems.Count;
                        }

                        // Rewrites the report after every drop that reached the copy step, whether
                        // or not errors were added.
                        report.CreateReport(ref Reportpath, null, ref Report, new DateTime());
                    }
                }
            }
            catch (Exception ex)
            {
                _SharedDragToPDM.Standard.myCAD_WriteInLog("Error on Copying Files: " + ex.Message);
            }
            finally
            {
                // Runs on every path, including when nothing was dropped, so the bar is always
                // hidden afterwards.
                Files_ProgressBar.Visibility = Visibility.Hidden;
            }
        }

        private void TopMost_Click(object sender, RoutedEventArgs e)
        {
            // The pin toggle directly drives whether the window stays above others.
            Topmost = TopMostButton.IsChecked;
        }

        private void Report_Click(object sender, RoutedEventArgs e)
        {
            var tempOutput = "";
            _SharedDragToPDM.Standard.mcStandard.ShellFile(Reportpath, ref tempOutput);
        }
        
        /// <summary>
        /// Topmost is turned off while the modal settings dialog is open and then set again from
        /// the pin toggle, not from its earlier value.
        /// </summary>
        private void Settings_Click(object sender, RoutedEventArgs e)
        {
            Topmost = false;
            var settings = new SettingsForm();
            settings.ShowDialog();
            Topmost = TopMostButton.IsChecked;
        }
        
        private void Close_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
        
        /// <summary>
        /// Opens the vault's root folder in the file explorer.
        /// </summary>
        private void Explore_Click(object sender, RoutedEventArgs e)
        {
            (_oVault as IEdmVault8).OpenContainingFolder(0, ((IEdmVault7)_oVault).RootFolderID);
        }

        
        /// <summary>
        /// Saves size, position and pin state under the same keys the Loaded handler reads; errors
        /// are only logged and do not cancel the close.
        /// </summary>
        private void ChromelessWindow_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                _SharedDragToPDM.Standard.mcmyCAD.SaveXMLSetting("Settings", "Width", Width.ToString(), string.Empty,
                    string.Empty, string.Empty, string.Empty);
                _SharedDragToPDM.Standard.mcmyCAD.SaveXMLSetting("Settings", "Height", Height.ToString(), string.Empty,
                    string.Empty, string.Empty, string.Empty);
                _SharedDragToPDM.Standard.mcmyCAD.SaveXMLSetting("Settings", "Left", Left.ToString(), string.Empty,
                    string.Empty, string.Empty, string.Empty);
                _SharedDragToPDM.Standard.mcmyCAD.SaveXMLSetting("Settings", "Top", Top.ToString(), string.Empty,
                    string.Empty, string.Empty, string.Empty);
                _SharedDragToPDM.Standard.mcmyCAD.SaveXMLSetting("Settings", "TopMost", Topmost.ToString(), string.Empty,
                    string.Empty, string.Empty, string.Empty);
            }
            catch (Exception ex)
            {
                _SharedDragToPDM.Standard.myCAD_WriteInLog("Error on Setting Window Size: " + ex.Message);
            }
        }

        /// <summary>
        /// Double-clicking the window opens the same settings dialog as the menu entry, with the
        /// same Topmost handling.
        /// </summary>
        private void ChromelessWindow_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            Topmost = false;
            SettingsForm settings = new SettingsForm();
            settings.ShowDialog();
            Topmost = TopMostButton.IsChecked;
        }
    }
}
