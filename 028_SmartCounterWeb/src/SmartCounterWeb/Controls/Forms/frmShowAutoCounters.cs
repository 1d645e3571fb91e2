/*
 * Shows a smart counter's auto counters in a paged, sortable Syncfusion grid, and lets the user
 * search, edit, add and delete them through the view model's controller. The constructor
 * translates the form, sets up the grid columns and the pager, and adds a default ascending
 * CreationDate sort; the first fetch waits until the form is shown. Every refresh goes through
 * LoadAutoCounters. It asks the server for the filtered total to size the pager, then for one page
 * of rows starting at a given row. Paging, sorting, page-size edits, searches, edits, deletions
 * and additions all end by calling it again, and OK saves the page size to the XML settings.
 */
using LorveRo;
using NLog;
using BelsaZo.Legacy;
using SmartCounterWeb.ViewModel;
using Syncfusion.WinForms.Core.Utils;
using Syncfusion.WinForms.DataGrid;
using Syncfusion.WinForms.DataGrid.Enums;
using Syncfusion.WinForms.DataGrid.Events;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace SmartCounterWeb.Controls.Forms
{
    public partial class frmShowAutoCounters : Form
    {
        /// <summary>
        /// Overlay placed over the grid's table control while a server call runs; loading, editing
        /// and deleting share this one instance.
        /// </summary>
        BusyIndicator busyIndicator = new BusyIndicator();
        private SmartCounter smartCounter;
        private SmartCounterViewModel viewModel;
        private static readonly Logger Logger = LogManager.GetCurrentClassLogger();
        /// <summary>
        /// Bound as the grid's data source; it is cleared and refilled on each load, so it only
        /// ever holds the current page.
        /// </summary>
        ObservableCollection<AutoCounters> autoCountersCollection = new ObservableCollection<AutoCounters>();

        public frmShowAutoCounters(SmartCounter smartCounterWeb, SmartCounterViewModel viewModel)
        {
            InitializeComponent();

            this.Shown += FrmShowAutoCounters_Shown;

            swfpbLoading.Visible = false;

            smartCounter = smartCounterWeb;
            this.viewModel = viewModel;

            Logger.Trace("frmShowAutoCounters tracing construction object : {@SmartCounterWeb} - {@SmartCounterViewModel}",
                smartCounterWeb, viewModel);

            // With either argument null the constructor stops here, skipping translation, grid and
            // pager setup and event wiring; the Shown handler is already attached.
            if (smartCounter == null || viewModel == null)
            {
                Logger.Debug("Impossible to load Auto Counters in frmShowAutoCounters : SmartCounter or viewModel null.");

                return;
            }

            ClLightLibrary.GetInstance().TraductionsForm(this, this, null);

            Logger.Trace("Loading AutoCouters");

            swftsAddAutoCounter.ToolTipText = ClLightLibrary.GetInstance().Traduction
                ("msg085");

            // SmartFit with AllCells sizes each column to the widest content among all its cells.
            sfDataGrid1.AutoSizeController.AutoSizeCalculationMode = AutoSizeCalculationMode.SmartFit;
            sfDataGrid1.AutoSizeColumnsMode = AutoSizeColumnsMode.AllCells;
            sfDataGrid1.AllowDeleting = true;

            // Columns are addressed by position: 0 is the name, 1 the value and 2 the creation
            // date. Only name and creation date can be sorted, matching the two sort fields
            // LoadAutoCounters sends to the server.
            sfDataGrid1.Columns[0].HeaderText = ClLightLibrary.GetInstance().Traduction
                ("SmartCounter.AutoCounters.ColumnName");
            sfDataGrid1.Columns[0].AllowSorting = true;

            sfDataGrid1.Columns[1].HeaderText = ClLightLibrary.GetInstance().Traduction
                ("SmartCounter.AutoCounters.Value");

            sfDataGrid1.Columns[2].HeaderText = ClLightLibrary.GetInstance().Traduction
                ("SmartCounter.AutoCounters.CreationDate");
            sfDataGrid1.Columns[2].AllowSorting = true;

            // Sorting is done server side, so each sort change reloads the current page instead of
            // letting the grid reorder its single page.
            sfDataGrid1.SortColumnsChanging += SfDataGrid1_SortColumnsChanging;
            sfDataGrid1.RecordDeleted += SfDataGrid1_RecordDeleted;
            sfDataGrid1.CurrentCellEndEdit += SfDataGrid1_CurrentCellEndEdit;
            sfDataGrid1.SelectionChanged += SfDataGrid1_SelectionChanged;

            // The counter is fetched off the UI thread. The continuation runs on the captured
            // synchronization context, so it may touch the grid, and it groups rows by Name for
            // ListOfCounter counters.
            Task.Run(() => viewModel.Controller.GetCounterById(smartCounter.Id)).ContinueWith(result =>
            {
                if (result.Result.Type == SmartCounterType.ListOfCounter)
                {
                    sfDataGrid1.GroupColumnDescriptions.Add(new GroupColumnDescription()
                    {
                        ColumnName = nameof(AutoCounters.Name)
                    });
                }

            }, TaskScheduler.FromCurrentSynchronizationContext());

            //Number of row
            int userPageSize = 10;
            // Page size comes from the UserPageSize setting. An empty value keeps 10, a value of 0
            // or below logs a warning and keeps 10, and "25" gives 25.
            string pageSizeSetting = ClLightLibrary.GetInstance().GetXMLSetting("Variables", "UserPageSize",
                "", Shared.Version, Shared.AppName);
            if (!string.IsNullOrWhiteSpace(pageSizeSetting))
            {
                int pageSize = Convert.ToInt32(pageSizeSetting);
                if (pageSize <= 0)
                {
                    Logger.Warn($"Couldn't get UserPageSize DataSetting. Returning to default");
                }
                else
                {
                    userPageSize = pageSize;
                }
            }

            // The numeric box holds the page size that the pager uses and that OK saves.
            swfnudPagingSize.Value = userPageSize; //Default
            swfnudPagingSize.Text = userPageSize.ToString();

            //Pager
            sfDataPager1.AllowOnDemandPaging = true;
            // With on-demand paging the pager only raises PageIndexChanging and the code supplies
            // the rows; PageCount is filled in by LoadAutoCounters.
            sfDataPager1.PageSize = (int)swfnudPagingSize.Value;
            sfDataPager1.SelectedPageIndex = 0;
            sfDataPager1.PageIndexChanging += SfDataPager1_PageIndexChanging;
            sfDataPager1.ShowNavigationTextBox = true;

            //default sorting
            var sortDesc = new SortColumnDescription();
            // LoadAutoCounters reads SortColumnDescriptions[0], so this default gives the first
            // load an entry to read.
            sortDesc.ColumnName = nameof(AutoCounters.CreationDate);
            sortDesc.SortDirection = ListSortDirection.Ascending;
            sfDataGrid1.SortColumnDescriptions.Add(sortDesc);

        }

        private void SfDataGrid1_SortColumnsChanging(object sender, SortColumnsChangingEventArgs e)
        {
            // The start row is the page index times the page size: page 2 at size 10 reloads from
            // row 20.
            LoadAutoCounters(sfDataPager1.SelectedPageIndex * sfDataPager1.PageSize);

        }

        private void SfDataGrid1_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Delete is only enabled while a row is selected.
            swftsDelete.Enabled = sfDataGrid1.SelectedItem != null;

        }

        private void SfDataPager1_PageIndexChanging(object sender, Syncfusion.WinForms.DataPager.Events.PageIndexChangingEventArgs e)
        {
            // During the changing event SelectedPageIndex still holds the old page, so the new
            // index is used: page 3 at size 10 starts at row 30.
            LoadAutoCounters(e.NewPageIndex * sfDataPager1.PageSize);
        }

        private async void FrmShowAutoCounters_Shown(object sender, EventArgs e)
        {
            // Loading waits for Shown so the grid's handle exists and the busy indicator can
            // attach to it.
            LoadAutoCounters(0);
        }

        /// <summary>
        /// Reloads the page starting at startRowIndex. It first sizes the pager from the filtered
        /// count, then fetches that page with the grid's first sort column and direction and the
        /// search text, and rebinds the grid to the refilled collection.
        /// </summary>
        private async Task LoadAutoCounters(int startRowIndex)
        {
            //Activating busy indicator
            if (sfDataGrid1.TableControl.IsHandleCreated)
            {
                // Before the handle exists the indicator is not shown, though Hide is still called
                // at the end.
                busyIndicator.Show(sfDataGrid1.TableControl);
            }

            try
            {
                var counts = await viewModel.Controller.GetAutoCounterCount(smartCounter.Id, this.swftbSearch.Text);
                // For example, 23 counters at page size 10 give ceil(2.3) = 3 pages, and 0
                // counters give 0 pages.
                int pageCount = (int)Math.Ceiling((double)counts / sfDataPager1.PageSize);

                sfDataPager1.NumericButtonCount = 6;
                sfDataPager1.PageCount = pageCount;

                sfDataPager1.Refresh();

                // Only the first sort description counts, and any column other than CreationDate
                // sorts by Name.
                Field sortField = Field.Name;
                if (sfDataGrid1.SortColumnDescriptions[0].ColumnName == nameof(AutoCounters.CreationDate))
                {
                    sortField = Field.CreationDate;
                }
                if (sfDataGrid1.SortColumnDescriptions[0].ColumnName == nameof(AutoCounters.Name))
                {
                    sortField = Field.Name;
                }
                bool isAscSorted = sfDataGrid1.SortColumnDescriptions[0].SortDirection == ListSortDirection.Ascending;

                // The same search text goes to the count and page queries, so the page count
                // matches the filtered rows.
                var counters = await viewModel.Controller.GetAutoCounters(smartCounter.Id, startRowIndex,
                sfDataPager1.PageSize, sortField, isAscSorted, swftbSearch.Text);

                autoCountersCollection.Clear();
                // Each returned item's Value is a sequence of counters, and these are flattened in
                // order into one list.
                foreach (var autoCount in counters.SelectMany(d => d.Value).ToList())
                {
                    autoCountersCollection.Add(autoCount);
                }

                //Resetting datasource
                sfDataGrid1.DataSource = null;
                // Clearing the source first makes the grid bind anew to the same collection
                // instance.
                sfDataGrid1.DataSource = autoCountersCollection;

                // Rebinding can change the selection, so the delete button state is recomputed.
                swftsDelete.Enabled = sfDataGrid1.SelectedItem != null;
            }
            catch (ApiException ex)
            {
                // API errors are shown through Shared.HandleApiException; any other error shows
                // its raw message.
                MessageBox.Show(this, Shared.HandleApiException(ex), Shared.AppName,
                               MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, ex.Message, Shared.AppName,
                   MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

            // Reached after success and after a handled error alike.
            busyIndicator.Hide();
        }

        private async void SfDataGrid1_CurrentCellEndEdit(object sender, CurrentCellEndEditEventArgs e)
        {
            // The row object already holds the edited value; it is sent to the server, then the
            // page is reloaded to show the stored state.
            var autoCounter = (e.DataRow.RowData as AutoCounters);

            if (sfDataGrid1.TableControl.IsHandleCreated)
            {
                busyIndicator.Show(sfDataGrid1.TableControl);
            }

            try
            {
                await viewModel.Controller.UpdateAutoCounter(autoCounter);

                LoadAutoCounters(sfDataPager1.SelectedPageIndex * sfDataPager1.PageSize);
            }
            catch (ApiException ex)
            {
                MessageBox.Show(this, Shared.HandleApiException(ex), Shared.AppName,
                               MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, ex.Message, Shared.AppName,
                   MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

            busyIndicator.Hide();
        }

        private async void SfDataGrid1_RecordDeleted(object sender, RecordDeletedEventArgs e)
        {
            // Each deleted item is confirmed and sent to the server, then the page is reloaded so
            // declined rows reappear.
            foreach (var item in e.Items.OfType<AutoCounters>().ToList())
            {
                // Deletions are awaited one at a time, so their confirmation dialogs appear in
                // turn.
                await DeleteAutoCounter(item);
            }

            await LoadAutoCounters(sfDataPager1.SelectedPageIndex * sfDataPager1.PageSize);
        }

        private async Task DeleteAutoCounter(AutoCounters autoCounters)
        {
            // Traduction2 inserts the counter's name into the warning. Answering No returns before
            // any server call or busy indicator.
            if (MessageBox.Show(this,
                                ClLightLibrary.GetInstance().Traduction2("SmartCounter.Msg.WarningDeleteCounter", autoCounters.Name),
                               Shared.AppName,
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Exclamation)
            == DialogResult.No)
            {
                return;
            }

            if (sfDataGrid1.TableControl.IsHandleCreated)
            {
                busyIndicator.Show(sfDataGrid1.TableControl);
            }

            try
            {
                // After a deletion, the current page is reloaded.
                await viewModel.Controller.DeleteAutoCounter(autoCounters);

                LoadAutoCounters(sfDataPager1.SelectedPageIndex * sfDataPager1.PageSize);
            }
            catch (ApiException ex)
            {
                MessageBox.Show(this, Shared.HandleApiException(ex), Shared.AppName,
                               MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }

            busyIndicator.Hide();
        }

        private async void swftsAddAutoCounter_Click(object sender, EventArgs e)
        {
            var caption = ClLightLibrary.GetInstance().Traduction("SmartCounter.InputBox.AutoCounterName");

            // An empty or whitespace name cancels the add.
            var autoCounterName = ClLightLibrary.GetInstance().InputBox(caption, caption, "", this);

            if (string.IsNullOrWhiteSpace(autoCounterName))
            {
                return;
            }

            try
            {
                // API errors are shown in a message box, while other exceptions are rethrown to
                // the caller.
                await viewModel.AddAutoCounter(smartCounter, autoCounterName);
            }
            catch (ApiException ex)
            {
                MessageBox.Show(this, Shared.HandleApiException(ex), Shared.AppName,
                               MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception)
            {
                throw;
            }

            // The view returns to the first page. On page 0 it reloads directly; otherwise
            // MoveToFirstPage leads to the PageIndexChanging handler, which reloads.
            if (sfDataPager1.SelectedPageIndex == 0)
            {
                LoadAutoCounters(0);
            }
            else
            {
                sfDataPager1.MoveToFirstPage();
            }
        }

        private void OK_Button_Click(object sender, EventArgs e)
        {
            // The constructor reads this setting back the next time the form opens.
            ClLightLibrary.GetInstance().SaveXMLSetting("Variables", "UserPageSize", swfnudPagingSize.Value.ToString(),
            Shared.Version, Shared.AppName);

            DialogResult = DialogResult.OK;
            Close();
        }

        private void swftsDelete_Click(object sender, EventArgs e)
        {
            // Deletes the current item, prompting first, then selects the first row.
            DeleteAutoCounter(sfDataGrid1.CurrentItem as AutoCounters);
            sfDataGrid1.SelectedIndex = 0;
        }

        private void swfnudPagingSize_Leave(object sender, EventArgs e)
        {
            // A page-size change applies when focus leaves the box.
            UpdatePageSize();
        }

        private void swfnudPagingSize_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                // It also applies when Return is pressed.
                UpdatePageSize();
            }
        }

        private void UpdatePageSize()
        {
            int pageSize = Convert.ToInt32(swfnudPagingSize.Value);

            sfDataPager1.PageSize = pageSize;
            // The view restarts at row 0, since the old start row may lie past the last page at
            // the new size.
            LoadAutoCounters(0);
        }

        private void swfbSearch_Click(object sender, EventArgs e)
        {
            // A search can shrink the page count, so results start at the first row.
            LoadAutoCounters(0);
        }

        private void swftbSearch_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                // Return in the search box starts the same search.
                LoadAutoCounters(0);
            }
        }
    }
}
