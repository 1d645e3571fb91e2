/*
 * Declares the managed binding for a COM control that opens, shows, prints and saves model
 * documents, so .NET code can drive it by casting a COM object to this interface. Every member is
 * a stub that the runtime forwards to the native object, turning strings into BSTRs, bools into
 * VARIANT_BOOL, and object parameters into IDispatch or VARIANT as each MarshalAs attribute says.
 * Indexed properties appear as get_/set_ method pairs that share one dispatch ID. Several calls
 * return integer IDs for tooltips, styles and selected faces, which later calls take back as
 * input.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EModelView
{
   /// <summary>
   /// Because of ComImport plus Guid, this type is never implemented in managed code; a cast asks
   /// the native object for this interface ID and throws InvalidCastException if it is not
   /// supported. With no InterfaceType attribute the interface is treated as dual, so calls bind by
   /// vtable slot in declaration order. Reordering, inserting or removing a member shifts every
   /// later slot and makes calls land on the wrong native function.
   /// </summary>
   [ComImport]
   [Guid("235694EE-AB54-4D24-BB50-9064EDFA320A")]
   [TypeLibType(4160)]
   public interface IEModelViewControl
   {
      /// <summary>
      /// No member uses PreserveSig, so a failing HRESULT from the native call surfaces as an
      /// exception, and the declared return type is the method's output value. ConfigurationIndex
      /// selects which configuration's name comes back.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(8)]
      string get_ConfigurationName([In] int ConfigurationIndex);
      /// <summary>
      /// The bool parameters carry no MarshalAs, so they use the COM interface default of
      /// VARIANT_BOOL, the same form the explicit VariantBool returns elsewhere use.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(16)]
      void OpenDoc([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] bool IsTemp, [In] bool PromptToSave, [In] bool ReadOnly, [In, MarshalAs(UnmanagedType.BStr)] string CommandString);
      /// <summary>
      /// XMLDoc is marshaled as an IDispatch pointer, so the argument must be an object the
      /// marshaler can expose through IDispatch.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(17)]
      void LoadXMLBuffer([In, MarshalAs(UnmanagedType.IDispatch)] object XMLDoc);
      /// <summary>
      /// The default for CommandString is inserted by the C# compiler at each call site, so
      /// changing it here affects only callers that are recompiled.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(18)]
      void Save([In, MarshalAs(UnmanagedType.BStr)] string SaveName, [In] bool SaveAs, [In, MarshalAs(UnmanagedType.BStr)] string CommandString = "");
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(19)]
      [TypeLibFunc(64)]
      void Print([In] bool ShowDialogue, [In, MarshalAs(UnmanagedType.BStr)] string ParametersString);
      /// <summary>
      /// ConfigurationIndex uses the same index space as get_ConfigurationName, so a name read
      /// there can be matched to the configuration shown here.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(20)]
      void ShowConfiguration([In] int ConfigurationIndex);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(21)]
      void ShowSheet([In] int SheetIndex);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(22)]
      void Animate([In] EMVAnimateAction Animating);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.VariantBool)]
      [DispId(23)]
      bool get_EnableFeature([In] EMVEnableFeatures feature);
      /// <summary>
      /// The getter and setter share DispId 23 because they form one indexed dispatch property; the
      /// setter takes the same feature key, with the new value as its last argument.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(23)]
      void set_EnableFeature([In] EMVEnableFeatures feature, [In] bool newVal);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(24)]
      void ShowHelp();
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(25)]
      void ShowSend();
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(26)]
      void Refresh();
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(27)]
      void OpenMarkupFile([In, MarshalAs(UnmanagedType.BStr)] string inFileName);
      /// <summary>
      /// The returned I4 is the handle that the tooltip calls below take as TooltipID. The X and Y
      /// coordinates are sent together with ShowAtMousePosition, and the per-ID getters and setters
      /// later read or replace each of these values.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(30)]
      int CreateTooltip([In, MarshalAs(UnmanagedType.BStr)] string TipTitle, [In, MarshalAs(UnmanagedType.BStr)] string TipText, [In] bool ShowAtMousePosition, [In, MarshalAs(UnmanagedType.I4)] int XCoordinate, [In, MarshalAs(UnmanagedType.I4)] int YCoordinate);
      /// <summary>
      /// TooltipID is expected to be a value returned by CreateTooltip or read through
      /// get_TooltipID.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(31)]
      void ShowTooltip([In, MarshalAs(UnmanagedType.I4)] int TooltipID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(32)]
      void HideTooltip([In, MarshalAs(UnmanagedType.I4)] int TooltipID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(33)]
      void ShowAllTooltips();
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(34)]
      void HideAllTooltips();
      /// <summary>
      /// Like the other property pairs, the setter takes the TooltipID key first and the new title
      /// last, and its getter shares DispId 36.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(36)]
      void set_TipTitle([In, MarshalAs(UnmanagedType.I4)] int TooltipID, [In, MarshalAs(UnmanagedType.BStr)] string TipTitle);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(36)]
      string get_TipTitle([In, MarshalAs(UnmanagedType.I4)] int TooltipID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(37)]
      void set_TipText([In, MarshalAs(UnmanagedType.I4)] int TooltipID, [In, MarshalAs(UnmanagedType.BStr)] string TipText);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(37)]
      string get_TipText([In, MarshalAs(UnmanagedType.I4)] int TooltipID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(38)]
      void set_ShowTipAtMousePosition([In, MarshalAs(UnmanagedType.I4)] int TooltipID, [In] bool ShowAtMousePosition);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.VariantBool)]
      [DispId(38)]
      bool get_ShowTipAtMousePosition([In, MarshalAs(UnmanagedType.I4)] int TooltipID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(39)]
      void set_TipXCoordinate([In, MarshalAs(UnmanagedType.I4)] int TooltipID, [In, MarshalAs(UnmanagedType.I4)] int XCoordinate);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(39)]
      int get_TipXCoordinate([In, MarshalAs(UnmanagedType.I4)] int TooltipID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(40)]
      void set_TipYCoordinate([In, MarshalAs(UnmanagedType.I4)] int TooltipID, [In, MarshalAs(UnmanagedType.I4)] int YCoordinate);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(40)]
      int get_TipYCoordinate([In, MarshalAs(UnmanagedType.I4)] int TooltipID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.VariantBool)]
      [DispId(41)]
      bool get_ViewState([In] EMVViewState state);
      /// <summary>
      /// retval is the value being assigned, not a result; the getter reads the same flag for the
      /// given state key.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(41)]
      void set_ViewState([In] EMVViewState state, [In] bool retval);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.VariantBool)]
      [DispId(42)]
      bool get_ComponentState([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EMVComponentState state);
      /// <summary>
      /// The flag is addressed by both a component name and a state kind, so each component keeps
      /// its own set of state flags.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(42)]
      void set_ComponentState([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EMVComponentState state, [In] bool retval);
      /// <summary>
      /// For a given Config, the count returned here bounds the index passed to get_ComponentName
      /// and get_ComponentConfigurationName for that same Config.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(43)]
      int get_ComponentCount([In, MarshalAs(UnmanagedType.BStr)] string Config);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(44)]
      string get_ComponentName([In, MarshalAs(UnmanagedType.BStr)] string Config, [In, MarshalAs(UnmanagedType.I4)] int index);
      /// <summary>
      /// Maps a position to the matching tooltip handle, which lets callers reach tooltips whose
      /// IDs they did not keep from CreateTooltip.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(46)]
      int get_TooltipID([In, MarshalAs(UnmanagedType.I4)] int index);
      /// <summary>
      /// Print2 through Print5 build on one another: Print3 adds scale and center offsets, Print4
      /// adds printAll and a page range, and Print5 adds PrintToFileName and renames FileName to
      /// FileNameInPrintQueue. In this first variant the EMVPrintType argument is named ScaleToFit,
      /// but it has the same type as printType in the later calls.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(49)]
      void Print2([In] bool ShowDialog, [In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType ScaleToFit);
      /// <summary>
      /// Every size, margin, copy count and source is sent as a 32-bit integer; only Orientation is
      /// an enum and Printer a BSTR.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(50)]
      void SetPageSetupOptions([In] EMVPrintOrientation Orientation, [In, MarshalAs(UnmanagedType.I4)] int PaperSize, [In, MarshalAs(UnmanagedType.I4)] int PaperLength, [In, MarshalAs(UnmanagedType.I4)] int PaperWidth, [In, MarshalAs(UnmanagedType.I4)] int Copies, [In, MarshalAs(UnmanagedType.I4)] int Source, [In, MarshalAs(UnmanagedType.BStr)] string Printer, [In, MarshalAs(UnmanagedType.I4)] int TopMargin, [In, MarshalAs(UnmanagedType.I4)] int BottomMargin, [In, MarshalAs(UnmanagedType.I4)] int LeftMargin, [In, MarshalAs(UnmanagedType.I4)] int RightMargin);
      /// <summary>
      /// The result is a double-precision R8, unlike the selected-face coordinates, which come back
      /// as single-precision R4.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.R8)]
      [DispId(51)]
      double get_MassProperty([In] EMVMassProperty property);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(53)]
      void CloseActiveDoc([In, MarshalAs(UnmanagedType.BStr)] string CommandString);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(59)]
      string get_LayerName([In, MarshalAs(UnmanagedType.I4)] int LayerIndex);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.VariantBool)]
      [DispId(60)]
      bool get_ShowLayer([In, MarshalAs(UnmanagedType.BStr)] string LayerName);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(60)]
      void set_ShowLayer([In, MarshalAs(UnmanagedType.BStr)] string LayerName, [In] bool newVal);
      /// <summary>
      /// Together with get_SelectedFaceCompID at the same index, this gives the faceID and compID
      /// pair that SetFaceStyle expects.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(68)]
      int get_SelectedFaceID([In, MarshalAs(UnmanagedType.I4)] int index);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(69)]
      int get_SelectedFaceCompID([In, MarshalAs(UnmanagedType.I4)] int index);
      /// <summary>
      /// Each coordinate is a 32-bit float read per selection index; X, Y and Z for one face are
      /// fetched by three separate calls that use the same index.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.R4)]
      [DispId(70)]
      float get_SelectedFaceX([In, MarshalAs(UnmanagedType.I4)] int index);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.R4)]
      [DispId(71)]
      float get_SelectedFaceY([In, MarshalAs(UnmanagedType.I4)] int index);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.R4)]
      [DispId(72)]
      float get_SelectedFaceZ([In, MarshalAs(UnmanagedType.I4)] int index);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(73)]
      void ClearSelections();
      /// <summary>
      /// Color is passed as an I4, and the returned integer is the styleID argument for
      /// SetFaceStyle.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.I4)]
      [DispId(74)]
      int CreateStyle([In, MarshalAs(UnmanagedType.I4)] int Color);
      /// <summary>
      /// All four identifiers are I4 values; faceID and compID can come from the selected-face
      /// getters and styleID from CreateStyle.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(75)]
      void SetFaceStyle([In, MarshalAs(UnmanagedType.I4)] int faceID, [In, MarshalAs(UnmanagedType.I4)] int compID, [In, MarshalAs(UnmanagedType.I4)] int styleID, [In, MarshalAs(UnmanagedType.I4)] int ownerID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(76)]
      void ActivateFaceSelection([In] bool switchOn);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(77)]
      void ShowToolbar([In] bool show);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(78)]
      void EnableHoverStyle([In] bool enable);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(80)]
      void SetFaceHoverColor([In, MarshalAs(UnmanagedType.I4)] int Color);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(82)]
      string get_AnimationName([In, MarshalAs(UnmanagedType.I4)] int animationIndex);
      /// <summary>
      /// The setter renames the animation at animationIndex; its getter reads the name at the same
      /// index through the shared DispId 82.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(82)]
      void set_AnimationName([In, MarshalAs(UnmanagedType.I4)] int animationIndex, [In, MarshalAs(UnmanagedType.BStr)] string AnimationName);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(84)]
      void DeleteAnimation([In, MarshalAs(UnmanagedType.I4)] int animationIndex);
      /// <summary>
      /// animationType is a raw I4 rather than the EMVAnimateAction enum that Animate takes.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(85)]
      void CreateAnimation([In, MarshalAs(UnmanagedType.I4)] int animationType);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(86)]
      void CloneAnimation([In, MarshalAs(UnmanagedType.I4)] int animationIndex);
      /// <summary>
      /// size is a single-precision float, Color an I4, and pointingIn a VARIANT_BOOL; refID is
      /// passed through as an I4.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(87)]
      void CreateCosmosArrows([In, MarshalAs(UnmanagedType.R4)] float size, [In, MarshalAs(UnmanagedType.I4)] int Color, [In] bool pointingIn, [In, MarshalAs(UnmanagedType.I4)] int refID);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(88)]
      void RemoveCosmosArrows();
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(89)]
      void CosmosInteractiveMode([In] bool isOn);
      /// <summary>
      /// Adds scale as an R8 double and the two center offsets as I4 values to Print2's parameters.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(90)]
      void Print3([In] bool ShowDialog, [In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType printType, [In, MarshalAs(UnmanagedType.R8)] double scale, [In, MarshalAs(UnmanagedType.I4)] int centerOffsetX, [In, MarshalAs(UnmanagedType.I4)] int centerOffsetY);
      /// <summary>
      /// Adds printAll together with an I4 pageFirst and pageLast range to Print3's parameters.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(92)]
      void Print4([In] bool ShowDialog, [In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType printType, [In, MarshalAs(UnmanagedType.R8)] double scale, [In, MarshalAs(UnmanagedType.I4)] int centerOffsetX, [In, MarshalAs(UnmanagedType.I4)] int centerOffsetY, [In] bool printAll, [In, MarshalAs(UnmanagedType.I4)] int pageFirst, [In, MarshalAs(UnmanagedType.I4)] int pageLast);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(93)]
      void ShowFullScreen([In] bool fullscreen);
      /// <summary>
      /// Takes every parameter of Print4, plus a trailing PrintToFileName BSTR.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(94)]
      void Print5([In] bool ShowDialog, [In, MarshalAs(UnmanagedType.BStr)] string FileNameInPrintQueue, [In] bool Shaded, [In] bool DraftQuality, [In] bool Color, [In] EMVPrintType printType, [In, MarshalAs(UnmanagedType.R8)] double scale, [In, MarshalAs(UnmanagedType.I4)] int centerOffsetX, [In, MarshalAs(UnmanagedType.I4)] int centerOffsetY, [In] bool printAll, [In, MarshalAs(UnmanagedType.I4)] int pageFirst, [In, MarshalAs(UnmanagedType.I4)] int pageLast, [In, MarshalAs(UnmanagedType.BStr)] string PrintToFileName);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(96)]
      string get_ComponentConfigurationName([In, MarshalAs(UnmanagedType.BStr)] string Config, [In, MarshalAs(UnmanagedType.I4)] int index);
      /// <summary>
      /// The transform crosses as a VARIANT, so the managed result is an untyped object whose
      /// runtime type follows whatever the native side stores in the VARIANT; callers must cast it
      /// themselves.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.Struct)]
      [DispId(99)]
      object get_ComponentTransform([In, MarshalAs(UnmanagedType.BStr)] string ComponentName);
      /// <summary>
      /// The object passed in is converted back into a VARIANT, so it should have the same shape
      /// that the getter returns for that component.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(99)]
      void set_ComponentTransform([In, MarshalAs(UnmanagedType.BStr)] string ComponentName, [In, MarshalAs(UnmanagedType.Struct)] object ComponentTransform);
      /// <summary>
      /// The ray's start point and direction are six separate R4 floats rather than a vector type.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(102)]
      void SelectByRay([In, MarshalAs(UnmanagedType.R4)] float StartX, [In, MarshalAs(UnmanagedType.R4)] float StartY, [In, MarshalAs(UnmanagedType.R4)] float StartZ, [In, MarshalAs(UnmanagedType.R4)] float DirectionX, [In, MarshalAs(UnmanagedType.R4)] float DirectionY, [In, MarshalAs(UnmanagedType.R4)] float DirectionZ);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(104)]
      void UpdateScene();
      /// <summary>
      /// Unlike the get_ property accessors, this is a plain method call that returns the name as a
      /// BSTR.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(105)]
      string GetSelectedComponentName();
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(106)]
      void Show3DPointer([In] bool show, [In, MarshalAs(UnmanagedType.R4)] float StartX, [In, MarshalAs(UnmanagedType.R4)] float StartY, [In, MarshalAs(UnmanagedType.R4)] float StartZ, [In, MarshalAs(UnmanagedType.R4)] float EndX, [In, MarshalAs(UnmanagedType.R4)] float EndY, [In, MarshalAs(UnmanagedType.R4)] float EndZ);
      /// <summary>
      /// Returns a view name by position; passing that name to Set3dView switches to that view.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(113)]
      string Get3dViewNameByIndex([In, MarshalAs(UnmanagedType.I4)] int index);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(114)]
      void Set3dView([In, MarshalAs(UnmanagedType.BStr)] string in3dViewName);
      /// <summary>
      /// The name returned here is the inAnnotationViewName key taken by the three annotation-view
      /// calls that follow.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.BStr)]
      [DispId(115)]
      string GetAnnotationViewNameByIndex([In, MarshalAs(UnmanagedType.I4)] int index);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(116)]
      void OrientToAnnotationView([In, MarshalAs(UnmanagedType.BStr)] string inAnnotationViewName);
      /// <summary>
      /// inDoActivate is an I4 integer, not a VARIANT_BOOL, so it is sent as a 32-bit number rather
      /// than in the bool form the other flags use.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(117)]
      void ActivateAnnotationsForView([In, MarshalAs(UnmanagedType.BStr)] string inAnnotationViewName, [In, MarshalAs(UnmanagedType.I4)] int inDoActivate);
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.VariantBool)]
      [DispId(118)]
      bool IsAnnotationViewVisible([In, MarshalAs(UnmanagedType.BStr)] string inAnnotationViewName);
      /// <summary>
      /// Takes a CLSID as a BSTR string and returns the created object as an IDispatch pointer,
      /// which reaches managed code as an untyped object for late-bound use.
      /// </summary>
      [MethodImpl(MethodImplOptions.InternalCall)]
      [return: MarshalAs(UnmanagedType.IDispatch)]
      [DispId(9998)]
      object CoCreateInstance([In, MarshalAs(UnmanagedType.BStr)] string CLSIDString);
   }
}
