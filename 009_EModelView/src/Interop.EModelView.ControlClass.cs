/*
 * Declares the managed wrapper for a COM ActiveX control class. Creating it with new activates the
 * COM object whose CLSID is in the Guid attribute. Every method is an extern InternalCall stub
 * with no managed body: the runtime forwards each call to that object, using the member's DispId,
 * and converts strings to and from BSTRs. Indexed properties appear as get_/set_ method pairs that
 * share one DispId, with the setter taking the index arguments first and the new value last.
 * Several members return int values of the same type as parameters of other members, so typical
 * use chains them, such as create, then configure, then show.
 */
namespace EModelView
{
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.ComSourceInterfaces("EModelView._IEModelViewControlEvents\0\0")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.Guid("0DD2B893-45A4-473B-A464-82B578AAF383")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    public partial class EModelViewControlClass : 
        IEModelViewControl,
        EModelViewControl,
        _IEModelViewControlEvents_Event
    {
        
        /// <summary>
        /// Getter of the indexed ConfigurationName property. SpecialName marks it as an accessor,
        /// and the marshaler turns the returned BSTR into a managed string and frees the native
        /// copy. The int index is passed through unchanged, so which values are valid is up to the
        /// control. A failing HRESULT surfaces in managed code as an exception rather than as a
        /// return value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(8)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_ConfigurationName([System.Runtime.InteropServices.In()] int ConfigurationIndex);
        
        /// <summary>
        /// Both string arguments are copied into temporary BSTRs for the call, and a null string
        /// goes across as a null BSTR. The three bool flags travel as COM VARIANT_BOOL values,
        /// which is the default for bool in COM interop. No result comes back, so any failure
        /// reaches the caller only as a thrown COM exception.
        /// </summary>
        [System.Runtime.InteropServices.DispId(16)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void OpenDoc([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName, [System.Runtime.InteropServices.In()] bool IsTemp, [System.Runtime.InteropServices.In()] bool PromptToSave, [System.Runtime.InteropServices.In()] bool ReadOnly, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string CommandString);
        
        /// <summary>
        /// The argument is marshaled as an IDispatch pointer, so it must be a COM object or a
        /// managed object the runtime can expose through IDispatch. Otherwise marshaling fails
        /// before the control is reached.
        /// </summary>
        [System.Runtime.InteropServices.DispId(17)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void LoadXMLBuffer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object XMLDoc);
        
        /// <summary>
        /// Takes the same BSTR-plus-command-string shape as OpenDoc: SaveName and CommandString
        /// become temporary BSTRs and SaveAs becomes a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(18)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Save([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string SaveName, [System.Runtime.InteropServices.In()] bool SaveAs, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string CommandString);
        
        /// <summary>
        /// FHidden only hides this member from type-library browsers; it stays callable from
        /// managed code like any other stub. Print2, Print3, Print4 and Print5 each take a longer
        /// argument list for the same kind of call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(19)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Print([System.Runtime.InteropServices.In()] bool ShowDialogue, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ParametersString);
        
        /// <summary>
        /// Takes an int configuration index of the same type that get_ConfigurationName accepts, so
        /// a caller can read a name and then show that entry with one index value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(20)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowConfiguration([System.Runtime.InteropServices.In()] int ConfigurationIndex);
        
        /// <summary>
        /// Passes a single int sheet index straight to the control; no range check happens on the
        /// managed side.
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowSheet([System.Runtime.InteropServices.In()] int SheetIndex);
        
        /// <summary>
        /// The EMVAnimateAction enum crosses as its underlying integer value, so the control sees
        /// the numeric member value, not its name.
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Animate([System.Runtime.InteropServices.In()] EMVAnimateAction Animating);
        
        /// <summary>
        /// Getter half of the indexed EnableFeature property, keyed by an EMVEnableFeatures value.
        /// It shares DispId 23 with the setter, and the control reports the flag as a VARIANT_BOOL
        /// that arrives as a managed bool.
        /// </summary>
        [System.Runtime.InteropServices.DispId(23)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_EnableFeature([System.Runtime.InteropServices.In()] EMVEnableFeatures feature);
        
        /// <summary>
        /// Setter for DispId 23: the feature key comes first and newVal last, which is the COM
        /// order for indexed property puts. Swapping the parameter order would bind the value to
        /// the index slot.
        /// </summary>
        [System.Runtime.InteropServices.DispId(23)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_EnableFeature([System.Runtime.InteropServices.In()] EMVEnableFeatures feature, [System.Runtime.InteropServices.In()] bool newVal);
        
        /// <summary>
        /// Takes no arguments and returns nothing, so the COM call itself is the only effect, and
        /// errors come back only as exceptions.
        /// </summary>
        [System.Runtime.InteropServices.DispId(24)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowHelp();
        
        /// <summary>
        /// Takes no arguments and returns nothing, like ShowHelp, so nothing is marshaled beyond
        /// the call itself.
        /// </summary>
        [System.Runtime.InteropServices.DispId(25)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowSend();
        
        /// <summary>
        /// Argument-free call. Whether it redraws, reloads or both is decided inside the control.
        /// </summary>
        [System.Runtime.InteropServices.DispId(26)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Refresh();
        
        /// <summary>
        /// The file name is copied into a BSTR for the call; the control decides how the path is
        /// resolved.
        /// </summary>
        [System.Runtime.InteropServices.DispId(27)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void OpenMarkupFile([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string inFileName);
        
        /// <summary>
        /// Returns an int of the same type that the Tip* accessors, ShowTooltip and HideTooltip
        /// take as TooltipID. All five arguments are always sent, including both coordinates even
        /// when ShowAtMousePosition is true. For example, CreateTooltip("Part", "Check hole",
        /// false, 120, 40) yields an int that can later be passed to ShowTooltip.
        /// </summary>
        [System.Runtime.InteropServices.DispId(30)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int CreateTooltip([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string TipTitle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string TipText, [System.Runtime.InteropServices.In()] bool ShowAtMousePosition, [System.Runtime.InteropServices.In()] int XCoordinate, [System.Runtime.InteropServices.In()] int YCoordinate);
        
        /// <summary>
        /// Takes an int TooltipID of the type CreateTooltip returns and get_TooltipID yields.
        /// </summary>
        [System.Runtime.InteropServices.DispId(31)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowTooltip([System.Runtime.InteropServices.In()] int TooltipID);
        
        /// <summary>
        /// Counterpart of ShowTooltip, taking the same int TooltipID.
        /// </summary>
        [System.Runtime.InteropServices.DispId(32)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void HideTooltip([System.Runtime.InteropServices.In()] int TooltipID);
        
        /// <summary>
        /// Takes no ID, so it acts on whatever set of tooltips the control holds.
        /// </summary>
        [System.Runtime.InteropServices.DispId(33)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowAllTooltips();
        
        /// <summary>
        /// Argument-free counterpart of ShowAllTooltips.
        /// </summary>
        [System.Runtime.InteropServices.DispId(34)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void HideAllTooltips();
        
        /// <summary>
        /// Setter of the TipTitle property indexed by TooltipID. Here it is declared before its
        /// getter; order does not matter, because the shared DispId 36 and SpecialName tie the two
        /// together. The new title is the last argument and crosses as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(36)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_TipTitle([System.Runtime.InteropServices.In()] int TooltipID, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string TipTitle);
        
        /// <summary>
        /// Getter for DispId 36. The returned BSTR is converted to a managed string and the native
        /// copy is freed by the marshaler.
        /// </summary>
        [System.Runtime.InteropServices.DispId(36)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_TipTitle([System.Runtime.InteropServices.In()] int TooltipID);
        
        /// <summary>
        /// Setter of the TipText property for DispId 37, again with the TooltipID index first and
        /// the new text last.
        /// </summary>
        [System.Runtime.InteropServices.DispId(37)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_TipText([System.Runtime.InteropServices.In()] int TooltipID, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string TipText);
        
        /// <summary>
        /// Reads back the text for one TooltipID as a managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispId(37)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_TipText([System.Runtime.InteropServices.In()] int TooltipID);
        
        /// <summary>
        /// Setter for DispId 38. It stores the same flag that CreateTooltip takes as
        /// ShowAtMousePosition, passed as a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(38)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_ShowTipAtMousePosition([System.Runtime.InteropServices.In()] int TooltipID, [System.Runtime.InteropServices.In()] bool ShowAtMousePosition);
        
        /// <summary>
        /// Getter paired with the setter above through DispId 38.
        /// </summary>
        [System.Runtime.InteropServices.DispId(38)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_ShowTipAtMousePosition([System.Runtime.InteropServices.In()] int TooltipID);
        
        /// <summary>
        /// Setter for DispId 39. The int X coordinate is the last argument, matching XCoordinate in
        /// CreateTooltip.
        /// </summary>
        [System.Runtime.InteropServices.DispId(39)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_TipXCoordinate([System.Runtime.InteropServices.In()] int TooltipID, [System.Runtime.InteropServices.In()] int XCoordinate);
        
        /// <summary>
        /// Reads the X coordinate for a TooltipID as an int.
        /// </summary>
        [System.Runtime.InteropServices.DispId(39)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_TipXCoordinate([System.Runtime.InteropServices.In()] int TooltipID);
        
        /// <summary>
        /// Setter for DispId 40, the Y counterpart of set_TipXCoordinate.
        /// </summary>
        [System.Runtime.InteropServices.DispId(40)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_TipYCoordinate([System.Runtime.InteropServices.In()] int TooltipID, [System.Runtime.InteropServices.In()] int YCoordinate);
        
        /// <summary>
        /// Reads the Y coordinate for a TooltipID as an int.
        /// </summary>
        [System.Runtime.InteropServices.DispId(40)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_TipYCoordinate([System.Runtime.InteropServices.In()] int TooltipID);
        
        /// <summary>
        /// Getter of the ViewState property indexed by an EMVViewState value, returning a
        /// VARIANT_BOOL as a bool.
        /// </summary>
        [System.Runtime.InteropServices.DispId(41)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_ViewState([System.Runtime.InteropServices.In()] EMVViewState state);
        
        /// <summary>
        /// Setter for DispId 41. Despite its name, the last parameter retval is the value written,
        /// following the COM rule that the value comes after the index.
        /// </summary>
        [System.Runtime.InteropServices.DispId(41)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_ViewState([System.Runtime.InteropServices.In()] EMVViewState state, [System.Runtime.InteropServices.In()] bool retval);
        
        /// <summary>
        /// Two-part index: a component name, sent as a BSTR, plus an EMVComponentState selector.
        /// Each name and state pair reads one bool.
        /// </summary>
        [System.Runtime.InteropServices.DispId(42)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_ComponentState([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, [System.Runtime.InteropServices.In()] EMVComponentState state);
        
        /// <summary>
        /// Setter for DispId 42. Name and state form the index, and the trailing retval is the new
        /// value, as in set_ViewState.
        /// </summary>
        [System.Runtime.InteropServices.DispId(42)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_ComponentState([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, [System.Runtime.InteropServices.In()] EMVComponentState state, [System.Runtime.InteropServices.In()] bool retval);
        
        /// <summary>
        /// Takes a Config string and returns an int count. The same Config string is used by
        /// get_ComponentName and get_ComponentConfigurationName, so enumeration pairs this count
        /// with those accessors.
        /// </summary>
        [System.Runtime.InteropServices.DispId(43)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_ComponentCount([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Config);
        
        /// <summary>
        /// Indexed by both a Config string and an int position. The range of positions the control
        /// accepts is not checked here, so a bad index surfaces as a COM exception.
        /// </summary>
        [System.Runtime.InteropServices.DispId(44)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_ComponentName([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Config, [System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Maps an int position to an int of the TooltipID type, which lets callers walk the
        /// existing tooltips without having kept the values CreateTooltip returned.
        /// </summary>
        [System.Runtime.InteropServices.DispId(46)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_TooltipID([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Extends Print with an output file name and three bool rendering flags. The last argument
        /// is an EMVPrintType enum named ScaleToFit, sent as its integer value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(49)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Print2([System.Runtime.InteropServices.In()] bool ShowDialog, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName, [System.Runtime.InteropServices.In()] bool Shaded, [System.Runtime.InteropServices.In()] bool DraftQuality, [System.Runtime.InteropServices.In()] bool Color, [System.Runtime.InteropServices.In()] EMVPrintType ScaleToFit);
        
        /// <summary>
        /// Eleven arguments, all passed by value: an EMVPrintOrientation enum, nine ints and the
        /// Printer name as a BSTR. No units or ranges are checked on the managed side, so any int
        /// goes through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispId(50)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetPageSetupOptions([System.Runtime.InteropServices.In()] EMVPrintOrientation Orientation, [System.Runtime.InteropServices.In()] int PaperSize, [System.Runtime.InteropServices.In()] int PaperLength, [System.Runtime.InteropServices.In()] int PaperWidth, [System.Runtime.InteropServices.In()] int Copies, [System.Runtime.InteropServices.In()] int Source, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Printer, [System.Runtime.InteropServices.In()] int TopMargin, [System.Runtime.InteropServices.In()] int BottomMargin, [System.Runtime.InteropServices.In()] int LeftMargin, [System.Runtime.InteropServices.In()] int RightMargin);
        
        /// <summary>
        /// Getter indexed by an EMVMassProperty selector. The result is an 8-byte double, so each
        /// selector yields a single scalar.
        /// </summary>
        [System.Runtime.InteropServices.DispId(51)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern double get_MassProperty([System.Runtime.InteropServices.In()] EMVMassProperty property);
        
        /// <summary>
        /// Takes only a command string BSTR, which matches the CommandString parameter of OpenDoc
        /// and Save.
        /// </summary>
        [System.Runtime.InteropServices.DispId(53)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CloseActiveDoc([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string CommandString);
        
        /// <summary>
        /// Getter indexed by int layer position. The returned name is the kind of string
        /// get_ShowLayer and set_ShowLayer take, so a caller can list layers by index and then
        /// toggle them by name.
        /// </summary>
        [System.Runtime.InteropServices.DispId(59)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_LayerName([System.Runtime.InteropServices.In()] int LayerIndex);
        
        /// <summary>
        /// Getter of the ShowLayer property, keyed by layer name rather than index.
        /// </summary>
        [System.Runtime.InteropServices.DispId(60)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_ShowLayer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string LayerName);
        
        /// <summary>
        /// Setter for DispId 60: the layer name comes first and the new bool value last.
        /// </summary>
        [System.Runtime.InteropServices.DispId(60)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_ShowLayer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string LayerName, [System.Runtime.InteropServices.In()] bool newVal);
        
        /// <summary>
        /// One of five getters indexed by the same int selection position. This one returns the
        /// face ID, an int of the type SetFaceStyle takes as faceID.
        /// </summary>
        [System.Runtime.InteropServices.DispId(68)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_SelectedFaceID([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Returns the component ID for the same selection position, matching SetFaceStyle's compID
        /// parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispId(69)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_SelectedFaceCompID([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// X coordinate for the selection position, returned as a 4-byte single-precision float.
        /// </summary>
        [System.Runtime.InteropServices.DispId(70)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern float get_SelectedFaceX([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Y coordinate for the same selection position, also a single-precision float.
        /// </summary>
        [System.Runtime.InteropServices.DispId(71)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern float get_SelectedFaceY([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Z coordinate for the same selection position. With the X and Y getters it gives one 3D
        /// point per index.
        /// </summary>
        [System.Runtime.InteropServices.DispId(72)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern float get_SelectedFaceZ([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Argument-free call with no result, affecting the selection data that the SelectedFace*
        /// getters read.
        /// </summary>
        [System.Runtime.InteropServices.DispId(73)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ClearSelections();
        
        /// <summary>
        /// Returns an int style handle of the type SetFaceStyle takes as styleID. The Color int is
        /// passed through without conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispId(74)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int CreateStyle([System.Runtime.InteropServices.In()] int Color);
        
        /// <summary>
        /// Four plain ints: a face ID and component ID, such as those from the SelectedFace
        /// getters, a style from CreateStyle, and an ownerID whose source is not shown.
        /// </summary>
        [System.Runtime.InteropServices.DispId(75)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetFaceStyle([System.Runtime.InteropServices.In()] int faceID, [System.Runtime.InteropServices.In()] int compID, [System.Runtime.InteropServices.In()] int styleID, [System.Runtime.InteropServices.In()] int ownerID);
        
        /// <summary>
        /// A bool switch sent as a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(76)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ActivateFaceSelection([System.Runtime.InteropServices.In()] bool switchOn);
        
        /// <summary>
        /// Shows or hides the toolbar through a single VARIANT_BOOL argument.
        /// </summary>
        [System.Runtime.InteropServices.DispId(77)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowToolbar([System.Runtime.InteropServices.In()] bool show);
        
        /// <summary>
        /// Takes a single VARIANT_BOOL enable flag for hover styling.
        /// </summary>
        [System.Runtime.InteropServices.DispId(78)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void EnableHoverStyle([System.Runtime.InteropServices.In()] bool enable);
        
        /// <summary>
        /// Takes the same int colour representation as CreateStyle and CreateCosmosArrows.
        /// </summary>
        [System.Runtime.InteropServices.DispId(80)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetFaceHoverColor([System.Runtime.InteropServices.In()] int Color);
        
        /// <summary>
        /// Getter of the AnimationName property, indexed by int animationIndex.
        /// </summary>
        [System.Runtime.InteropServices.DispId(82)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_AnimationName([System.Runtime.InteropServices.In()] int animationIndex);
        
        /// <summary>
        /// Setter for DispId 82: the index comes first and the new name last, as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(82)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_AnimationName([System.Runtime.InteropServices.In()] int animationIndex, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string AnimationName);
        
        /// <summary>
        /// Takes an animation index of the same type used by the AnimationName accessors.
        /// </summary>
        [System.Runtime.InteropServices.DispId(84)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DeleteAnimation([System.Runtime.InteropServices.In()] int animationIndex);
        
        /// <summary>
        /// The animation type is a plain int here, not an enum, so the marshaler does no type
        /// checking on its value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(85)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateAnimation([System.Runtime.InteropServices.In()] int animationType);
        
        /// <summary>
        /// Takes an existing animation index; no new index is returned, so the caller must look it
        /// up again through the indexed accessors.
        /// </summary>
        [System.Runtime.InteropServices.DispId(86)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CloneAnimation([System.Runtime.InteropServices.In()] int animationIndex);
        
        /// <summary>
        /// The size is a single-precision float, Color and refID are ints, and pointingIn is a
        /// VARIANT_BOOL, all passed by value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(87)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateCosmosArrows([System.Runtime.InteropServices.In()] float size, [System.Runtime.InteropServices.In()] int Color, [System.Runtime.InteropServices.In()] bool pointingIn, [System.Runtime.InteropServices.In()] int refID);
        
        /// <summary>
        /// Argument-free counterpart of CreateCosmosArrows.
        /// </summary>
        [System.Runtime.InteropServices.DispId(88)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RemoveCosmosArrows();
        
        /// <summary>
        /// Turns the mode on or off with one VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(89)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CosmosInteractiveMode([System.Runtime.InteropServices.In()] bool isOn);
        
        /// <summary>
        /// Same leading arguments as Print2, but the EMVPrintType parameter is named printType
        /// here. It adds a double scale and two int centre offsets.
        /// </summary>
        [System.Runtime.InteropServices.DispId(90)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Print3([System.Runtime.InteropServices.In()] bool ShowDialog, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName, [System.Runtime.InteropServices.In()] bool Shaded, [System.Runtime.InteropServices.In()] bool DraftQuality, [System.Runtime.InteropServices.In()] bool Color, [System.Runtime.InteropServices.In()] EMVPrintType printType, [System.Runtime.InteropServices.In()] double scale, [System.Runtime.InteropServices.In()] int centerOffsetX, [System.Runtime.InteropServices.In()] int centerOffsetY);
        
        /// <summary>
        /// Adds to the Print3 argument list a printAll flag and an int page range given by
        /// pageFirst and pageLast.
        /// </summary>
        [System.Runtime.InteropServices.DispId(92)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Print4([System.Runtime.InteropServices.In()] bool ShowDialog, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName, [System.Runtime.InteropServices.In()] bool Shaded, [System.Runtime.InteropServices.In()] bool DraftQuality, [System.Runtime.InteropServices.In()] bool Color, [System.Runtime.InteropServices.In()] EMVPrintType printType, [System.Runtime.InteropServices.In()] double scale, [System.Runtime.InteropServices.In()] int centerOffsetX, [System.Runtime.InteropServices.In()] int centerOffsetY, [System.Runtime.InteropServices.In()] bool printAll, [System.Runtime.InteropServices.In()] int pageFirst, [System.Runtime.InteropServices.In()] int pageLast);
        
        /// <summary>
        /// Single VARIANT_BOOL toggle for full-screen display.
        /// </summary>
        [System.Runtime.InteropServices.DispId(93)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowFullScreen([System.Runtime.InteropServices.In()] bool fullscreen);
        
        /// <summary>
        /// Widest print call: the Print4 arguments, with the second file name renamed
        /// FileNameInPrintQueue, plus a trailing PrintToFileName BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(94)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Print5([System.Runtime.InteropServices.In()] bool ShowDialog, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileNameInPrintQueue, [System.Runtime.InteropServices.In()] bool Shaded, [System.Runtime.InteropServices.In()] bool DraftQuality, [System.Runtime.InteropServices.In()] bool Color, [System.Runtime.InteropServices.In()] EMVPrintType printType, [System.Runtime.InteropServices.In()] double scale, [System.Runtime.InteropServices.In()] int centerOffsetX, [System.Runtime.InteropServices.In()] int centerOffsetY, [System.Runtime.InteropServices.In()] bool printAll, [System.Runtime.InteropServices.In()] int pageFirst, [System.Runtime.InteropServices.In()] int pageLast, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PrintToFileName);
        
        /// <summary>
        /// Indexed like get_ComponentName by a Config string and an int position, returning a BSTR
        /// converted to a string.
        /// </summary>
        [System.Runtime.InteropServices.DispId(96)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_ComponentConfigurationName([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Config, [System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// UnmanagedType.Struct on an object return means a COM VARIANT. The managed result is
        /// whatever the marshaler builds from the VARIANT's type, such as a boxed value or an
        /// array.
        /// </summary>
        [System.Runtime.InteropServices.DispId(99)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern object get_ComponentTransform([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ComponentName);
        
        /// <summary>
        /// Setter for DispId 99. The component name is the index, and the object value is packed
        /// into a VARIANT, so its managed type decides the VARIANT type the control receives.
        /// </summary>
        [System.Runtime.InteropServices.DispId(99)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_ComponentTransform([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ComponentName, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object ComponentTransform);
        
        /// <summary>
        /// Six single-precision floats: a start point followed by a direction vector, each as X, Y,
        /// Z.
        /// </summary>
        [System.Runtime.InteropServices.DispId(102)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SelectByRay([System.Runtime.InteropServices.In()] float StartX, [System.Runtime.InteropServices.In()] float StartY, [System.Runtime.InteropServices.In()] float StartZ, [System.Runtime.InteropServices.In()] float DirectionX, [System.Runtime.InteropServices.In()] float DirectionY, [System.Runtime.InteropServices.In()] float DirectionZ);
        
        /// <summary>
        /// Argument-free call with no result.
        /// </summary>
        [System.Runtime.InteropServices.DispId(104)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void UpdateScene();
        
        /// <summary>
        /// Plain method, not a property accessor, returning the name as a managed string converted
        /// from a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(105)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string GetSelectedComponentName();
        
        /// <summary>
        /// The bool show flag comes first, followed by two 3D points as six single-precision
        /// floats: start X, Y, Z, then end X, Y, Z.
        /// </summary>
        [System.Runtime.InteropServices.DispId(106)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Show3DPointer([System.Runtime.InteropServices.In()] bool show, [System.Runtime.InteropServices.In()] float StartX, [System.Runtime.InteropServices.In()] float StartY, [System.Runtime.InteropServices.In()] float StartZ, [System.Runtime.InteropServices.In()] float EndX, [System.Runtime.InteropServices.In()] float EndY, [System.Runtime.InteropServices.In()] float EndZ);
        
        /// <summary>
        /// Returns a view name for an int index. The string has the form Set3dView accepts, so a
        /// caller can list views and then apply one.
        /// </summary>
        [System.Runtime.InteropServices.DispId(113)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string Get3dViewNameByIndex([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Takes a view name as a BSTR, such as one returned by Get3dViewNameByIndex.
        /// </summary>
        [System.Runtime.InteropServices.DispId(114)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Set3dView([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string in3dViewName);
        
        /// <summary>
        /// Index-to-name lookup whose result feeds the three annotation-view methods below.
        /// </summary>
        [System.Runtime.InteropServices.DispId(115)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string GetAnnotationViewNameByIndex([System.Runtime.InteropServices.In()] int index);
        
        /// <summary>
        /// Takes an annotation view name as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(116)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void OrientToAnnotationView([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string inAnnotationViewName);
        
        /// <summary>
        /// The activation flag is a 4-byte int, not a bool, so it crosses as a raw integer rather
        /// than a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(117)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ActivateAnnotationsForView([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string inAnnotationViewName, [System.Runtime.InteropServices.In()] int inDoActivate);
        
        /// <summary>
        /// Returns a bool for the named annotation view; it sits in the same name-keyed family as
        /// the two methods above.
        /// </summary>
        [System.Runtime.InteropServices.DispId(118)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool IsAnnotationViewVisible([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string inAnnotationViewName);
        
        /// <summary>
        /// Takes a CLSID in string form as a BSTR and returns the result marshaled as an IDispatch
        /// pointer, which arrives as a managed object for late-bound use.
        /// </summary>
        [System.Runtime.InteropServices.DispId(9998)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern object CoCreateInstance([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string CLSIDString);
    }
}
