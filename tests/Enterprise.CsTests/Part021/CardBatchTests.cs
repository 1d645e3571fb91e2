/*
 * Tests writing properties-card values to batches of vault items. Each vault is set up by editing
 * its XML data file: it gets a Number variable, a Text card for .txt files with one edit control
 * bound to Number, and a Part card for .sldprt files with no controls. Each card test creates the
 * PdmDataCard control, initialises it with a hand-built Standard, attaches empty handlers to its
 * progress events and loads a card view. It then types a value into the card's single text box and
 * calls SaveCardVariables, with report groups for done and failed items. The last test checks how
 * PdmFiles groups a mixed selection by card.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows.Forms;
using myPDMStandard2013;
using myPDMStandard2013.myPDMReport;
using myPDMStandard2013.myPDMtools;
using PDMPropertiesCard.Controls;
using telnoLia;
using System.Xml.Linq;
using EPDM.Interop.epdm;
using PDMPropertiesCard.Models;
using Xunit;

namespace Enterprise.CsTests.Part021
{
    public class CardBatchTests
    {
        /// <summary>A vault of the stand-in with a card for .sldprt and one for .txt files.</summary>
        private static IEdmVault15 NewVault(out string root)
        {
            // The root path is passed out for tests that need folder paths or must log in again to
            // the same vault.
            root = Path.Combine(Path.GetTempPath(), "e021-" + System.Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(root);
            var vault = new EdmVault5();
            vault.LoginAuto(root, 0);
            var data = Path.Combine(vault.RootFolderPath, "vault.pdm.xml");
            var x = XDocument.Load(data);
            // Only the cards element is created if absent; the variables element must already
            // exist in the data file, or Element returns null and Add throws.
            if (x.Root.Element("cards") == null) x.Root.Add(new XElement("cards"));
            x.Root.Element("variables").Add(new XElement("variable", new XAttribute("id", 60), new XAttribute("name", "Number"), new XAttribute("type", 1), new XAttribute("flags", 0)));
            // Card 700 serves txt files and has one control bound to the Number variable; card 900
            // serves sldprt files and has no controls.
            x.Root.Element("cards").Add(new XElement("card", new XAttribute("id", 700), new XAttribute("name", "Text"), new XAttribute("extensions", "txt"),
                                            new XElement("control", new XAttribute("id", 701), new XAttribute("name", "Number"), new XAttribute("type", 4), new XAttribute("variable", "Number"))),
                                        new XElement("card", new XAttribute("id", 900), new XAttribute("name", "Part"), new XAttribute("extensions", "sldprt")));
            x.Save(data);
            return (IEdmVault15)vault;
        }

        private static string Add(IEdmVault15 vault, string name)
        {
            // The source gets a unique temporary name but is added to the vault under its plain
            // name; the method returns the file's local path in the vault after check-in.
            var src = Path.Combine(Path.GetTempPath(), "e021-" + System.Guid.NewGuid().ToString("N") + "-" + name);
            File.WriteAllText(src, name);
            IEdmFolder5 root = vault.RootFolder;
            var file = (IEdmFile5)vault.GetObject(EdmObjectType.EdmObject_File, root.AddFile(0, src, name));
            file.UnlockFile(0, "added");
            return file.GetLocalPath(root.ID);
        }

        /// <summary>The library's facade as the program builds it, from behind its password check.</summary>
        private static Standard NewStandard()
        {
            // Built like the outsourcing tests' facade but also with a display and a control
            // member, and the last clmyCAD argument is 1 rather than 0.
            var s = (Standard)FormatterServices.GetUninitializedObject(typeof(Standard));
            s.mcMath = new clMath();
            s.mcDisplay = new clDisplay();
            s.mcStrings = new clStrings();
            s.mcRegister = new clRegister();
            s.mcStandard = new clStandard(s.mcRegister);
            s.mcIO = new clIO(s.mcRegister);
            s.mcPdm = new clPDM(s);
            var version = Standard.VERSION;
            s.mcmyCAD = new clmyCAD(s.mcRegister, s.mcStrings, s.mcStandard, s.mcIO, s.mcMath, s.mcPdm, ref version, 1);
            s.mcControl = new clControl(s.mcmyCAD);
            return s;
        }

        [Fact]
        public void TheCardFilledOnceIsWrittenToEveryFileOfItsType()
        {
            var vault = NewVault(out _);
            var paths = new[] { Add(vault, "one.txt"), Add(vault, "two.txt") };
            var card = new PdmDataCard();
            // CreateControl gives the control its handle before Init and GetView build child
            // controls into it.
            card.CreateControl();
            card.Init(NewStandard());
            // Empty handlers for the label and progress events raised while the batch is saved.
            card.RequestLabelTextChange += t => { };
            card.RequestProgressBarMaxChange += v => { };
            card.RequestProgressBarIncValueChange += v => { };
            var first = (IEdmFile11)vault.GetFileFromPath(paths[0], out IEdmFolder5 folder);
            // The card is chosen from the file's extension, so the txt file gets the Text card
            // with its one edit box.
            Assert.NotNull(card.GetView(ref first, Path.GetDirectoryName(paths[0]), ref vault));
            // The user types the value into the card's edit box.
            card.Controls.OfType<Control>().SelectMany(c => c.Controls.OfType<TextBox>()).Single().Text = "N-7";
            var done = new MyReportGroup("", 0, "done", null);
            var failed = new MyReportGroup("", 1, "failed", null);
            // Both paths are passed as InfoFile items, so the value typed once is meant for each
            // of them.
            card.SaveCardVariables(vault, paths.Select(p => new InfoFile { stFileName = p }).ToList(), 1, false, "card values", 0, done, failed);

            // No failures and two done items; each file below must end unlocked, holding N-7 in
            // the "@" configuration.
            Assert.Empty(failed.GetItems);
            Assert.Equal(2, done.GetItems.Count);
            foreach (var p in paths)
            {
                var f = vault.GetFileFromPath(p, out _);
                Assert.False(f.IsLocked);
                var vars = (IEdmEnumeratorVariable5)f.GetEnumeratorVariable("");
                object value = null;
                Assert.True(vars.GetVar("Number", "@", ref value));
                Assert.Equal("N-7", value);
            }
        }

        [Fact]
        public void OneFixedCardIsWrittenToTheWholeSelectionButNotToAFileCheckedOutElsewhere()
        {
            var vault = NewVault(out string root);
            var part = Add(vault, "a.sldprt");
            var busy = Add(vault, "busy.txt");
            var folder = Path.Combine(root, "Plates");
            var noData = new EdmFolderData();
            // Plates is created empty and later joins the selection as a folder item.
            vault.RootFolder.AddFolder(0, "Plates", ref noData);
            // Another user has the second file checked out on another computer.
            var data = Path.Combine(vault.RootFolderPath, "vault.pdm.xml");
            var x = XDocument.Load(data);
            var busyEl = x.Root.Element("files").Elements("file").Single(e => (string)e.Attribute("name") == "busy.txt");
            // The lock is written straight into the data file and names another computer, so the
            // save cannot check the file out here.
            busyEl.SetAttributeValue("lockedBy", 1);
            busyEl.SetAttributeValue("lockedOn", "OTHER-PC");
            x.Save(data);
            // Logging in again makes the vault read the edited data file with the lock in place.
            vault = (IEdmVault15)new EdmVault5();
            vault.LoginAuto(root, 0);

            var card = new PdmDataCard();
            card.CreateControl();
            card.Init(NewStandard());
            card.RequestLabelTextChange += t => { };
            card.RequestProgressBarMaxChange += v => { };
            card.RequestProgressBarIncValueChange += v => { };
            // The settings' file card (the text card here) stands for every item, whatever its type.
            IEdmFile11 noFile = null;
            IEdmFolder5 rootFolder = vault.RootFolder;
            // With no file, the card is loaded by its id, 700, from the root folder, so the text
            // card is used for every item in the selection.
            Assert.NotNull(card.GetViewbyId(ref noFile, ref rootFolder, 700, ref vault));
            card.Controls.OfType<Control>().SelectMany(c => c.Controls.OfType<TextBox>()).Single().Text = "N-9";
            var done = new MyReportGroup("", 0, "done", null);
            var failed = new MyReportGroup("", 1, "failed", null);
            // The selection mixes a part whose own card has no controls, the locked text file and
            // a folder flagged with isFolder.
            var selection = new List<InfoFile> { new InfoFile { stFileName = part }, new InfoFile { stFileName = busy }, new InfoFile { stFileName = folder, isFolder = true } };
            card.SaveCardVariables(vault, selection, 1, false, "card values", 0, done, failed);

            // Only the file locked elsewhere fails; the part and the folder count as the two done
            // items.
            Assert.Equal(new[] { busy }, failed.GetItems.Select(i => i.NameFile));
            Assert.Equal(2, done.GetItems.Count);
            object value = null;
            var f = vault.GetFileFromPath(part, out _);
            Assert.False(f.IsLocked);
            Assert.True(((IEdmEnumeratorVariable5)f.GetEnumeratorVariable("")).GetVar("Number", "@", ref value));
            Assert.Equal("N-9", value);
            // A folder's variables are read from the folder object itself with an empty
            // configuration name, unlike the "@" used for files.
            Assert.True(((IEdmEnumeratorVariable5)vault.GetFolderFromPath(folder)).GetVar("Number", "", ref value));
            Assert.Equal("N-9", value);
            // The failed file never received a Number value.
            Assert.False(((IEdmEnumeratorVariable5)vault.GetFileFromPath(busy, out _).GetEnumeratorVariable("")).GetVar("Number", "@", ref value));
        }

        [Fact]
        public void OnlyTheConfigurationsNamedInTheSettingsTakeTheCardValues()
        {
            var vault = NewVault(out _);
            var path = Add(vault, "plate.txt");
            var f = vault.GetFileFromPath(path, out _);
            // The file is checked out so that two named configurations can be created by setting
            // Number to empty in each, then checked back in.
            f.LockFile(vault.RootFolder.ID, 0);
            var vars = (IEdmEnumeratorVariable5)f.GetEnumeratorVariable("");
            object empty = "";
            vars.SetVar("Number", "Long-1", ref empty);
            vars.SetVar("Number", "Short", ref empty);
            vars.CloseFile(true);
            f.UnlockFile(0, "configurations");
            var saved = new myPDMtools_SaveLoadOptions<TaskConfigData>();
            saved.Configuration.PDMPropertiesCard_Configuration = Type_Config.ConfigurationName;
            // The pattern list holds long* and Default; the test expects Long-1 to match long* and
            // Short to match neither entry.
            saved.Configuration.PDMPropertiesCard_ConfigurationSpecific = "long*;Default";
            string text = "";
            Assert.True(saved.SaveConfigurationToConfigString(ref text));
            // The settings are stored in the vault, where the card reads them when it saves.
            OptionsmPDMtools.SavemyPDMtoolsOptions((IEdmVault5)vault, 2025, text);

            var card = new PdmDataCard();
            card.CreateControl();
            card.Init(NewStandard());
            card.RequestLabelTextChange += t => { };
            card.RequestProgressBarMaxChange += v => { };
            card.RequestProgressBarIncValueChange += v => { };
            var file = (IEdmFile11)f;
            card.GetView(ref file, Path.GetDirectoryName(path), ref vault);
            card.Controls.OfType<Control>().SelectMany(c => c.Controls.OfType<TextBox>()).Single().Text = "N-5";
            var done = new MyReportGroup("", 0, "done", null);
            card.SaveCardVariables(vault, new List<InfoFile> { new InfoFile { stFileName = path } }, 1, false, "card values", 0, done, new MyReportGroup("", 1, "failed", null));

            Assert.Single(done.GetItems);
            vars = (IEdmEnumeratorVariable5)vault.GetFileFromPath(path, out _).GetEnumeratorVariable("");
            object value = null;
            // Only the matching configuration takes N-5; Short keeps its empty value and no "@"
            // value is written.
            Assert.True(vars.GetVar("Number", "Long-1", ref value));
            Assert.Equal("N-5", value);
            vars.GetVar("Number", "Short", ref value);
            Assert.Equal("", value);
            Assert.False(vars.GetVar("Number", "@", ref value));
        }

        [Fact]
        public void TheSelectionIsTakenOneCardTypeAtATimeAndItemsWithoutACardAreSetApart()
        {
            var vault = NewVault(out _);
            var files = new PdmFiles();
            // Four files are added: two parts, one text file and a png, which has no card.
            foreach (var p in new[] { Add(vault, "a.sldprt"), Add(vault, "notes.txt"), Add(vault, "b.sldprt"), Add(vault, "image.png") })
                files.Add(p, ref vault);

            // The png has no card, so it goes to Failed instead of into a group.
            Assert.Equal(new[] { "image.png" }, files.Failed.Select(f => Path.GetFileName(f.FileName)));
            // The first group is the Text card's, though a part was added first; the two parts
            // share the next group, named Part.
            Assert.Equal(new[] { "notes.txt" }, files.GetFirstGroup().Select(f => Path.GetFileName(f.FileName)));
            Assert.Equal("Text", files.GetActualCardName(ref vault));
            Assert.Equal("Part", files.GetNextCardName(ref vault));
            // Removing the first group moves the parts' group to the front.
            files.RemoveFirstGroup();
            Assert.Equal(new[] { "a.sldprt", "b.sldprt" }, files.GetFirststringGroup().Select(Path.GetFileName));
        }
    }
}
