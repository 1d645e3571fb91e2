/*
 * Lets the user edit the ordered parts (sub-counters) of the SmartCounter that is current in a
 * BindingSource, shown as list view rows sorted by Level. SetupBindings must be called first: it
 * stores the binding source that every handler reads, and it redraws the list whenever the current
 * record changes. Toolbar, double-click and Delete-key handlers add, edit, delete or move parts,
 * set Modify on the current counter and rebuild the rows through FillListView. Levels are kept as
 * 1-based positions, and the first number or letter part carries no end value. Parts added or
 * edited through the dialog, and deleted parts with a non-empty Id, are also collected in three
 * internal lists.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using NLog;
using BelsaZo.Legacy;
using SmartCounterWeb.Controls.Forms;

namespace SmartCounterWeb.Controls.UserControls
{
    public partial class ucAdvancedCounter : UserControl
    {
        private static readonly Logger Logger = LogManager.GetCurrentClassLogger();

        public ucAdvancedCounter()
        {
            InitializeComponent();

            // Full-row selection lets a double-click anywhere on a row select that row's
            // sub-counter for editing.
            swflvHightCounter.FullRowSelect = true;
            swflvHightCounter.MouseDoubleClick += SwflvHightCounter_MouseDoubleClick;
        }

        private void SwflvHightCounter_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            // Only the first selected row is edited, and nothing happens when no record is loaded.
            if (bindingSource.DataSource == null || swflvHightCounter.SelectedItems.Count <= 0) return;

            var selectedSubCounter = (SmartCounter)swflvHightCounter.SelectedItems[0].Tag;
            var currentCounter = (SmartCounter)bindingSource.Current;

            switch (selectedSubCounter.Type)
            {
                case SmartCounterType.Number:
                case SmartCounterType.Char:
                case SmartCounterType.List:
                    // Number, letter and list parts are edited in the dialog; the second argument
                    // is false only for the lowest-level number or letter part.
                    var frmSimpleCounter = new frmSimpleCounter(selectedSubCounter, !IsFirstCharOrNumberSubCounter(selectedSubCounter), true);
                    if (frmSimpleCounter.ShowDialog(this) != DialogResult.OK) break;
                    selectedSubCounter = frmSimpleCounter.ModifiedSmartCounter;
                    currentCounter.Modify = true;
                    // The dialog's result is recorded in ModifiedSubCounters so outside code can
                    // persist it.
                    ModifiedSubCounters.Add(selectedSubCounter);
                    break;
                case SmartCounterType.Text:
                    string text = ClLightLibrary.GetInstance().InputBox(ClLightLibrary.GetInstance().Traduction("ucAdvancedCounter.ucAdvancedCounter.InputBoxTextCounterTitle"),
                        ClLightLibrary.GetInstance().Traduction("ucAdvancedCounter.ucAdvancedCounter.InputBoxTextCounter"),
                        selectedSubCounter.Value, this);
                    // An empty or whitespace answer counts as a cancel and leaves the text part
                    // unchanged.
                    if (string.IsNullOrWhiteSpace(text)) break;
                    selectedSubCounter.Value = text;
                    currentCounter.Modify = true;
                    break;
            }

            // Redraws in every case, including a cancelled edit.
            FillListView();
        }

        private bool IsFirstCharOrNumberSubCounter(SmartCounter subCounter)
        {
            // Only number and letter parts compete for the first position; text and list parts are
            // ignored.
            var subCounters = ((SmartCounter)bindingSource.Current).SubCounters.Where(x => x.Type == SmartCounterType.Number || x.Type == SmartCounterType.Char);
            if (subCounters == null || subCounters.Count() <= 0) return true;
            // Returns true when the part has the lowest Level among those parts. A part not yet in
            // the list is never equal to any of them, so it gets true only when the counter has no
            // number or letter parts at all.
            return subCounter == subCounters.OrderBy(x => x.Level).ToList().First();
        }

        internal BindingList<SmartCounter> AddedSubCounters = new BindingList<SmartCounter>();
        internal BindingList<SmartCounter> ModifiedSubCounters = new BindingList<SmartCounter>();
        internal BindingList<SmartCounter> DeletedSubCounters = new BindingList<SmartCounter>();

        /// <summary>
        /// The handlers below all read the stored binding source, so this must run before any of
        /// them fires.
        /// </summary>
        public void SetupBindings(ref BindingSource _bindingSource)
        {
            bindingSource = _bindingSource;

            FillListView();

            bindingSource.CurrentChanged += BindingSource_CurrentChanged;
        }

        private void BindingSource_CurrentChanged(object sender, EventArgs e)
        {
            FillListView();
        }

        private void FillListView()
        {
            swflvHightCounter.Items.Clear();
            // An unloaded source or a missing current record leaves the list empty.
            if (bindingSource.DataSource == null || bindingSource.Current == null) return;

            // Rows follow Level order, not the order of the SubCounters collection.
            foreach (var subCounter in ((SmartCounter)bindingSource.Current).SubCounters.OrderBy(x => x.Level).ToList())
            {
                var listViewItem = new ListViewItem(subCounter.Level.ToString());
                listViewItem.SubItems.Add(subCounter.Type.ToString() ?? "");
                listViewItem.SubItems.Add(subCounter.Value.ToString() ?? "");
                // Text parts have no start, step or end, so those columns stay blank.
                listViewItem.SubItems.Add(subCounter.Type == SmartCounterType.Text ? "" : subCounter.StartValue.ToString() ?? "");
                listViewItem.SubItems.Add(subCounter.Type == SmartCounterType.Text ? "" : subCounter.StepValue.ToString());
                // The level 1 part shows no end value, matching the rule that the first number or
                // letter part has none.
                listViewItem.SubItems.Add(subCounter.Level == 1 || subCounter.Type == SmartCounterType.Text ? "" : subCounter.EndValue.ToString());
                // The Tag holds the sub-counter itself, which every edit, delete and move handler
                // reads back.
                listViewItem.Tag = subCounter;

                swflvHightCounter.Items.Add(listViewItem);
            }
        }

        private void swftsbAdd_Click(object sender, EventArgs e)
        {
            if (bindingSource.DataSource == null) return;

            var currentCounter = (SmartCounter)bindingSource.Current;

            // Level is Count + 1, so the new part goes after the last existing one; for example, a
            // counter with three parts gets a new part at Level 4.
            var newSubCounter = new SmartCounter("")
            {
                Level = currentCounter.SubCounters.Count + 1,
            };

            var frmSimpleCounter = new frmSimpleCounter(newSubCounter, !IsFirstCharOrNumberSubCounter(newSubCounter), false);
            // On cancel, nothing is added and the counter is not marked modified.
            if (frmSimpleCounter.ShowDialog(this) != DialogResult.OK) return;

            currentCounter.SubCounters.Add(newSubCounter);
            currentCounter.Modify = true;
            AddedSubCounters.Add(newSubCounter);

            FillListView();
        }

        private void swfftsbDelete_Click(object sender, EventArgs e)
        {
            DeleteSelectedSubCounters();
        }

        private void DeleteSelectedSubCounters()
        {
            if (bindingSource.DataSource == null || swflvHightCounter.SelectedItems.Count <= 0) return;

            foreach (ListViewItem item in swflvHightCounter.SelectedItems)
            {
                var subCounter = (SmartCounter)item.Tag;
                if (((SmartCounter)bindingSource.Current).SubCounters.Remove(subCounter))
                {
                    // Removed parts with an empty Id are dropped without being recorded in
                    // DeletedSubCounters.
                    if (subCounter.Id != "") DeletedSubCounters.Add(subCounter);
                    swflvHightCounter.Items.Remove(item);
                    ((SmartCounter)bindingSource.Current).Modify = true;
                }
            }

            // Renumbers the remaining rows 1..n in display order; for example, deleting Level 2 of
            // levels 1, 2, 3 leaves levels 1 and 2.
            foreach (ListViewItem item in swflvHightCounter.Items)
            {
                var subCounter = (SmartCounter)item.Tag;
                subCounter.Level = swflvHightCounter.Items.IndexOf(item) + 1;
                item.SubItems[0].Text = subCounter.Level.ToString();
            }
        }

        private void swfftsbUp_Click(object sender, EventArgs e)
        {
            if (bindingSource.DataSource == null) return;
            MoveListViewItems(swflvHightCounter, MoveDirection.Up);
        }

        /// <summary>
        /// The values are the index offsets MoveListViewItems uses: -1 shifts a row up, +1 shifts
        /// it down.
        /// </summary>
        private enum MoveDirection
        {
            Up = -1,
            Down = 1
        }

        private void swfftsbDown_Click(object sender, EventArgs e)
        {
            if (bindingSource.DataSource == null) return;
            MoveListViewItems(swflvHightCounter, MoveDirection.Down);
        }

        private void MoveListViewItems(ListView sender, MoveDirection direction)
        {
            int offset = (int)direction;
            // After a move, the displaced neighbour sits at this offset from the selected row's
            // new index.
            int inverseOffset = (int)direction * -1;

            // Moves only if the block can shift: the first selected row is not at the top when
            // moving up, and the last selected row is not at the bottom when moving down.
            if (sender.SelectedItems.Count > 0
                && ((direction == MoveDirection.Down && sender.SelectedItems[sender.SelectedItems.Count - 1].Index < sender.Items.Count - 1)
                || (direction == MoveDirection.Up && sender.SelectedItems[0].Index > 0)))
            {
                var selectedItems = sender.SelectedItems.Cast<ListViewItem>().ToList();
                // Moving down starts with the lowest selected row. With selected indices 1 and 2,
                // index 2 moves to 3 and then index 1 moves to 2. Processed top-down, the first
                // move would swap the two selected rows.
                if (direction == MoveDirection.Down) selectedItems.Reverse();
                foreach (ListViewItem lvi in selectedItems)
                {
                    var line = lvi.Index + offset;
                    sender.Items.RemoveAt(lvi.Index);
                    sender.Items.Insert(line, lvi);

                    // Example, moving up from index 2: line is 1, and the neighbour pushed from
                    // index 1 is now at index 2, which is line + 1.
                    var lineInverse = (SmartCounter)sender.Items[line + inverseOffset].Tag;

                    // This is read before the Level changes, so it tells whether the neighbour was
                    // the first number or letter part before the swap. If it was and is no longer
                    // first after the swap, it gets a default end value.
                    bool isSubCounterFirstCharOrNumber = IsFirstCharOrNumberSubCounter(lineInverse);

                    // Levels follow the new display positions: here, the neighbour becomes Level
                    // 3.
                    lineInverse.Level = line + inverseOffset + 1;
                    sender.Items[line + inverseOffset].SubItems[0].Text = lineInverse.Level.ToString();

                    var selected = (SmartCounter)lvi.Tag;

                    selected.Level = line + 1;
                    if (isSubCounterFirstCharOrNumber && !IsFirstCharOrNumberSubCounter(lineInverse)) SetDefaultEndValue(ref lineInverse);
                    ((SmartCounter)bindingSource.Current).Modify = true;

                    // A selected part that became the first number or letter part loses its end
                    // value; any other part without one gets the type's default.
                    if (IsFirstCharOrNumberSubCounter(selected))
                        selected.EndValue = "";
                    else if (selected.EndValue == "") SetDefaultEndValue(ref selected);

                    lvi.SubItems[0].Text = selected.Level.ToString();
                }
            }

            // Rebuilds every row from the Levels just set. The new rows are unselected, so the
            // selection does not carry over.
            FillListView();
        }

        private void swftsAddText_Click(object sender, EventArgs e)
        {
            // The input box is prefilled with "-", and an empty or whitespace answer cancels.
            string text = ClLightLibrary.GetInstance().InputBox(
                ClLightLibrary.GetInstance().Traduction("ucAdvancedCounter.ucAdvancedCounter.InputBoxTextCounterTitle"),
                ClLightLibrary.GetInstance().Traduction("ucAdvancedCounter.ucAdvancedCounter.InputBoxAddValue"),
                "-", this);
            if (string.IsNullOrWhiteSpace(text)) return;

            // Text parts are appended after the last existing part, in the same way as parts added
            // through the dialog.
            SmartCounter subCounter = new SmartCounter("")
            {
                Type = SmartCounterType.Text,
                Value = text,
                Level = ((SmartCounter)bindingSource.Current).SubCounters.Count() + 1
            };

            ((SmartCounter)bindingSource.Current).SubCounters.Add(subCounter);
            ((SmartCounter)bindingSource.Current).Modify = true;

            FillListView();
        }

        private void swflvHightCounter_KeyDown(object sender, KeyEventArgs e)
        {
            // The Delete key does the same as the delete toolbar button.
            if (e.KeyCode == Keys.Delete) DeleteSelectedSubCounters();
        }

        private void SetDefaultEndValue(ref SmartCounter counter)
        {
            switch (counter.Type)
            {
                case SmartCounterType.Number:
                    counter.EndValue = "100";
                    break;
                case SmartCounterType.Char:
                    counter.EndValue = "Z";
                    break;
                case SmartCounterType.List:
                    // For a list part, the default end value is its last entry. The list is split
                    // on the separator characters, or on ';' when none is set, so "a;b;c" gives
                    // "c"; a missing list gives an empty string. Text parts are left unchanged.
                    counter.EndValue = counter.CustomList?.Split(counter.SeparatorList?.ToCharArray() ?? new[] { ';' }).Last() ?? "";
                    break;
            }
        }
    }
}
