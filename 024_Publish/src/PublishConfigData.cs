/*
 * Holds the publishing settings: app and certificate identifiers, tenant, SharePoint site and
 * folder paths, file-name templates, viewer credentials, variable mappings and the publish type.
 * The class is serializable, so these settings can be stored and read back as one object. Most
 * setters store the value and then raise PropertyChanged with the property's own name, so bound
 * controls can refresh. The template properties and MappingVariables only store the value and
 * raise nothing. SharePointURL is the only setter that changes the value it is given.
 */
using Microsoft.SharePoint.Client;
using Newtonsoft.Json;
using RestSharp;
using System;
using System.ComponentModel;
using System.IO.Compression;
using System.Windows.Forms;
using System.Security.Cryptography.X509Certificates;
using System.Net.NetworkInformation;
using Microsoft.Win32;
using Microsoft.SharePoint.Client.Search.Query;
using System.Xml.Schema;

namespace Publish
{
    [Serializable]
    public class PublishConfigData : INotifyPropertyChanged
    {
        /// <summary>
        /// The attribute applies to the event's backing delegate field, so subscribers such as
        /// bound controls are left out when the settings are serialized.
        /// </summary>
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Passes the property name as given, and binding matches on it, so each caller must pass
        /// its property's exact name. With no subscribers, the null-conditional call does nothing.
        /// </summary>
        private void NotifyPropertyChanged(String info)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(info));
        }

        private bool _useCustomPathAndVariables = false;
        private bool _findFileBySourceFile = false;
        private bool _saveFileURL = false;


        private string _appId = "";
        private string _certificateThumbprint = "";
        private string _tenantId = "";
        private string _sharePointURL = "";
        /// <summary>
        /// These three defaults are templates containing |I#...| tokens, kept exactly as written
        /// here and replaced only by assignment.
        /// </summary>
        private string _cfnSourceFileName = "|I#name|.PDF";
        private string _cfnSourceFileLocation = @"|I#absolutedirectory|\PDF";
        private string _cfnSharePointCustomLocation = @"|I#relativedirectory|\|I#name|";
        private string _rootSPFolderPath = "";
        private string _rootSPSite = "";
        private string _saveFileURLVariableName = "";
        private string _loginM3DV = "";
        private string _passwordM3DV = "";
        private bool _my3DViewerCredsValidated = false;
        /// <summary>
        /// An empty array rather than null, so callers can enumerate the mappings before any are
        /// assigned.
        /// </summary>
        private Tuple<string, string>[] _mappingVariables = new Tuple<string, string>[0];
        private PublishType _publishType;

        public bool UseCustomPathAndVariables
        {
            get { return _useCustomPathAndVariables; }
            set { _useCustomPathAndVariables = value; NotifyPropertyChanged("UseCustomPathAndVariables"); }
        }
        public bool FindFileBySourceFile
        {
            get { return _findFileBySourceFile; }
            set { _findFileBySourceFile = value; NotifyPropertyChanged("FindFileBySourceFile"); }
        }

        public bool SaveFileURL
        {
            get { return _saveFileURL; }
            set { _saveFileURL = value; NotifyPropertyChanged("SaveFileURL"); }
        }
        public string AppId { get => _appId; set { _appId = value; NotifyPropertyChanged("AppId"); } }

        public string CertificateThumbprint { get => _certificateThumbprint; set { _certificateThumbprint = value; ; NotifyPropertyChanged("CertificateThumbprint"); } }

        public string TenantId { get => _tenantId; set { _tenantId = value; ; NotifyPropertyChanged("TenantId"); } }

        public string SharePointURL
        {
            get => _sharePointURL;
            set
            {
                string sharePointURL = value;

                // The check only decides whether to trim. TrimEnd then removes every trailing
                // slash, so "site/a//" is stored as "site/a". Null and empty values are stored
                // unchanged.
                if (!string.IsNullOrEmpty(value) && value[value.Length - 1] == '/')
                    sharePointURL = sharePointURL.TrimEnd('/');

                _sharePointURL = sharePointURL; ;
                NotifyPropertyChanged("SharePointURL");
            }
        }
        /// <summary>
        /// Unlike most of the properties above, these three setters raise no PropertyChanged, so a
        /// bound view is not told when they change.
        /// </summary>
        public string CfnSourceFileName { get => _cfnSourceFileName; set { _cfnSourceFileName = value; } }
        public string CfnSourceFileLocation { get => _cfnSourceFileLocation; set { _cfnSourceFileLocation = value; } }
        public string CfnSharePointCustomLocation { get => _cfnSharePointCustomLocation; set { _cfnSharePointCustomLocation = value; } }
        public string RootSPFolderPath { get => _rootSPFolderPath; set { _rootSPFolderPath = value; NotifyPropertyChanged("RootSPFolderPath"); } }
        public string RootSPSite { get => _rootSPSite; set { _rootSPSite = value; NotifyPropertyChanged("RootSPSite"); } }

        public string SaveFileURLVariableName { get => _saveFileURLVariableName;
            set
            {
                _saveFileURLVariableName = value; NotifyPropertyChanged("SaveFileURLVariableName"); }
            }

        public string LoginM3DV { get => _loginM3DV; set { _loginM3DV = value; NotifyPropertyChanged("LoginM3DV"); } }
        public string PasswordM3DV { get => _passwordM3DV; set { _passwordM3DV = value; NotifyPropertyChanged("PasswordM3DV"); } }
        public bool My3DViewerCredsValidated { get => _my3DViewerCredsValidated; set { _my3DViewerCredsValidated = value; NotifyPropertyChanged("My3DViewerCredsValidated"); } }

        public PublishType PublishType { get => _publishType; set { _publishType = value; NotifyPropertyChanged("PublishType");  } }
        /// <summary>
        /// This getter returns the stored array itself. The setter raises no notification, and
        /// changing elements in the array does not either.
        /// </summary>
        public Tuple<string, string>[] MappingVariables { get => _mappingVariables; set => _mappingVariables = value; }
    }
}
