/*
 * Declares the managed face of a COM model viewer control: the enums its members take, a .NET
 * event interface, one interface per indexed property, and two control interfaces that combine
 * them. EModelViewControl adds the named properties and the indexer interfaces to
 * IEModelViewControl and the events, and its CoClass attribute ties it to EModelViewControlClass.
 * EModelNonVersionSpecificViewControl carries the same GUID but only the control and event
 * interfaces, and it names the other coclass.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EModelView
{
    /// <summary>Print scaling of Print2 to Print5.</summary>
    public enum EMVPrintType
    {
        eWYSIWYG = 0,
        emvPrintType_Center = 1
    }

    public enum EMVPrintOrientation
    {
    }

    /// <summary>
    /// Values index IEMVViewState, whose bool gets or sets each display mode on its own key rather
    /// than choosing one mode.
    /// </summary>
    public enum EMVViewState
    {
        eMVPerspectiveViewState = 0,
        eMVTranslucentViewState = 1
    }

    public enum EMVMarkupViewState
    {
        eMVMarkupExplode = 2
    }

    public enum EMVEnableFeatures
    {
    }

    /// <summary>
    /// Used together with a component name as the key of IEMVComponentState, so hiding is a bool
    /// set per component.
    /// </summary>
    public enum EMVComponentState
    {
        eMvComponentHidden = 0
    }

    /// <summary>
    /// Each member selects one double from IEMVMassProperty.
    /// </summary>
    public enum EMVMassProperty
    {
        emvMassProperty_Volume = 0,
        emvMassProperty_Area = 1,
        emvMassProperty_Density = 2,
        emvMassProperty_Mass = 3
    }

    public enum EMVAnimateAction
    {
    }

    /// <summary>
    /// Values of the ViewOperator property; zero means no operator.
    /// </summary>
    public enum EMVOperators
    {
        emvOperatorNone = 0,
        eMVSelect = 1,
        eMVPan = 2,
        eMVRotate = 3,
        eMVZoomUpDown = 4,
        eMVZoomRectangle = 5,
        eMVMeasure = 6,
        eMVComponentMove = 7
    }

    /// <summary>
    /// eMVIsometricView and emvViewOrientation_Isometric share the value 2, so either name sets the
    /// same view, and which name ToString gives for 2 is not fixed.
    /// </summary>
    public enum EMVViewOrientation
    {
        eMVHomeView = 0,
        eMVZoomToFit = 1,
        eMVIsometricView = 2,
        emvViewOrientation_Isometric = 2,
        eMVFrontView = 3,
        eMVBackView = 4,
        eMVLeftView = 5,
        eMVRightView = 6,
        eMVTopView = 7,
        eMVBottomView = 8
    }

    /// <summary>The viewer control's events, as .NET events.</summary>
    [ComVisible(false)]
    public interface _IEModelViewControlEvents_Event
    {
        /// <summary>
        /// The 20 events here are declared with the same names and handler types in both coclasses
        /// and implemented explicitly by _IEModelViewControlEvents_EventProvider.
        /// </summary>
        event _IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler OnComponentSelectionNotify;
        event _IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler OnComponentMouseOverNotify;
        event _IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler OnFinishedLoadingDocument;
        event _IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler OnFinishedSavingDocument;
        event _IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler OnFailedLoadingDocument;
        event _IEModelViewControlEvents_OnFailedSavingDocumentEventHandler OnFailedSavingDocument;
        event _IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler OnFinishedPrintingDocument;
        event _IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler OnFailedPrintingDocument;
        event _IEModelViewControlEvents_OnAnimationsChangedEventHandler OnAnimationsChanged;
        event _IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler OnComponentSelectionNotify2;
        event _IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler OnComponentMouseOverNotify2;
        event _IEModelViewControlEvents_OnStartedAnimationEventHandler OnStartedAnimation;
        event _IEModelViewControlEvents_OnFinishedAnimationEventHandler OnFinishedAnimation;
        event _IEModelViewControlEvents_OnCameraChangeEventHandler OnCameraChange;
        event _IEModelViewControlEvents_OnCameraChangeFinishedEventHandler OnCameraChangeFinished;
        event _IEModelViewControlEvents_OnModifySceneEventHandler OnModifyScene;
        event _IEModelViewControlEvents_OnNamedViewEventHandler OnNamedView;
        event _IEModelViewControlEvents_OnPrevNextPlayStartEventHandler OnPrevNextPlayStart;
        event _IEModelViewControlEvents_OnPrevNextPlayStopEventHandler OnPrevNextPlayStop;
        event _IEModelViewControlEvents_OnConfigChangeEventHandler OnConfigChange;
    }

    // The control's indexed properties, one per interface so that each keeps its own name; their
    // accessors are the get_/set_ members of IEModelViewControl.
    public interface IEMVConfigurationName { [IndexerName("ConfigurationName")] string this[int ConfigurationIndex] { get; } }
    public interface IEMVSheetName { [IndexerName("SheetName")] string this[int SheetIndex] { get; } }
    public interface IEMVViewState { [IndexerName("ViewState")] bool this[EMVViewState state] { get; set; } }
    /// <summary>
    /// Two keys: a component name and the state to read or set.
    /// </summary>
    public interface IEMVComponentState { [IndexerName("ComponentState")] bool this[string Name, EMVComponentState state] { get; set; } }
    public interface IEMVComponentCount { [IndexerName("ComponentCount")] int this[string Config] { get; } }
    /// <summary>
    /// Takes a configuration name and an int position; IEMVComponentCount gives a count for the
    /// same configuration name.
    /// </summary>
    public interface IEMVComponentName { [IndexerName("ComponentName")] string this[string Config, int index] { get; } }
    public interface IEMVMassProperty { [IndexerName("MassProperty")] double this[EMVMassProperty property] { get; } }

    /// <summary>The viewer control as its hosts use it: the control interface, its properties and
    /// its events.</summary>
    [Guid("235694EE-AB54-4D24-BB50-9064EDFA320A")]
    [CoClass(typeof(EModelViewControlClass))]
    public interface EModelViewControl : IEModelViewControl, _IEModelViewControlEvents_Event,
        IEMVConfigurationName, IEMVSheetName, IEMVViewState, IEMVComponentState, IEMVComponentCount, IEMVComponentName, IEMVMassProperty
    {
        /// <summary>
        /// These are plain properties, and the indexed ones come from the IEMV interfaces in the
        /// base list, so one EModelViewControl reference reaches all of them.
        /// </summary>
        string FileName { get; }
        int ConfigurationCount { get; }
        int SheetCount { get; }
        EMVOperators ViewOperator { get; set; }
        EMVViewOrientation ViewOrientation { get; set; }
        bool AmbientOcclusionEnabled { get; set; }
        bool ShowShadedEdges { get; set; }
    }

    /// <summary>
    /// Shares its GUID with EModelViewControl but names a different coclass and has none of the
    /// named properties or IEMV indexer interfaces.
    /// </summary>
    [Guid("235694EE-AB54-4D24-BB50-9064EDFA320A")]
    [CoClass(typeof(EModelNonVersionSpecificViewControlClass))]
    public interface EModelNonVersionSpecificViewControl : IEModelViewControl, _IEModelViewControlEvents_Event
    {
    }
}
