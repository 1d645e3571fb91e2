namespace EModelView
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler([MarshalAs(UnmanagedType.BStr)] string ComponentName, int XCoordinate, int YCoordinate);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler([MarshalAs(UnmanagedType.BStr)] string ComponentName, int XCoordinate, int YCoordinate);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler([MarshalAs(UnmanagedType.BStr)] string FileName);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler([MarshalAs(UnmanagedType.BStr)] string FileName, int ErrorCode, [MarshalAs(UnmanagedType.BStr)] string ErrorString);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnFailedSavingDocumentEventHandler([MarshalAs(UnmanagedType.BStr)] string FileName, int ErrorCode, [MarshalAs(UnmanagedType.BStr)] string ErrorString);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler([MarshalAs(UnmanagedType.BStr)] string PrintJobName);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler([MarshalAs(UnmanagedType.BStr)] string PrintJobName);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnAnimationsChangedEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler([MarshalAs(UnmanagedType.BStr)] string ComponentName, [MarshalAs(UnmanagedType.BStr)] string ComponentConfigName, int XCoordinate, int YCoordinate);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler([MarshalAs(UnmanagedType.BStr)] string ComponentName, [MarshalAs(UnmanagedType.BStr)] string ComponentConfigName, int XCoordinate, int YCoordinate);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnStartedAnimationEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnFinishedAnimationEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnCameraChangeEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnCameraChangeFinishedEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnModifySceneEventHandler(int ModifyEvent);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnNamedViewEventHandler(int NamedViewId);
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnPrevNextPlayStartEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnPrevNextPlayStopEventHandler();
    
    /// <summary>
    /// Delegate declaration
    /// </summary>
    [ComVisible(false)]
    public delegate void _IEModelViewControlEvents_OnConfigChangeEventHandler(int ConfigId);
    
    /// <summary>
    /// Event dispatch interface for EModelViewControl
    /// </summary>
    [Guid("3BFB4A26-490D-4BBC-8C19-ED970CF4441D")]
    [TypeLibType((short)4096)]
    [InterfaceType((short)2)]
    [ComImport()]
    public interface _IEModelViewControlEvents
    {
        /// <summary>
        /// Invoked when a component is selected
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnComponentSelectionNotify([In(), MarshalAs(UnmanagedType.BStr)] string ComponentName, int XCoordinate, int YCoordinate);
        
        /// <summary>
        /// Invoked when a component is moused over
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnComponentMouseOverNotify([In(), MarshalAs(UnmanagedType.BStr)] string ComponentName, int XCoordinate, int YCoordinate);
        
        /// <summary>
        /// Invoked when the loading process of the document has finished
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnFinishedLoadingDocument([In(), MarshalAs(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// Invoked when the saving process of the document has finished
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnFinishedSavingDocument();
        
        /// <summary>
        /// Invoked if the control was unable to load the document
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnFailedLoadingDocument([In(), MarshalAs(UnmanagedType.BStr)] string FileName, int ErrorCode, [In(), MarshalAs(UnmanagedType.BStr)] string ErrorString);
        
        /// <summary>
        /// Invoked if the control was unable to save the document
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnFailedSavingDocument([In(), MarshalAs(UnmanagedType.BStr)] string FileName, int ErrorCode, [In(), MarshalAs(UnmanagedType.BStr)] string ErrorString);
        
        /// <summary>
        /// Invoked when the printing process of the document has finished
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnFinishedPrintingDocument([In(), MarshalAs(UnmanagedType.BStr)] string PrintJobName);
        
        /// <summary>
        /// Invoked if the control was unable to print the document
        /// </summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnFailedPrintingDocument([In(), MarshalAs(UnmanagedType.BStr)] string PrintJobName);
        
        /// <summary>
        /// Invoked when the animations are changed
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnAnimationsChanged();
        
        /// <summary>
        /// Invoked when a component is selected.
        /// </summary>
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnComponentSelectionNotify2([In(), MarshalAs(UnmanagedType.BStr)] string ComponentName, [In(), MarshalAs(UnmanagedType.BStr)] string ComponentConfigName, int XCoordinate, int YCoordinate);
        
        /// <summary>
        /// Invoked when a component is moused over
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnComponentMouseOverNotify2([In(), MarshalAs(UnmanagedType.BStr)] string ComponentName, [In(), MarshalAs(UnmanagedType.BStr)] string ComponentConfigName, int XCoordinate, int YCoordinate);
        
        /// <summary>
        /// Invoked when animation is starting
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnStartedAnimation();
        
        /// <summary>
        /// Invoked when animation is finished
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnFinishedAnimation();
        
        /// <summary>
        /// Invoked when active view camera is changed
        /// </summary>
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnCameraChange();
        
        /// <summary>
        /// Invoked when the camera change has finished
        /// </summary>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnCameraChangeFinished();
        
        /// <summary>
        /// Invoked when scene modified
        /// </summary>
        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnModifyScene(int ModifyEvent);
        
        /// <summary>
        /// Invoked when named view final position reached
        /// </summary>
        [DispId(17)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnNamedView(int NamedViewId);
        
        /// <summary>
        /// Invoked when previous next animation starting
        /// </summary>
        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnPrevNextPlayStart();
        
        /// <summary>
        /// Invoked when previous next animation stopped
        /// </summary>
        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnPrevNextPlayStop();
        
        /// <summary>
        /// Invoked when configuration changed
        /// </summary>
        [DispId(20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnConfigChange(int ConfigId);
    }
}
