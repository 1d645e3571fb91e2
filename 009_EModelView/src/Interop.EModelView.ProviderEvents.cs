using System.Runtime.InteropServices;

namespace EModelView
{
    internal sealed partial class _IEModelViewControlEvents_EventProvider
    {
        event _IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler _IEModelViewControlEvents_Event.OnComponentSelectionNotify
        {
            add { add_OnComponentSelectionNotify(value); }
            remove { remove_OnComponentSelectionNotify(value); }
        }

        event _IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler _IEModelViewControlEvents_Event.OnComponentMouseOverNotify
        {
            add { add_OnComponentMouseOverNotify(value); }
            remove { remove_OnComponentMouseOverNotify(value); }
        }

        event _IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler _IEModelViewControlEvents_Event.OnFinishedLoadingDocument
        {
            add { add_OnFinishedLoadingDocument(value); }
            remove { remove_OnFinishedLoadingDocument(value); }
        }

        event _IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler _IEModelViewControlEvents_Event.OnFinishedSavingDocument
        {
            add { add_OnFinishedSavingDocument(value); }
            remove { remove_OnFinishedSavingDocument(value); }
        }

        event _IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler _IEModelViewControlEvents_Event.OnFailedLoadingDocument
        {
            add { add_OnFailedLoadingDocument(value); }
            remove { remove_OnFailedLoadingDocument(value); }
        }

        event _IEModelViewControlEvents_OnFailedSavingDocumentEventHandler _IEModelViewControlEvents_Event.OnFailedSavingDocument
        {
            add { add_OnFailedSavingDocument(value); }
            remove { remove_OnFailedSavingDocument(value); }
        }

        event _IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler _IEModelViewControlEvents_Event.OnFinishedPrintingDocument
        {
            add { add_OnFinishedPrintingDocument(value); }
            remove { remove_OnFinishedPrintingDocument(value); }
        }

        event _IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler _IEModelViewControlEvents_Event.OnFailedPrintingDocument
        {
            add { add_OnFailedPrintingDocument(value); }
            remove { remove_OnFailedPrintingDocument(value); }
        }

        event _IEModelViewControlEvents_OnAnimationsChangedEventHandler _IEModelViewControlEvents_Event.OnAnimationsChanged
        {
            add { add_OnAnimationsChanged(value); }
            remove { remove_OnAnimationsChanged(value); }
        }

        event _IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler _IEModelViewControlEvents_Event.OnComponentSelectionNotify2
        {
            add { add_OnComponentSelectionNotify2(value); }
            remove { remove_OnComponentSelectionNotify2(value); }
        }

        event _IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler _IEModelViewControlEvents_Event.OnComponentMouseOverNotify2
        {
            add { add_OnComponentMouseOverNotify2(value); }
            remove { remove_OnComponentMouseOverNotify2(value); }
        }

        event _IEModelViewControlEvents_OnStartedAnimationEventHandler _IEModelViewControlEvents_Event.OnStartedAnimation
        {
            add { add_OnStartedAnimation(value); }
            remove { remove_OnStartedAnimation(value); }
        }

        event _IEModelViewControlEvents_OnFinishedAnimationEventHandler _IEModelViewControlEvents_Event.OnFinishedAnimation
        {
            add { add_OnFinishedAnimation(value); }
            remove { remove_OnFinishedAnimation(value); }
        }

        event _IEModelViewControlEvents_OnCameraChangeEventHandler _IEModelViewControlEvents_Event.OnCameraChange
        {
            add { add_OnCameraChange(value); }
            remove { remove_OnCameraChange(value); }
        }

        event _IEModelViewControlEvents_OnCameraChangeFinishedEventHandler _IEModelViewControlEvents_Event.OnCameraChangeFinished
        {
            add { add_OnCameraChangeFinished(value); }
            remove { remove_OnCameraChangeFinished(value); }
        }

        event _IEModelViewControlEvents_OnModifySceneEventHandler _IEModelViewControlEvents_Event.OnModifyScene
        {
            add { add_OnModifyScene(value); }
            remove { remove_OnModifyScene(value); }
        }

        event _IEModelViewControlEvents_OnNamedViewEventHandler _IEModelViewControlEvents_Event.OnNamedView
        {
            add { add_OnNamedView(value); }
            remove { remove_OnNamedView(value); }
        }

        event _IEModelViewControlEvents_OnPrevNextPlayStartEventHandler _IEModelViewControlEvents_Event.OnPrevNextPlayStart
        {
            add { add_OnPrevNextPlayStart(value); }
            remove { remove_OnPrevNextPlayStart(value); }
        }

        event _IEModelViewControlEvents_OnPrevNextPlayStopEventHandler _IEModelViewControlEvents_Event.OnPrevNextPlayStop
        {
            add { add_OnPrevNextPlayStop(value); }
            remove { remove_OnPrevNextPlayStop(value); }
        }

        event _IEModelViewControlEvents_OnConfigChangeEventHandler _IEModelViewControlEvents_Event.OnConfigChange
        {
            add { add_OnConfigChange(value); }
            remove { remove_OnConfigChange(value); }
        }

        /// <summary>Unadvises every helper and releases the connection point.</summary>
        private void Finalize()
        {
            lock (this)
            {
                if (this.m_ConnectionPoint == null)
                    return;
                foreach (_IEModelViewControlEvents_SinkHelper helper in this.m_aEventSinkHelpers)
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                this.m_ConnectionPoint = null;
                this.m_aEventSinkHelpers = null;
            }
        }
    }
}
