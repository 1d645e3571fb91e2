/*
 * Provides a card action command with a settings dialog and a run step that share the action's
 * serialized setting string. Config loads that string into the dialog and writes it back on OK.
 * Run uses the first command data entry to look up the selected file and folder, then hands them
 * and the stored settings to StartModel.
 */
using System;
using System.Windows.Forms;
using EPDM.Interop.epdm;

using CardActions;
using myPDMStandard2013;


namespace Start
{
    [Serializable]
    public class CardActionsCommandStart : ICardActionsCommand
    {

        public string CommandName => command.ToString();

        public int IconIndex => 4;

        public int IconHoverIndex => 4;

        public ECardActionsCommands Command => command;

        /// <summary>
        /// CommandName and Command both read this fixed value.
        /// </summary>
        private ECardActionsCommands command = ECardActionsCommands.eConfig;

        public bool CommandConditionAvailable 
        {
            get 
            {
                return true;
            }
        }
        /// <summary>The Start settings in a dialog; OK writes them back to the action.</summary>
        public Form Config(CardAction action, Standard standard, EdmVault5 vault)
        {
            ucStartConfig ucStartConfig = new ucStartConfig();
            CardActions.Forms.CommandConfigForm frm = new CardActions.Forms.CommandConfigForm(ucStartConfig, action);
            // The dialog starts from the action's current settings, so reopening shows earlier
            // values.
            ucStartConfig.LoadData(action.SerializedActionSetting, vault, standard);
            // Only OK writes back; closing otherwise leaves the stored settings unchanged.
            frm.OkButton.Click += (s, e) => { action.SerializedActionSetting = ucStartConfig.StoreData(); };
            return frm;
        }

        public bool Run(CardAction action, Standard standard, ref EdmCmd poCmd, ref EdmCmdData[] ppoData, ref object mpoExtra, ref RunData runData)
        {
            action.ActionStatus = ActionStatus.eInvoked;

            try
            {
                IEdmVault11 vault = (IEdmVault11)poCmd.mpoVault;
                IEdmFile5 aSelFile=null;

                // An ID of zero means no file, so aSelFile stays null while the folder is still
                // resolved.
                if (ppoData[0].mlObjectID1 != 0)
                {
                    aSelFile = (IEdmFile5)vault.GetObject(EdmObjectType.EdmObject_File, ppoData[0].mlObjectID1);
                }
                IEdmFolder5 aSelFolder = (IEdmFolder5)vault.GetObject(EdmObjectType.EdmObject_Folder, ppoData[0].mlObjectID2);

                StartModel startModelInstance = new StartModel(action.SerializedActionSetting, (EdmVault5)vault, standard);
                startModelInstance.RunStart(aSelFile, aSelFolder);

                action.ActionStatus = ActionStatus.eFinished;
                return true;
            }
            catch (Exception)
            {
                // The exception is rethrown unchanged, so ActionStatus stays eInvoked after a
                // failure.
                throw;
            }
        }
    }
}
