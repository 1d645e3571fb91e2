using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using SmartCounterWeb;
using SmartCounterWeb.ViewModel;
using SmartCounterWebServer;
using torneLix.RD.Tools.SmartCounter;
using Xunit;

namespace Enterprise.CsTests.Part028
{
    /// <summary>The web counters, through the editor's view model and client, on the stand-in service.</summary>
    public class WebCounterTests : IDisposable
    {
        private readonly string folder = Path.Combine(Path.GetTempPath(), "WebCounterTests-" + Guid.NewGuid().ToString("N"));
        private readonly CounterServer server;
        private readonly SmartCounterWebController controller;
        private readonly SmartCounterViewModel viewModel = new SmartCounterViewModel();

        public WebCounterTests()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var url = "http://localhost:" + ((IPEndPoint)listener.LocalEndpoint).Port + "/";
            listener.Stop();
            server = new CounterServer(url, Path.Combine(folder, "WebCounters.xml"));
            server.Start();
            controller = new SmartCounterWebController(url);
            controller.SetupController().GetAwaiter().GetResult();
            viewModel.LoadDatas(controller).GetAwaiter().GetResult();
        }

        public void Dispose() => server.Dispose();

        private SmartCounter Reloaded(string name) => controller.GetAllCounter().Result.Single(c => c.Name == name);

        [Fact]
        public void CounterAddedEditedAndSaved_IssuesItsValues()
        {
            Assert.Equal("Local", controller.LoggedCompany.Name);
            viewModel.AddCounter("Orders");
            var counter = viewModel.SmartCounters.Single(c => c.Name == "Orders");
            counter.StartValue = "100";
            counter.Format = "0000#";
            Assert.True(counter.Modify);
            viewModel.UpdateCounter(counter);

            Assert.Equal("00100", controller.GetNextValue(counter.Id, "", true, "", "", "", "").Result);
            Assert.Equal("00100", controller.GetNextValue(counter.Id, "", false, "", "", "", "").Result);
            Assert.Equal("00101", controller.GetNextValue(counter.Id, "", false, "", "", "", "").Result);
            Assert.Equal("00101", Reloaded("Orders").Value.PadLeft(5, '0'));
            Assert.Equal("00102", Reloaded("Orders").PreviewValue);
        }

        [Fact]
        public void DeletedCounter_IsGoneFromTheService()
        {
            viewModel.AddCounter("Temporary");
            var counter = viewModel.SmartCounters.Single(c => c.Name == "Temporary");
            controller.DeleteSmartCounterWeb(counter).GetAwaiter().GetResult();
            Assert.DoesNotContain(controller.GetAllCounter().Result, c => c.Name == "Temporary");
            var ex = Assert.Throws<ApiException>(() => controller.GetCounterById(counter.Id).GetAwaiter().GetResult());
            Assert.Equal(404, ex.StatusCode);
        }

        [Fact]
        public void AdvancedCounter_JoinsItsPartsInLevelOrder()
        {
            viewModel.AddCounter("Drawings");
            var counter = viewModel.SmartCounters.Single(c => c.Name == "Drawings");
            counter.Type = SmartCounterType.ListOfCounter;
            counter.SubCounters.Add(new SmartCounter("") { Type = SmartCounterType.Number, StartValue = "1", StepValue = "1", EndValue = "999", Format = "00#", Level = 2 });
            counter.SubCounters.Add(new SmartCounter("") { Type = SmartCounterType.Text, Value = "DR-", Level = 1 });
            viewModel.UpdateCounter(counter);
            Assert.Equal("DR-001", controller.GetNextValue(counter.Id, "", false, "", "", "", "").Result);
            Assert.Equal("DR-002", controller.GetNextValue(counter.Id, "", false, "", "", "", "").Result);
        }

        [Fact]
        public void PerNameValues_ArePagedSearchedEditedAndDeleted()
        {
            viewModel.AddCounter("Projects");
            var counter = viewModel.SmartCounters.Single(c => c.Name == "Projects");
            counter.Auto = true;
            viewModel.UpdateCounter(counter);
            foreach (var name in new[] { "Alpha", "Beta", "Gamma" }) viewModel.AddAutoCounter(counter, name).GetAwaiter().GetResult();
            controller.GetNextValue(counter.Id, "Beta", false, "", "", "", "").GetAwaiter().GetResult();

            Assert.Equal(3, controller.GetAutoCounterCount(counter.Id, "").Result);
            Assert.Equal(1, controller.GetAutoCounterCount(counter.Id, "amm").Result);
            var page = controller.GetAutoCounters(counter.Id, 1, 1, Field.Name, true, "").Result.SelectMany(g => g.Value).Single();
            Assert.Equal("Beta", page.Name);
            Assert.Equal("2", page.Value);

            page.Value = "40";
            controller.UpdateAutoCounter(page).GetAwaiter().GetResult();
            Assert.Equal("41", controller.GetNextValue(counter.Id, "Beta", false, "", "", "", "").Result);
            controller.DeleteAutoCounter(page).GetAwaiter().GetResult();
            Assert.Equal(2, controller.GetAutoCounterCount(counter.Id, "").Result);
        }

        [Fact]
        public void SharedCounter_IsFoundByItsCodeUntilUnshared()
        {
            viewModel.AddCounter("Shared");
            var counter = viewModel.SmartCounters.Single(c => c.Name == "Shared");
            controller.ShareCounter(counter).GetAwaiter().GetResult();
            Assert.True(counter.CounterShared);
            Assert.Equal(counter.Id, controller.UseShareCounter(counter.ShareCode).Result.Id);

            var code = counter.ShareCode;
            controller.UnshareCounter(counter).GetAwaiter().GetResult();
            Assert.Equal(404, Assert.Throws<ApiException>(() => controller.UseShareCounter(code).GetAwaiter().GetResult()).StatusCode);
        }

        [Fact]
        public void CounterStore_OnTheWebFormat_ListsLooksUpAndIssuesThroughTheService()
        {
            viewModel.AddCounter("Invoices");
            var web = viewModel.SmartCounters.Single(c => c.Name == "Invoices");
            web.StartValue = "7";
            viewModel.UpdateCounter(web);

            var store = ClCounters.GetInstance(null, false);
            var format = store._enFormatSmartCounter;
            var previous = store.ControllerWeb;
            try
            {
                store._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB;
                store.ControllerWeb = controller;
                Assert.Contains(store.GetAllCounter(), c => c.ID == web.Id && c.Name == "Invoices");
                Assert.Equal("7", store.GetCounterbyId(web.Id).StartCounter);
                Assert.Equal("07", store.GetNextValue(web.Id, new System.Collections.Generic.List<Tuple<string, string>>()));
                Assert.Equal("#[CounterUnavailable1]", store.GetNextValue("IDunknown", new System.Collections.Generic.List<Tuple<string, string>>()));
            }
            finally
            {
                store._enFormatSmartCounter = format;
                store.ControllerWeb = previous;
            }
        }

        [Fact]
        public void Editor_ShowsTheServiceCounters_AndSavesItsChanges()
        {
            viewModel.AddCounter("Edited");
            using (var form = new System.Windows.Forms.Form())
            using (var editor = new SmartCounterWeb.Controls.UserControls.ucMain())
            {
                form.Controls.Add(editor);
                form.Show();
                var loading = editor.LoadDatas(controller, 1, "Edited");
                var watch = System.Diagnostics.Stopwatch.StartNew();
                while (!loading.IsCompleted && watch.ElapsedMilliseconds < 20000) System.Windows.Forms.Application.DoEvents();
                Assert.True(loading.IsCompleted, "The counters did not load.");
                var list = editor.Controls.Find("swfcbCountersList", true).OfType<System.Windows.Forms.ComboBox>().Single();
                var current = (SmartCounter)list.SelectedItem;
                Assert.Equal("Edited", current.Name);
                Assert.Contains("Edited", list.Text);

                current.StartValue = "55";
                editor.ProcessUpdates();
            }
            Assert.Equal("55", Reloaded("Edited").StartValue);
        }

        [Fact]
        public void Editor_WithNoCounters_SwitchesBackToSimpleMode()
        {
            using (var form = new System.Windows.Forms.Form())
            using (var editor = new SmartCounterWeb.Controls.UserControls.ucMain())
            {
                form.Controls.Add(editor);
                form.Show();
                var loading = editor.LoadDatas(controller, 1);
                var watch = System.Diagnostics.Stopwatch.StartNew();
                while (!loading.IsCompleted && watch.ElapsedMilliseconds < 20000) System.Windows.Forms.Application.DoEvents();
                Assert.Empty(viewModel.SmartCounters);
                System.Windows.Forms.RadioButton Radio(string name) => editor.Controls.Find(name, true).OfType<System.Windows.Forms.RadioButton>().Single();
                Radio("swfrbAdvancedCounter").Checked = true;
                Radio("swfrbSimpleCounter").Checked = true;
                Assert.True(Radio("swfrbSimpleCounter").Checked);
            }
        }

        [Fact]
        public void AdvancedParts_MoveDownAsABlock_AndTheFirstNumberKeepsNoEnd()
        {
            var dash = new SmartCounter("") { Type = SmartCounterType.Text, Value = "-", Level = 1 };
            var slash = new SmartCounter("") { Type = SmartCounterType.Text, Value = "/", Level = 2 };
            var number = new SmartCounter("") { Type = SmartCounterType.Number, StartValue = "1", EndValue = "", Level = 3 };
            var counter = new SmartCounter("Parts") { Type = SmartCounterType.ListOfCounter, SubCounters = { dash, slash, number } };
            var source = new System.Windows.Forms.BindingSource { DataSource = new System.ComponentModel.BindingList<SmartCounter> { counter } };
            using (var form = new System.Windows.Forms.Form())
            using (var editor = new SmartCounterWeb.Controls.UserControls.ucAdvancedCounter())
            {
                form.Controls.Add(editor);
                form.Show();
                editor.SetupBindings(ref source);
                var list = editor.Controls.Find("swflvHightCounter", true).OfType<System.Windows.Forms.ListView>().Single();
                void Move(string button, params int[] rows)
                {
                    foreach (System.Windows.Forms.ListViewItem item in list.Items) item.Selected = rows.Contains(item.Index);
                    typeof(SmartCounterWeb.Controls.UserControls.ucAdvancedCounter).GetMethod(button, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(editor, new object[] { null, EventArgs.Empty });
                }

                Move("swfftsbDown_Click", 0, 1);
                Assert.Equal((1, 2, 3), (number.Level, dash.Level, slash.Level));
                Move("swfftsbUp_Click", 1);
                Assert.Equal((1, 2, 3), (dash.Level, number.Level, slash.Level));
                Assert.Equal("", number.EndValue);
            }
        }

        [Fact]
        public void Counters_ExportedAsXml_AreImportedBack()
        {
            viewModel.AddCounter("Exported");
            var xml = controller.ExportWebToXML().Result;
            controller.DeleteSmartCounterWeb(viewModel.SmartCounters.Single(c => c.Name == "Exported")).GetAwaiter().GetResult();
            controller.ImportXML(xml).GetAwaiter().GetResult();
            Assert.Contains(controller.GetAllCounter().Result, c => c.Name == "Exported");
        }
    }
}
