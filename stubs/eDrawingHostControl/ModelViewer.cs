// Stand-in for the CAD viewer control (a renderer that can't be had here): a plain WinForms
// control that opens a CAD document kept as a small XML text file, lists its components or
// sheets, answers the viewer's calls from that file and raises the viewer's events.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using EModelView;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace eDrawingHostControl
{
    /// <summary>The viewer itself.</summary>
    public sealed class ModelViewer : Panel, EModelViewControl
    {
        /// <summary>
        /// The real viewer renders the model in a 3D or drawing view; this stub only shows each
        /// component's file name, without extension, as one line of this list, under a title label.
        /// </summary>
        private readonly ListBox items = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        private readonly Label title = new Label { Dock = DockStyle.Top, Height = 20 };
        private readonly HashSet<string> hidden = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        private readonly Dictionary<EMVViewState, bool> viewStates = new Dictionary<EMVViewState, bool>();
        private XElement root;
        private string fileName = "";
        private int configuration;
        private int sheet;
        private int hover = -1;

        public event _IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler OnComponentSelectionNotify;
        public event _IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler OnComponentMouseOverNotify;
        public event _IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler OnFinishedLoadingDocument;
        public event _IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler OnFinishedSavingDocument;
        public event _IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler OnFailedLoadingDocument;
        public event _IEModelViewControlEvents_OnFailedSavingDocumentEventHandler OnFailedSavingDocument;
        public event _IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler OnFinishedPrintingDocument;
        public event _IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler OnFailedPrintingDocument;
        public event _IEModelViewControlEvents_OnAnimationsChangedEventHandler OnAnimationsChanged;
        public event _IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler OnComponentSelectionNotify2;
        public event _IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler OnComponentMouseOverNotify2;
        public event _IEModelViewControlEvents_OnStartedAnimationEventHandler OnStartedAnimation;
        public event _IEModelViewControlEvents_OnFinishedAnimationEventHandler OnFinishedAnimation;
        public event _IEModelViewControlEvents_OnCameraChangeEventHandler OnCameraChange;
        public event _IEModelViewControlEvents_OnCameraChangeFinishedEventHandler OnCameraChangeFinished;
        public event _IEModelViewControlEvents_OnModifySceneEventHandler OnModifyScene;
        public event _IEModelViewControlEvents_OnNamedViewEventHandler OnNamedView;
        public event _IEModelViewControlEvents_OnPrevNextPlayStartEventHandler OnPrevNextPlayStart;
        public event _IEModelViewControlEvents_OnPrevNextPlayStopEventHandler OnPrevNextPlayStop;
        public event _IEModelViewControlEvents_OnConfigChangeEventHandler OnConfigChange;

        public ModelViewer()
        {
            Controls.Add(items);
            Controls.Add(title);
            items.MouseClick += (s, e) => ComponentAt(e.Location, true);
            items.MouseMove += (s, e) => ComponentAt(e.Location, false);
        }

        public string FileName { get { return fileName; } }
        /// <summary>
        /// In this stub these view settings are only stored and change nothing shown, whereas the
        /// real control changes its mouse tool, camera orientation and shading from them.
        /// </summary>
        public EMVOperators ViewOperator { get; set; }
        public EMVViewOrientation ViewOrientation { get; set; }
        public bool AmbientOcclusionEnabled { get; set; }
        public bool ShowShadedEdges { get; set; }

        private List<XElement> Configurations() { return root == null ? new List<XElement>() : root.Elements("Configuration").ToList(); }
        private List<XElement> Sheets() { return root == null ? new List<XElement>() : root.Elements("Sheet").ToList(); }
        private List<XElement> Components() { return root == null ? new List<XElement>() : root.Elements("Reference").ToList(); }
        private static string Name(XElement e) { return (string)e.Attribute("name") ?? ""; }
        private static string ComponentLabel(XElement e) { return Path.GetFileNameWithoutExtension((string)e.Attribute("path") ?? ""); }

        public int ConfigurationCount { get { return Configurations().Count; } }
        public int SheetCount { get { return Sheets().Count; } }
        public string get_ConfigurationName(int ConfigurationIndex) { return Name(Configurations()[ConfigurationIndex]); }
        public string get_SheetName(int SheetIndex) { return Name(Sheets()[SheetIndex]); }
        string IEMVConfigurationName.this[int ConfigurationIndex] { get { return get_ConfigurationName(ConfigurationIndex); } }
        string IEMVSheetName.this[int SheetIndex] { get { return get_SheetName(SheetIndex); } }

        /// <summary>Opens the document: OnFinishedLoadingDocument, or OnFailedLoadingDocument
        /// when the file is missing or not such a document.</summary>
        public void OpenDoc(string FileName, bool IsTemp, bool PromptToSave, bool ReadOnly, string CommandString)
        {
            CloseActiveDoc("");
            try
            {
                // The real viewer opens CAD file formats; this stub only accepts an XML file whose
                // root element is CadDocument, and IsTemp, PromptToSave, ReadOnly and
                // CommandString are ignored.
                var x = XDocument.Load(FileName).Root;
                if (x == null || x.Name.LocalName != "CadDocument")
                    throw new InvalidDataException("Not a CAD document");
                root = x;
                fileName = FileName;
                var active = Configurations().FindIndex(c => (string)c.Attribute("active") == "true");
                configuration = Math.Max(active, 0);
                sheet = 0;
                Fill();
                if (OnFinishedLoadingDocument != null) OnFinishedLoadingDocument(FileName);
            }
            catch (Exception ex)
            {
                // Every failure, whatever its cause, is reported here with the fixed error code 1
                // and the exception's message.
                if (OnFailedLoadingDocument != null) OnFailedLoadingDocument(FileName, 1, ex.Message);
            }
        }

        public void CloseActiveDoc(string CommandString)
        {
            root = null;
            fileName = "";
            hidden.Clear();
            Fill();
        }

        private void Fill()
        {
            items.Items.Clear();
            title.Text = root == null ? "" : Path.GetFileName(fileName) + (Sheets().Count > 0 ? " - " + Name(Sheets()[sheet]) : ConfigurationCount > 0 ? " - " + get_ConfigurationName(configuration) : "");
            foreach (var c in Components())
                if (!hidden.Contains(ComponentLabel(c)))
                    items.Items.Add(ComponentLabel(c));
        }

        public new void Refresh() { Fill(); base.Refresh(); }

        public void ShowConfiguration(int ConfigurationIndex)
        {
            configuration = ConfigurationIndex;
            Fill();
            if (OnConfigChange != null) OnConfigChange(ConfigurationIndex);
        }

        /// <summary>
        /// A sheet change here only updates the title text and list, whereas the real viewer
        /// displays that drawing sheet; no event is raised for it.
        /// </summary>
        public void ShowSheet(int SheetIndex) { sheet = SheetIndex; Fill(); }

        /// <summary>
        /// Empty body in this stub, unlike the real control, which hides the tooltips made by
        /// CreateTooltip; here CreateTooltip throws, so there are none to hide.
        /// </summary>
        public void HideAllTooltips() { }

        /// <summary>
        /// View states are only remembered here and read back, false until set; the real viewer
        /// switches the matching display options on and off.
        /// </summary>
        public bool get_ViewState(EMVViewState state) { bool v; return viewStates.TryGetValue(state, out v) && v; }
        public void set_ViewState(EMVViewState state, bool retval) { viewStates[state] = retval; }
        bool IEMVViewState.this[EMVViewState state] { get { return get_ViewState(state); } set { set_ViewState(state, value); } }

        /// <summary>
        /// Only the hidden state is kept in this stub: every other component state reads false and
        /// setting it is ignored, whereas the real viewer applies those states to the model; a
        /// hidden name drops out of the list at the next Fill.
        /// </summary>
        public bool get_ComponentState(string Name, EMVComponentState state) { return state == EMVComponentState.eMvComponentHidden && hidden.Contains(Name); }
        public void set_ComponentState(string Name, EMVComponentState state, bool retval)
        {
            if (state != EMVComponentState.eMvComponentHidden) return;
            if (retval) hidden.Add(Name); else hidden.Remove(Name);
        }
        bool IEMVComponentState.this[string Name, EMVComponentState state] { get { return get_ComponentState(Name, state); } set { set_ComponentState(Name, state, value); } }

        /// <summary>
        /// The Config argument is ignored here, so every configuration reports the same components,
        /// unlike the real viewer, which answers for the configuration named.
        /// </summary>
        public int get_ComponentCount(string Config) { return Components().Count; }
        public string get_ComponentName(string Config, int index) { return ComponentLabel(Components()[index]); }
        public string get_ComponentConfigurationName(string Config, int index) { return (string)Components()[index].Attribute("configuration") ?? ""; }
        int IEMVComponentCount.this[string Config] { get { return get_ComponentCount(Config); } }
        string IEMVComponentName.this[string Config, int index] { get { return get_ComponentName(Config, index); } }

        public string GetSelectedComponentName() { return items.SelectedItem as string ?? ""; }

        /// <summary>Stored mass properties of the shown configuration (m³, m², kg/m³, kg).</summary>
        public double get_MassProperty(EMVMassProperty property)
        {
            // Mass properties come from attributes stored on the shown configuration rather than
            // being computed from geometry as the real viewer does; a missing configuration or
            // attribute gives 0.
            var c = Configurations().ElementAtOrDefault(configuration);
            string[] names = { "volume", "area", "density", "mass" };
            var a = c == null ? null : c.Attribute(names[(int)property]);
            return a == null ? 0 : double.Parse(a.Value, System.Globalization.CultureInfo.InvariantCulture);
        }
        double IEMVMassProperty.this[EMVMassProperty property] { get { return get_MassProperty(property); } }

        /// <summary>Writes the shown document under SaveName (a Save-as dialog's name when empty).</summary>
        public void Save(string SaveName, bool SaveAs, string CommandString = "")
        {
            try
            {
                // SaveAs and CommandString are ignored in this stub, which writes the XML document
                // as it was loaded; cancelling the dialog returns with neither the finished nor
                // the failed event.
                if (root == null) throw new InvalidOperationException("No document");
                if (string.IsNullOrEmpty(SaveName))
                {
                    using (var dialog = new SaveFileDialog { FileName = Path.GetFileName(fileName) })
                    {
                        if (dialog.ShowDialog() != DialogResult.OK) return;
                        SaveName = dialog.FileName;
                    }
                }
                root.Save(SaveName);
                if (OnFinishedSavingDocument != null) OnFinishedSavingDocument();
            }
            catch (Exception ex)
            {
                if (OnFailedSavingDocument != null) OnFailedSavingDocument(SaveName, 1, ex.Message);
            }
        }

        /// <summary>
        /// ShowDialog and the quality and colour flags are ignored in this stub, so no print dialog
        /// appears, unlike the real control, which shows one when asked.
        /// </summary>
        public void Print2(bool ShowDialog, string FileName, bool Shaded, bool DraftQuality, bool Color, EMVPrintType ScaleToFit)
        {
            Print5(ShowDialog, FileName, Shaded, DraftQuality, Color, ScaleToFit, 1, 0, 0, true, 1, 1, "");
        }

        /// <summary>Prints the shown sheet: into PrintToFileName as a PDF when given, else to the
        /// default printer; OnFinishedPrintingDocument or OnFailedPrintingDocument follows.</summary>
        public void Print5(bool ShowDialog, string FileNameInPrintQueue, bool Shaded, bool DraftQuality, bool Color, EMVPrintType printType, double scale, int centerOffsetX, int centerOffsetY, bool printAll, int pageFirst, int pageLast, string PrintToFileName)
        {
            var job = string.IsNullOrEmpty(FileNameInPrintQueue) ? Path.GetFileName(fileName) : FileNameInPrintQueue;
            try
            {
                if (root == null) throw new InvalidOperationException("No document");
                if (!string.IsNullOrEmpty(PrintToFileName))
                    WritePdf(PrintToFileName);
                else
                    using (var document = new PrintDocument { DocumentName = job })
                    {
                        // The printed page carries only the title text, not the drawing the real
                        // viewer prints; scale, offsets and page range are ignored.
                        document.PrintPage += (s, e) => e.Graphics.DrawString(title.Text, SystemFonts.DefaultFont, Brushes.Black, e.MarginBounds.Location);
                        document.Print();
                    }
                if (OnFinishedPrintingDocument != null) OnFinishedPrintingDocument(job);
            }
            catch (Exception)
            {
                if (OnFailedPrintingDocument != null) OnFailedPrintingDocument(job);
            }
        }

        /// <summary>
        /// The PDF holds only the title and the listed component names, one per 12-point step down
        /// the page, rather than the rendered drawing.
        /// </summary>
        private void WritePdf(string target)
        {
            if (GlobalFontSettings.FontResolver == null)
                try { GlobalFontSettings.FontResolver = new PdfSharp.Snippets.Font.FailsafeFontResolver(); } catch (InvalidOperationException) { }
            using (var pdf = new PdfDocument())
            {
                var page = pdf.AddPage();
                using (var g = XGraphics.FromPdfPage(page))
                {
                    g.DrawString(title.Text, new XFont("Arial", 12), XBrushes.Black, 30, 40);
                    var y = 60.0;
                    foreach (var item in items.Items)
                    {
                        g.DrawString(item.ToString(), new XFont("Arial", 9), XBrushes.Black, 30, y);
                        y += 12;
                    }
                }
                pdf.Save(target);
            }
        }

        /// <summary>A click selects the component under the mouse; moving over one reports it.</summary>
        private void ComponentAt(Point p, bool click)
        {
            // Positions here are points in the list box, not on a model surface as in the real
            // viewer, and the reported X and Y are those list coordinates.
            var index = items.IndexFromPoint(p);
            if (index < 0) { hover = -1; return; }
            var name = (string)items.Items[index];
            var config = (string)Components().First(c => ComponentLabel(c) == name).Attribute("configuration") ?? "";
            if (click)
            {
                if (OnComponentSelectionNotify != null) OnComponentSelectionNotify(name, p.X, p.Y);
                if (OnComponentSelectionNotify2 != null) OnComponentSelectionNotify2(name, config, p.X, p.Y);
            }
            else if (index != hover)
            {
                hover = index;
                if (OnComponentMouseOverNotify != null) OnComponentMouseOverNotify(name, p.X, p.Y);
                if (OnComponentMouseOverNotify2 != null) OnComponentMouseOverNotify2(name, config, p.X, p.Y);
            }
        }

        /// <summary>
        /// Each member below throws this exception in this stub, whereas the real control carries
        /// out the call.
        /// </summary>
        private static NotSupportedException Unsupported() { return new NotSupportedException("Not part of the viewer stand-in"); }

        // The viewer's other members, which nothing here calls.
        public void LoadXMLBuffer(object XMLDoc) { throw Unsupported(); }
        public void Print(bool ShowDialogue, string ParametersString) { throw Unsupported(); }
        public void Animate(EMVAnimateAction Animating) { throw Unsupported(); }
        public bool get_EnableFeature(EMVEnableFeatures feature) { throw Unsupported(); }
        public void set_EnableFeature(EMVEnableFeatures feature, bool newVal) { throw Unsupported(); }
        public void ShowHelp() { throw Unsupported(); }
        public void ShowSend() { throw Unsupported(); }
        public void OpenMarkupFile(string inFileName) { throw Unsupported(); }
        public int CreateTooltip(string TipTitle, string TipText, bool ShowAtMousePosition, int XCoordinate, int YCoordinate) { throw Unsupported(); }
        public void ShowTooltip(int TooltipID) { throw Unsupported(); }
        public void HideTooltip(int TooltipID) { throw Unsupported(); }
        public void ShowAllTooltips() { throw Unsupported(); }
        public void set_TipTitle(int TooltipID, string TipTitle) { throw Unsupported(); }
        public string get_TipTitle(int TooltipID) { throw Unsupported(); }
        public void set_TipText(int TooltipID, string TipText) { throw Unsupported(); }
        public string get_TipText(int TooltipID) { throw Unsupported(); }
        public void set_ShowTipAtMousePosition(int TooltipID, bool ShowAtMousePosition) { throw Unsupported(); }
        public bool get_ShowTipAtMousePosition(int TooltipID) { throw Unsupported(); }
        public void set_TipXCoordinate(int TooltipID, int XCoordinate) { throw Unsupported(); }
        public int get_TipXCoordinate(int TooltipID) { throw Unsupported(); }
        public void set_TipYCoordinate(int TooltipID, int YCoordinate) { throw Unsupported(); }
        public int get_TipYCoordinate(int TooltipID) { throw Unsupported(); }
        public int get_TooltipID(int index) { throw Unsupported(); }
        public void SetPageSetupOptions(EMVPrintOrientation Orientation, int PaperSize, int PaperLength, int PaperWidth, int Copies, int Source, string Printer, int TopMargin, int BottomMargin, int LeftMargin, int RightMargin) { throw Unsupported(); }
        public string get_LayerName(int LayerIndex) { throw Unsupported(); }
        public bool get_ShowLayer(string LayerName) { throw Unsupported(); }
        public void set_ShowLayer(string LayerName, bool newVal) { throw Unsupported(); }
        public int get_SelectedFaceID(int index) { throw Unsupported(); }
        public int get_SelectedFaceCompID(int index) { throw Unsupported(); }
        public float get_SelectedFaceX(int index) { throw Unsupported(); }
        public float get_SelectedFaceY(int index) { throw Unsupported(); }
        public float get_SelectedFaceZ(int index) { throw Unsupported(); }
        public void ClearSelections() { throw Unsupported(); }
        public int CreateStyle(int Color) { throw Unsupported(); }
        public void SetFaceStyle(int faceID, int compID, int styleID, int ownerID) { throw Unsupported(); }
        public void ActivateFaceSelection(bool switchOn) { throw Unsupported(); }
        public void ShowToolbar(bool show) { throw Unsupported(); }
        public void EnableHoverStyle(bool enable) { throw Unsupported(); }
        public void SetFaceHoverColor(int Color) { throw Unsupported(); }
        public string get_AnimationName(int animationIndex) { throw Unsupported(); }
        public void set_AnimationName(int animationIndex, string AnimationName) { throw Unsupported(); }
        public void DeleteAnimation(int animationIndex) { throw Unsupported(); }
        public void CreateAnimation(int animationType) { throw Unsupported(); }
        public void CloneAnimation(int animationIndex) { throw Unsupported(); }
        public void CreateCosmosArrows(float size, int Color, bool pointingIn, int refID) { throw Unsupported(); }
        public void RemoveCosmosArrows() { throw Unsupported(); }
        public void CosmosInteractiveMode(bool isOn) { throw Unsupported(); }
        public void Print3(bool ShowDialog, string FileName, bool Shaded, bool DraftQuality, bool Color, EMVPrintType printType, double scale, int centerOffsetX, int centerOffsetY) { throw Unsupported(); }
        public void Print4(bool ShowDialog, string FileName, bool Shaded, bool DraftQuality, bool Color, EMVPrintType printType, double scale, int centerOffsetX, int centerOffsetY, bool printAll, int pageFirst, int pageLast) { throw Unsupported(); }
        public void ShowFullScreen(bool fullscreen) { throw Unsupported(); }
        public object get_ComponentTransform(string ComponentName) { throw Unsupported(); }
        public void set_ComponentTransform(string ComponentName, object ComponentTransform) { throw Unsupported(); }
        public void SelectByRay(float StartX, float StartY, float StartZ, float DirectionX, float DirectionY, float DirectionZ) { throw Unsupported(); }
        public void UpdateScene() { throw Unsupported(); }
        public void Show3DPointer(bool show, float StartX, float StartY, float StartZ, float EndX, float EndY, float EndZ) { throw Unsupported(); }
        public string Get3dViewNameByIndex(int index) { throw Unsupported(); }
        public void Set3dView(string in3dViewName) { throw Unsupported(); }
        public string GetAnnotationViewNameByIndex(int index) { throw Unsupported(); }
        public void OrientToAnnotationView(string inAnnotationViewName) { throw Unsupported(); }
        public void ActivateAnnotationsForView(string inAnnotationViewName, int inDoActivate) { throw Unsupported(); }
        public bool IsAnnotationViewVisible(string inAnnotationViewName) { throw Unsupported(); }
        public object CoCreateInstance(string CLSIDString) { throw Unsupported(); }
    }

    /// <summary>The host control that forms place; the viewer fills it.</summary>
    public class eDrawingControl : UserControl
    {
        private readonly ModelViewer viewer = new ModelViewer { Dock = DockStyle.Fill };

        public eDrawingControl()
        {
            Controls.Add(viewer);
        }

        public EModelViewControl eDrawingControlWrapper { get { return viewer; } }
    }
}
