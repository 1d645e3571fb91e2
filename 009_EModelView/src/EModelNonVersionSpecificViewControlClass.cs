/*
 * Declares a managed wrapper for a COM-creatable control class, and its members have no managed
 * bodies. Each extern method marked InternalCall is forwarded by the runtime's COM interop layer
 * to the native object by its dispatch ID, with strings marshaled as BSTRs and bools by the COM
 * default as VARIANT_BOOL. A get_ and set_ pair that shares one DispId forms the two accessors of
 * a single indexed COM property. The class declares no fields here, so any document, selection,
 * tooltip or animation state is held by the native object between calls. Events are raised through
 * the source interface named in ComSourceInterfaces.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EModelView
{
[ComImport]
[Guid("22945A69-1191-4DCF-9E6F-409BDE94D101")]
[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
[ClassInterface(ClassInterfaceType.None)]
[ComSourceInterfaces("EModelView._IEModelViewControlEvents\0\0")]
public partial class EModelNonVersionSpecificViewControlClass : IEModelViewControl, EModelNonVersionSpecificViewControl, _IEModelViewControlEvents_Event
{
    /// <summary>
    /// The returned BSTR becomes a managed string. ConfigurationIndex goes across as a plain 32-bit
    /// int, and no managed code checks its range before the call.
    /// </summary>
    [DispId(8)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string get_ConfigurationName([In] int ConfigurationIndex);
    /// <summary>
    /// Both strings travel as BSTRs, and each of the three flags is a separate bool argument. The
    /// control receives them in exactly this order, so reordering the parameters here would
    /// silently swap their meaning on the native side.
    /// </summary>
    [DispId(16)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void OpenDoc([MarshalAs(UnmanagedType.BStr), In] string FileName, [In] bool IsTemp, [In] bool PromptToSave, [In] bool ReadOnly, [MarshalAs(UnmanagedType.BStr), In] string CommandString);
    /// <summary>
    /// The argument is marshaled as an IDispatch pointer, so the caller must pass a COM object
    /// reference here rather than a string of text.
    /// </summary>
    [DispId(17)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void LoadXMLBuffer([MarshalAs(UnmanagedType.IDispatch), In] object XMLDoc);
    [DispId(18)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Save([MarshalAs(UnmanagedType.BStr), In] string SaveName, [In] bool SaveAs, [MarshalAs(UnmanagedType.BStr), In] string CommandString);
    /// <summary>
    /// FHidden only hides this method from type library browsers. It is still callable, and Print2
    /// through Print5 each take a longer argument list under their own DispIds.
    /// </summary>
    [DispId(19)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Print([In] bool ShowDialogue, [MarshalAs(UnmanagedType.BStr), In] string ParametersString);
    [DispId(20)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowConfiguration([In] int ConfigurationIndex);
    [DispId(21)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowSheet([In] int SheetIndex);
    [DispId(22)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Animate([In] EMVAnimateAction Animating);
    /// <summary>
    /// Read accessor of the indexed property with DispId 23. It shares that ID with
    /// set_EnableFeature, so both go through one COM property keyed by the feature value.
    /// </summary>
    [DispId(23)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_EnableFeature([In] EMVEnableFeatures feature);
    [DispId(23)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_EnableFeature([In] EMVEnableFeatures feature, [In] bool newVal);
    [DispId(24)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowHelp();
    [DispId(25)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowSend();
    [DispId(26)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Refresh();
    [DispId(27)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void OpenMarkupFile([MarshalAs(UnmanagedType.BStr), In] string inFileName);
    /// <summary>
    /// Returns an int that has the same type as the TooltipID taken by ShowTooltip, HideTooltip and
    /// the Tip accessors below. The position and coordinate arguments are given here at creation
    /// and can be changed later through the matching set_ accessors.
    /// </summary>
    [DispId(30)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int CreateTooltip([MarshalAs(UnmanagedType.BStr), In] string TipTitle, [MarshalAs(UnmanagedType.BStr), In] string TipText, [In] bool ShowAtMousePosition, [In] int XCoordinate, [In] int YCoordinate);
    [DispId(31)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowTooltip([In] int TooltipID);
    [DispId(32)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void HideTooltip([In] int TooltipID);
    [DispId(33)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowAllTooltips();
    [DispId(34)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void HideAllTooltips();
    /// <summary>
    /// The setter and getter share DispId 36 and are keyed by TooltipID. A title set here for one
    /// ID is what get_TipTitle returns for that same ID.
    /// </summary>
    [DispId(36)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_TipTitle([In] int TooltipID, [MarshalAs(UnmanagedType.BStr), In] string TipTitle);
    [DispId(36)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string get_TipTitle([In] int TooltipID);
    [DispId(37)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_TipText([In] int TooltipID, [MarshalAs(UnmanagedType.BStr), In] string TipText);
    [DispId(37)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string get_TipText([In] int TooltipID);
    /// <summary>
    /// The bool flag set here corresponds to the ShowAtMousePosition argument given to
    /// CreateTooltip.
    /// </summary>
    [DispId(38)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_ShowTipAtMousePosition([In] int TooltipID, [In] bool ShowAtMousePosition);
    [DispId(38)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_ShowTipAtMousePosition([In] int TooltipID);
    /// <summary>
    /// The X and Y coordinates have separate accessors, under DispIds 39 and 40, so a move that
    /// changes both takes two calls.
    /// </summary>
    [DispId(39)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_TipXCoordinate([In] int TooltipID, [In] int XCoordinate);
    [DispId(39)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_TipXCoordinate([In] int TooltipID);
    [DispId(40)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_TipYCoordinate([In] int TooltipID, [In] int YCoordinate);
    [DispId(40)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_TipYCoordinate([In] int TooltipID);
    /// <summary>
    /// The state value is the index of this property. In the setter the parameter named retval
    /// carries the new value, not a result.
    /// </summary>
    [DispId(41)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_ViewState([In] EMVViewState state);
    [DispId(41)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_ViewState([In] EMVViewState state, [In] bool retval);
    /// <summary>
    /// Keyed by both a component name string and a state value. The setter's retval parameter is
    /// likewise the value to store.
    /// </summary>
    [DispId(42)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_ComponentState([MarshalAs(UnmanagedType.BStr), In] string Name, [In] EMVComponentState state);
    [DispId(42)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_ComponentState([MarshalAs(UnmanagedType.BStr), In] string Name, [In] EMVComponentState state, [In] bool retval);
    /// <summary>
    /// Takes a configuration name string, not an index. Used together with get_ComponentName and
    /// get_ComponentConfigurationName with the same Config string, it lets callers walk the
    /// components by index.
    /// </summary>
    [DispId(43)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_ComponentCount([MarshalAs(UnmanagedType.BStr), In] string Config);
    [DispId(44)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string get_ComponentName([MarshalAs(UnmanagedType.BStr), In] string Config, [In] int index);
    /// <summary>
    /// Maps a position index to the int ID form that the tooltip methods accept.
    /// </summary>
    [DispId(46)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_TooltipID([In] int index);
    /// <summary>
    /// Under a separate DispId from Print. It takes a scale mode of type EMVPrintType, named
    /// ScaleToFit, in place of a parameter string.
    /// </summary>
    [DispId(49)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Print2([In] bool ShowDialog, [MarshalAs(UnmanagedType.BStr), In] string FileName, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType ScaleToFit);
    /// <summary>
    /// All sizes, margins, copies and source values are plain ints passed straight through. Only
    /// the orientation is typed by an enum, and the printer is identified by a name string.
    /// </summary>
    [DispId(50)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void SetPageSetupOptions([In] EMVPrintOrientation Orientation, [In] int PaperSize, [In] int PaperLength, [In] int PaperWidth, [In] int Copies, [In] int Source, [MarshalAs(UnmanagedType.BStr), In] string Printer, [In] int TopMargin, [In] int BottomMargin, [In] int LeftMargin, [In] int RightMargin);
    /// <summary>
    /// Returns a double chosen by the EMVMassProperty value.
    /// </summary>
    [DispId(51)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern double get_MassProperty([In] EMVMassProperty property);
    [DispId(53)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void CloseActiveDoc([MarshalAs(UnmanagedType.BStr), In] string CommandString);
    [DispId(59)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string get_LayerName([In] int LayerIndex);
    [DispId(60)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_ShowLayer([MarshalAs(UnmanagedType.BStr), In] string LayerName);
    [DispId(60)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_ShowLayer([MarshalAs(UnmanagedType.BStr), In] string LayerName, [In] bool newVal);
    /// <summary>
    /// The face ID, component ID and X, Y and Z accessors below all take the same index. Reading
    /// them with one index yields one selection's data, and ClearSelections empties what they read
    /// from.
    /// </summary>
    [DispId(68)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_SelectedFaceID([In] int index);
    [DispId(69)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_SelectedFaceCompID([In] int index);
    [DispId(70)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern float get_SelectedFaceX([In] int index);
    [DispId(71)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern float get_SelectedFaceY([In] int index);
    [DispId(72)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern float get_SelectedFaceZ([In] int index);
    [DispId(73)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ClearSelections();
    /// <summary>
    /// Returns an int whose type matches the styleID parameter of SetFaceStyle, while the faceID
    /// and compID parameters there match what get_SelectedFaceID and get_SelectedFaceCompID return.
    /// </summary>
    [DispId(74)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int CreateStyle([In] int Color);
    [DispId(75)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void SetFaceStyle([In] int faceID, [In] int compID, [In] int styleID, [In] int ownerID);
    [DispId(76)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ActivateFaceSelection([In] bool switchOn);
    [DispId(77)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowToolbar([In] bool show);
    [DispId(78)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void EnableHoverStyle([In] bool enable);
    [DispId(80)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void SetFaceHoverColor([In] int Color);
    /// <summary>
    /// Getter and setter share DispId 82 and are keyed by animationIndex. DeleteAnimation and
    /// CloneAnimation take the same kind of index.
    /// </summary>
    [DispId(82)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string get_AnimationName([In] int animationIndex);
    [DispId(82)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_AnimationName([In] int animationIndex, [MarshalAs(UnmanagedType.BStr), In] string AnimationName);
    [DispId(84)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void DeleteAnimation([In] int animationIndex);
    /// <summary>
    /// Takes animationType as an untyped int rather than an enum, so no managed type limits which
    /// values can be passed.
    /// </summary>
    [DispId(85)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void CreateAnimation([In] int animationType);
    [DispId(86)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void CloneAnimation([In] int animationIndex);
    /// <summary>
    /// size is a float while Color and refID are ints. RemoveCosmosArrows takes no arguments.
    /// </summary>
    [DispId(87)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void CreateCosmosArrows([In] float size, [In] int Color, [In] bool pointingIn, [In] int refID);
    [DispId(88)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void RemoveCosmosArrows();
    [DispId(89)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void CosmosInteractiveMode([In] bool isOn);
    /// <summary>
    /// Extends the Print2 arguments with a double scale and two int center offsets.
    /// </summary>
    [DispId(90)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Print3([In] bool ShowDialog, [MarshalAs(UnmanagedType.BStr), In] string FileName, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType printType, [In] double scale, [In] int centerOffsetX, [In] int centerOffsetY);
    /// <summary>
    /// Adds printAll and an int page range to the Print3 arguments.
    /// </summary>
    [DispId(92)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Print4([In] bool ShowDialog, [MarshalAs(UnmanagedType.BStr), In] string FileName, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType printType, [In] double scale, [In] int centerOffsetX, [In] int centerOffsetY, [In] bool printAll, [In] int pageFirst, [In] int pageLast);
    [DispId(93)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ShowFullScreen([In] bool fullscreen);
    /// <summary>
    /// Adds a PrintToFileName string to the Print4 arguments, and its first file name parameter is
    /// named FileNameInPrintQueue.
    /// </summary>
    [DispId(94)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Print5([In] bool ShowDialog, [MarshalAs(UnmanagedType.BStr), In] string FileNameInPrintQueue, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType printType, [In] double scale, [In] int centerOffsetX, [In] int centerOffsetY, [In] bool printAll, [In] int pageFirst, [In] int pageLast, [MarshalAs(UnmanagedType.BStr), In] string PrintToFileName);
    [DispId(96)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string get_ComponentConfigurationName([MarshalAs(UnmanagedType.BStr), In] string Config, [In] int index);
    /// <summary>
    /// Marshaled as UnmanagedType.Struct, which means a VARIANT, so the returned object carries
    /// whatever value type the native side puts in it. The setter under the same DispId takes the
    /// same form.
    /// </summary>
    [DispId(99)]
    [return: MarshalAs(UnmanagedType.Struct)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern object get_ComponentTransform([MarshalAs(UnmanagedType.BStr), In] string ComponentName);
    [DispId(99)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_ComponentTransform([MarshalAs(UnmanagedType.BStr), In] string ComponentName, [MarshalAs(UnmanagedType.Struct), In] object ComponentTransform);
    /// <summary>
    /// The ray is given as a start point and a direction in six separate floats.
    /// GetSelectedComponentName returns a BSTR name.
    /// </summary>
    [DispId(102)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void SelectByRay([In] float StartX, [In] float StartY, [In] float StartZ, [In] float DirectionX, [In] float DirectionY, [In] float DirectionZ);
    [DispId(104)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void UpdateScene();
    [DispId(105)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string GetSelectedComponentName();
    /// <summary>
    /// One call both toggles the pointer and passes its start and end points as six floats. The
    /// points are sent even when show is false.
    /// </summary>
    [DispId(106)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Show3DPointer([In] bool show, [In] float StartX, [In] float StartY, [In] float StartZ, [In] float EndX, [In] float EndY, [In] float EndZ);
    /// <summary>
    /// Returns a name for an index, and that name is the string form Set3dView takes.
    /// </summary>
    [DispId(113)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string Get3dViewNameByIndex([In] int index);
    [DispId(114)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Set3dView([MarshalAs(UnmanagedType.BStr), In] string in3dViewName);
    /// <summary>
    /// Index-to-name lookup for annotation views. The returned name is what OrientToAnnotationView,
    /// ActivateAnnotationsForView and IsAnnotationViewVisible take.
    /// </summary>
    [DispId(115)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern string GetAnnotationViewNameByIndex([In] int index);
    [DispId(116)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void OrientToAnnotationView([MarshalAs(UnmanagedType.BStr), In] string inAnnotationViewName);
    /// <summary>
    /// inDoActivate is an int, unlike the bool flags elsewhere in this class, so it goes across as
    /// a 32-bit integer rather than a VARIANT_BOOL.
    /// </summary>
    [DispId(117)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ActivateAnnotationsForView([MarshalAs(UnmanagedType.BStr), In] string inAnnotationViewName, [In] int inDoActivate);
    [DispId(118)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool IsAnnotationViewVisible([MarshalAs(UnmanagedType.BStr), In] string inAnnotationViewName);
    /// <summary>
    /// The class ID is passed as a string, and the result comes back as an IDispatch reference
    /// typed as object, so callers use late binding or a cast to reach its members. It sits under
    /// DispId 9998, apart from the other members.
    /// </summary>
    [DispId(9998)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern object CoCreateInstance([MarshalAs(UnmanagedType.BStr), In] string CLSIDString);
}
}
