/*
 * Lists the vault's user groups with a check box each and keeps
 * Shared.Options.Configuration.AccesGroupeOptions in step with the boxes. LoadData reloads the
 * options and sets the initial checks, and each check or uncheck adds or removes the group's ID at
 * once.
 */
using System.Windows.Forms;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.myPDMtools;

namespace PDMOutsourcing.Controls
{
    /// <summary>
    /// The options page of the groups allowed to change the outsourcing parameters: the vault's
    /// groups, checked when their ID is in Shared.Options.Configuration.AccesGroupeOptions, which
    /// UcOutsourcingOptions.SaveOption stores.
    /// </summary>
    public class UcOutsourcingOptionAccessGroups : UserControl
    {
        private readonly CheckedListBox swfclbGroups = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };

        public UcOutsourcingOptionAccessGroups()
        {
            Controls.Add(swfclbGroups);
            swfclbGroups.ItemCheck += swfclbGroups_ItemCheck;
        }

        /// <summary>
        /// Shows the group name in the list while keeping the group ID for the options.
        /// </summary>
        private sealed class GroupItem
        {
            public int ID;
            public string Name;
            public override string ToString() => Name;
        }

        public void LoadData(EdmVault5 vault5, myPDMtools_SaveLoadOptions<TaskConfigData> myPdMtoolsSaveLoadOptions)
        {
            Shared.PDMVault = vault5;
            // Reloading from the stored string first makes the checks reflect the vault's saved
            // options, not earlier unsaved clicks.
            Shared.Options.LoadConfigurationFromConfigString(myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_Options);
            swfclbGroups.Items.Clear();
            IEdmUserMgr5 userMgr = (IEdmUserMgr5)vault5;
            IEdmPos5 pos = userMgr.GetFirstUserGroupPosition();
            // GetNextUserGroup returns the group at pos and moves pos on; the loop stops once pos
            // is null or IsNull.
            while (pos != null && !pos.IsNull)
            {
                IEdmUserGroup5 group = userMgr.GetNextUserGroup(pos);
                swfclbGroups.Items.Add(new GroupItem { ID = group.ID, Name = group.Name }, Shared.Options.Configuration.AccesGroupeOptions.Contains(group.ID));
            }
        }

        /// <summary>
        /// ItemCheck fires before the box changes, so e.NewValue is the state being set.
        /// </summary>
        private void swfclbGroups_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            GroupItem item = (GroupItem)swfclbGroups.Items[e.Index];
            if (e.NewValue == CheckState.Checked) Shared.Options.Configuration.AccesGroupeOptions.Add(item.ID);
            else Shared.Options.Configuration.AccesGroupeOptions.Remove(item.ID);
        }
    }
}
