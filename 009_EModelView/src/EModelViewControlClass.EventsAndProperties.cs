using System.Runtime.CompilerServices;

namespace EModelView
{
    // The coclasses' events and properties, forwarded through COM like their other members.
    public partial class EModelViewControlClass
    {
        public virtual extern event _IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler OnComponentSelectionNotify;
        public virtual extern event _IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler OnComponentMouseOverNotify;
        public virtual extern event _IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler OnFinishedLoadingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler OnFinishedSavingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler OnFailedLoadingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFailedSavingDocumentEventHandler OnFailedSavingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler OnFinishedPrintingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler OnFailedPrintingDocument;
        public virtual extern event _IEModelViewControlEvents_OnAnimationsChangedEventHandler OnAnimationsChanged;
        public virtual extern event _IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler OnComponentSelectionNotify2;
        public virtual extern event _IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler OnComponentMouseOverNotify2;
        public virtual extern event _IEModelViewControlEvents_OnStartedAnimationEventHandler OnStartedAnimation;
        public virtual extern event _IEModelViewControlEvents_OnFinishedAnimationEventHandler OnFinishedAnimation;
        public virtual extern event _IEModelViewControlEvents_OnCameraChangeEventHandler OnCameraChange;
        public virtual extern event _IEModelViewControlEvents_OnCameraChangeFinishedEventHandler OnCameraChangeFinished;
        public virtual extern event _IEModelViewControlEvents_OnModifySceneEventHandler OnModifyScene;
        public virtual extern event _IEModelViewControlEvents_OnNamedViewEventHandler OnNamedView;
        public virtual extern event _IEModelViewControlEvents_OnPrevNextPlayStartEventHandler OnPrevNextPlayStart;
        public virtual extern event _IEModelViewControlEvents_OnPrevNextPlayStopEventHandler OnPrevNextPlayStop;
        public virtual extern event _IEModelViewControlEvents_OnConfigChangeEventHandler OnConfigChange;

        public virtual extern string FileName { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int ConfigurationCount { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int SheetCount { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern EMVOperators ViewOperator { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern EMVViewOrientation ViewOrientation { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern bool AmbientOcclusionEnabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern bool ShowShadedEdges { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern string IEMVConfigurationName.this[int ConfigurationIndex] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IEMVSheetName.this[int SheetIndex] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IEMVViewState.this[EMVViewState state] { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool IEMVComponentState.this[string Name, EMVComponentState state] { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IEMVComponentCount.this[string Config] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IEMVComponentName.this[string Config, int index] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern double IEMVMassProperty.this[EMVMassProperty property] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class EModelNonVersionSpecificViewControlClass
    {
        public virtual extern event _IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler OnComponentSelectionNotify;
        public virtual extern event _IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler OnComponentMouseOverNotify;
        public virtual extern event _IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler OnFinishedLoadingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler OnFinishedSavingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler OnFailedLoadingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFailedSavingDocumentEventHandler OnFailedSavingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler OnFinishedPrintingDocument;
        public virtual extern event _IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler OnFailedPrintingDocument;
        public virtual extern event _IEModelViewControlEvents_OnAnimationsChangedEventHandler OnAnimationsChanged;
        public virtual extern event _IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler OnComponentSelectionNotify2;
        public virtual extern event _IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler OnComponentMouseOverNotify2;
        public virtual extern event _IEModelViewControlEvents_OnStartedAnimationEventHandler OnStartedAnimation;
        public virtual extern event _IEModelViewControlEvents_OnFinishedAnimationEventHandler OnFinishedAnimation;
        public virtual extern event _IEModelViewControlEvents_OnCameraChangeEventHandler OnCameraChange;
        public virtual extern event _IEModelViewControlEvents_OnCameraChangeFinishedEventHandler OnCameraChangeFinished;
        public virtual extern event _IEModelViewControlEvents_OnModifySceneEventHandler OnModifyScene;
        public virtual extern event _IEModelViewControlEvents_OnNamedViewEventHandler OnNamedView;
        public virtual extern event _IEModelViewControlEvents_OnPrevNextPlayStartEventHandler OnPrevNextPlayStart;
        public virtual extern event _IEModelViewControlEvents_OnPrevNextPlayStopEventHandler OnPrevNextPlayStop;
        public virtual extern event _IEModelViewControlEvents_OnConfigChangeEventHandler OnConfigChange;
    }
}
