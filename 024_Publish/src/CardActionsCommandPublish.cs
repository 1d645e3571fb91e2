/*
 * Implements a card-action command that publishes one ePDM file. Config builds a settings form
 * around a publish-options control, which reads and writes the action's serialized settings
 * string. Run reads that same string into a PublishAction. It resolves the target file and folder
 * from the first command data entry and sends them to the SharePoint or my3DViewer routine chosen
 * by the configured publish type. The action's status moves from Processing to Complete or Failed.
 */
#region

using System;
using CardActions;
using myPDMStandard2013.Talsaro.ePDMCore.Library;
using Publish.Controls;

#endregion

namespace Publish
{
    [Serializable]
    public class CardActionsCommandPublish : ICardActionsCommand
    {

        #region Propiedades

        /// <summary>
        /// Fixed identity of this command; CommandName and Command both derive from it.
        /// </summary>
        private ECardActionsCommands command = ECardActionsCommands.Publish;

        public string CommandName
        {
            get { return command.ToString(); }
        }

        /// <summary>
        /// Normal and hover icons both use image index 3.
        /// </summary>
        public int IconIndex
        {
            get { return 3; }
        }

        public int IconHoverIndex
        {
            get { return 3; }
        }

        public ECardActionsCommands Command
        {
            get { return command; }
        }

        /// <summary>
        /// No condition is checked, so the command is always offered.
        /// </summary>
        public bool CommandConditionAvailable
        {
            get { return true; }
        }

        #endregion Propiedades

        public System.Windows.Forms.Form Config(CardAction action, myPDMStandard2013.Standard standard, EPDM.Interop.epdm.EdmVault5 vault) 
        {
            ucPublishOptions ucPublishOptions = new ucPublishOptions();
            CardActions.Forms.CommandConfigForm frm = new CardActions.Forms.CommandConfigForm(ucPublishOptions, action);
            
            // The control is filled from the action's stored settings and given the form's OK
            // button.
            ucPublishOptions.LoadData(action.SerializedActionSetting, vault, standard, "", "", frm.OkButton);
            // Settings are serialized back into the action only when OK is clicked; cancelling
            // keeps the previous string.
            frm.OkButton.Click += (e, s) => { action.SerializedActionSetting = ucPublishOptions.StoreData(); };
            
            return frm;
        }

        public bool Run(CardAction action, myPDMStandard2013.Standard standard, ref EPDM.Interop.epdm.EdmCmd poCmd, ref EPDM.Interop.epdm.EdmCmdData[] ppoData, ref object mpoExtra, ref RunData runData)
        {
            //Devuelve true si todo va bien
            bool LanriroResult = false;
            //Pone la acción en status "procesando"
            action.ActionStatus = ActionStatus.Processing;

            try
            {
                EPDM.Interop.epdm.EdmVault5 Vault = (EPDM.Interop.epdm.EdmVault5)poCmd.mpoVault;
                // Only the first data entry is used: mlObjectID1 is read as the file ID and
                // mlObjectID2 as its folder ID.
                EPDM.Interop.epdm.IEdmFile5 currentFile = (EPDM.Interop.epdm.IEdmFile5)Vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, ppoData[0].mlObjectID1);
                EPDM.Interop.epdm.IEdmFolder5 currentFolder = (EPDM.Interop.epdm.IEdmFolder5)Vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, ppoData[0].mlObjectID2);
                action.ePDMFile = new myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile((EPDM.Interop.epdm.IEdmVault11)poCmd.mpoVault, (EPDM.Interop.epdm.IEdmFile6)currentFile, currentFolder);
                // Single-element list, since both publish routines take a list; the SharePoint one
                // receives it by reference.
                var ePDMFiles = new System.Collections.Generic.List<myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile> { action.ePDMFile };


                PublishAction publishAction = new PublishAction(action.SerializedActionSetting, Vault, standard);

                // Any other publish type leaves the result false, so the action ends as Failed.
                switch (publishAction.TaskOptions.Configuration.PublishType)
                {
                    case PublishType.SharePoint:
                        LanriroResult = publishAction.ProcessPublishSPAction(ref ePDMFiles);
                        break;

                    case PublishType.my3DViewer:
                        LanriroResult = publishAction.ProcessPublishM3DVAction(ePDMFiles);
                        break;
                }

                if (!LanriroResult)
                {
                    action.ActionStatus = ActionStatus.Failed;
                    // The error text is the first file's Comment, or null if that entry is null.
                    action.Error = ePDMFiles[0]?.Comment;
                }
            }
            catch (Exception)
            {
                // Exceptions propagate unchanged, and the status stays Processing.
                throw;
            }

            if (LanriroResult)
                action.ActionStatus = ActionStatus.Complete;

            return LanriroResult;
        }
    }
}
