/*
 * Holds the outsourcing option settings as a serializable object that raises PropertyChanged so a
 * bound view can refresh. Only the menu path, menu activation, compression, edit-right and filter
 * setters notify. The zip name and path, the condition list and the access group set are assigned
 * silently. The event is kept out of serialization, so subscribers are not saved with the options.
 */
using PDMOutsourcing.Objects;
using myPDMStandard2013.Talsaro.ePDMCore.Library;
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace PDMOutsourcing
{
    [Serializable]
    public class OutsourcingOptionData : INotifyPropertyChanged
    {
        //variables
        #region Variables
            string _contextualMenuPath = @"myPDMtools\PDMOutsourcing";
            bool _activateContextualMenu = false;
            bool _isFileCompressedOnExport = false;
            string _cfnFolderZipFileName = "|I#name|";
            string _cfnFolderZipFilePath = "%MyDocuments%";
            /// <summary>
            /// Starts as an empty list, so readers can enumerate it at once unless a caller assigns
            /// null through Conditions.
            /// </summary>
            List<Condition> _conditions = new List<Condition>();
            bool _userEditParamRight = false;
            /// <summary>
            /// A HashSet keeps each group id once; adding an id twice leaves a single entry.
            /// </summary>
            HashSet<int> _accesGroupeOptions = new HashSet<int>();
            bool _filterFiles = false;
        #endregion

        /// <summary>
        /// The field target puts NonSerialized on the event's hidden delegate field, without which
        /// serialization would try to write every subscribed handler.
        /// </summary>
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        //fonctions
        #region Fonctions
            void NotifyPropertyChanged(String info)
            {
                // The event field is null while nobody subscribes, and invoking it then would
                // throw a NullReferenceException.
                if (PropertyChanged != null)
                {
                    PropertyChanged(this, new PropertyChangedEventArgs(info));
                }
            }
        #endregion

        //properties
        #region Properties
            public string ContextualMenuPath
            {
                get => _contextualMenuPath;
                set
                {
                    _contextualMenuPath = value;
                    NotifyPropertyChanged("ContextualMenuPath");
                }
            }
            public bool ActivateContextualMenu
            {
                get => _activateContextualMenu;
                set
                {
                    _activateContextualMenu = value;
                    NotifyPropertyChanged("ActivateContextualMenu");
                }
            }
            public bool IsFileCompressedOnExport
            {
                get => _isFileCompressedOnExport;
                set
                {
                    _isFileCompressedOnExport=value;
                    NotifyPropertyChanged("IsFileCompressedOnExport");
                }
            }
            public string CfnFolderZipFileName
            {
                get => _cfnFolderZipFileName;
                // Unlike the notifying properties, this setter raises no PropertyChanged, so a
                // bound view keeps showing the old value until it reads again.
                set => _cfnFolderZipFileName = value;
            }
            public string CfnFolderZipFilePath
            {
                get => _cfnFolderZipFilePath;
                set => _cfnFolderZipFilePath = value;
            }
            public bool UserEditParamRight
            {
                get => _userEditParamRight;
                set
                {
                    _userEditParamRight = value;
                    NotifyPropertyChanged("UserEditParamRight");
                }
            }
            public bool FilterFiles
            {
                get => _filterFiles;
                set
                {
                    _filterFiles = value;
                    NotifyPropertyChanged("FilterFiles");
                }
            }
            public List<Condition> Conditions
            {
                get => _conditions;
                // Replacing the list or adding conditions to it raises no notification.
                set => _conditions = value;
            }
            public HashSet<int> AccesGroupeOptions
            {
                get => _accesGroupeOptions;
                set => _accesGroupeOptions = value;
            }
        #endregion
    }
}
