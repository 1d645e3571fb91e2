/*
 * Relays event calls to .NET delegates. It implements the _IEModelViewControlEvents interface, and
 * each of its twenty interface methods reads one matching public delegate field. If that field is
 * set, the method forwards its arguments to it unchanged. Code holding an instance assigns only
 * the fields it cares about, and any event whose field is still null is received and dropped
 * silently. Because the constructor is internal, only code in this assembly can create instances.
 */
namespace EModelView {
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	using System.Runtime.InteropServices.ComTypes;

	/// <summary>
	/// ClassInterfaceType.None stops the runtime from generating a class interface, so COM callers
	/// reach the object only through the interfaces it implements. FHidden marks the type as hidden
	/// in type-library browsers.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _IEModelViewControlEvents_SinkHelper : _IEModelViewControlEvents {

		/// <summary>
		/// Each delegate field is the sole target of one event method below, and null means nobody
		/// is listening. Assigning with = replaces any earlier handler instead of adding to it.
		/// </summary>
		public _IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler m_OnComponentSelectionNotifyDelegate;

		public _IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler m_OnComponentMouseOverNotifyDelegate;

		public _IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler m_OnFinishedLoadingDocumentDelegate;

		public _IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler m_OnFinishedSavingDocumentDelegate;

		public _IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler m_OnFailedLoadingDocumentDelegate;

		public _IEModelViewControlEvents_OnFailedSavingDocumentEventHandler m_OnFailedSavingDocumentDelegate;

		public _IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler m_OnFinishedPrintingDocumentDelegate;

		public _IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler m_OnFailedPrintingDocumentDelegate;

		public _IEModelViewControlEvents_OnAnimationsChangedEventHandler m_OnAnimationsChangedDelegate;

		/// <summary>
		/// The 2 variants of selection and mouse-over carry an extra ComponentOwner string
		/// alongside the name and coordinates. They have their own fields, so a listener on the
		/// plain version receives nothing from these calls, and the reverse also holds.
		/// </summary>
		public _IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler m_OnComponentSelectionNotify2Delegate;

		public _IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler m_OnComponentMouseOverNotify2Delegate;

		public _IEModelViewControlEvents_OnStartedAnimationEventHandler m_OnStartedAnimationDelegate;

		public _IEModelViewControlEvents_OnFinishedAnimationEventHandler m_OnFinishedAnimationDelegate;

		public _IEModelViewControlEvents_OnCameraChangeEventHandler m_OnCameraChangeDelegate;

		public _IEModelViewControlEvents_OnCameraChangeFinishedEventHandler m_OnCameraChangeFinishedDelegate;

		public _IEModelViewControlEvents_OnModifySceneEventHandler m_OnModifySceneDelegate;

		public _IEModelViewControlEvents_OnNamedViewEventHandler m_OnNamedViewDelegate;

		public _IEModelViewControlEvents_OnPrevNextPlayStartEventHandler m_OnPrevNextPlayStartDelegate;

		public _IEModelViewControlEvents_OnPrevNextPlayStopEventHandler m_OnPrevNextPlayStopDelegate;

		public _IEModelViewControlEvents_OnConfigChangeEventHandler m_OnConfigChangeDelegate;

		/// <summary>
		/// The class itself only sets this to 0 in the constructor; any other value is written and
		/// read by code outside it.
		/// </summary>
		public int m_dwCookie;

		public void OnComponentSelectionNotify(string ComponentName, int x, int y) {
			_IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler handler;
			// Copying the field into a local before the null test means a concurrent write that
			// sets it to null between the test and the call cannot cause a NullReferenceException.
			// The delegate invoked is the one that was copied.
			handler = this.m_OnComponentSelectionNotifyDelegate;
			if ((handler != null)) {
				// Arguments pass through untouched, so a null ComponentName or negative x and y
				// reach the handler as they are. Any exception the handler throws propagates back
				// to this method's caller.
				handler(ComponentName, x, y);
			}
		}

		public void OnComponentMouseOverNotify(string ComponentName, int x, int y) {
			_IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler handler;
			handler = this.m_OnComponentMouseOverNotifyDelegate;
			if ((handler != null)) {
				handler(ComponentName, x, y);
			}
		}

		public void OnFinishedLoadingDocument(string DocumentName) {
			_IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler handler;
			handler = this.m_OnFinishedLoadingDocumentDelegate;
			if ((handler != null)) {
				handler(DocumentName);
			}
		}

		/// <summary>
		/// Events without data, like this one, simply invoke the handler with no arguments.
		/// </summary>
		public void OnFinishedSavingDocument() {
			_IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler handler;
			handler = this.m_OnFinishedSavingDocumentDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		/// <summary>
		/// ErrorType and ErrorString are forwarded as received; no mapping of the error code
		/// happens here.
		/// </summary>
		public void OnFailedLoadingDocument(string DocumentName, int ErrorType, string ErrorString) {
			_IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler handler;
			handler = this.m_OnFailedLoadingDocumentDelegate;
			if ((handler != null)) {
				handler(DocumentName, ErrorType, ErrorString);
			}
		}

		public void OnFailedSavingDocument(string DocumentName, int ErrorType, string ErrorString) {
			_IEModelViewControlEvents_OnFailedSavingDocumentEventHandler handler;
			handler = this.m_OnFailedSavingDocumentDelegate;
			if ((handler != null)) {
				handler(DocumentName, ErrorType, ErrorString);
			}
		}

		public void OnFinishedPrintingDocument(string DocumentName) {
			_IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler handler;
			handler = this.m_OnFinishedPrintingDocumentDelegate;
			if ((handler != null)) {
				handler(DocumentName);
			}
		}

		/// <summary>
		/// Unlike the load and save failures, this event supplies only a reason string, with no
		/// document name or numeric error type.
		/// </summary>
		public void OnFailedPrintingDocument(string reason) {
			_IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler handler;
			handler = this.m_OnFailedPrintingDocumentDelegate;
			if ((handler != null)) {
				handler(reason);
			}
		}

		public void OnAnimationsChanged() {
			_IEModelViewControlEvents_OnAnimationsChangedEventHandler handler;
			handler = this.m_OnAnimationsChangedDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		public void OnComponentSelectionNotify2(string ComponentName, string ComponentOwner, int x, int y) {
			_IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler handler;
			handler = this.m_OnComponentSelectionNotify2Delegate;
			if ((handler != null)) {
				handler(ComponentName, ComponentOwner, x, y);
			}
		}

		public void OnComponentMouseOverNotify2(string ComponentName, string ComponentOwner, int x, int y) {
			_IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler handler;
			handler = this.m_OnComponentMouseOverNotify2Delegate;
			if ((handler != null)) {
				handler(ComponentName, ComponentOwner, x, y);
			}
		}

		public void OnStartedAnimation() {
			_IEModelViewControlEvents_OnStartedAnimationEventHandler handler;
			handler = this.m_OnStartedAnimationDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		public void OnFinishedAnimation() {
			_IEModelViewControlEvents_OnFinishedAnimationEventHandler handler;
			handler = this.m_OnFinishedAnimationDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		public void OnCameraChange() {
			_IEModelViewControlEvents_OnCameraChangeEventHandler handler;
			handler = this.m_OnCameraChangeDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		/// <summary>
		/// This has a field separate from OnCameraChange, so a listener can watch ongoing camera
		/// changes, their completion, or both.
		/// </summary>
		public void OnCameraChangeFinished() {
			_IEModelViewControlEvents_OnCameraChangeFinishedEventHandler handler;
			handler = this.m_OnCameraChangeFinishedDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		/// <summary>
		/// triggeredBy is passed on as a raw int, and this class gives its values no meaning.
		/// </summary>
		public void OnModifyScene(int triggeredBy) {
			_IEModelViewControlEvents_OnModifySceneEventHandler handler;
			handler = this.m_OnModifySceneDelegate;
			if ((handler != null)) {
				handler(triggeredBy);
			}
		}

		public void OnNamedView(int namedViewID) {
			_IEModelViewControlEvents_OnNamedViewEventHandler handler;
			handler = this.m_OnNamedViewDelegate;
			if ((handler != null)) {
				handler(namedViewID);
			}
		}

		public void OnPrevNextPlayStart() {
			_IEModelViewControlEvents_OnPrevNextPlayStartEventHandler handler;
			handler = this.m_OnPrevNextPlayStartDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		public void OnPrevNextPlayStop() {
			_IEModelViewControlEvents_OnPrevNextPlayStopEventHandler handler;
			handler = this.m_OnPrevNextPlayStopDelegate;
			if ((handler != null)) {
				handler();
			}
		}

		/// <summary>
		/// This has the same single-int shape as OnModifyScene but goes to its own field, so the
		/// two events can be handled separately.
		/// </summary>
		public void OnConfigChange(int triggeredBy) {
			_IEModelViewControlEvents_OnConfigChangeEventHandler handler;
			handler = this.m_OnConfigChangeDelegate;
			if ((handler != null)) {
				handler(triggeredBy);
			}
		}

		/// <summary>
		/// The explicit nulls and zero repeat the defaults the runtime already gives fields. A new
		/// helper therefore starts with no listeners and forwards nothing until fields are
		/// assigned.
		/// </summary>
		internal _IEModelViewControlEvents_SinkHelper() {
			this.m_dwCookie = 0;
			this.m_OnComponentSelectionNotifyDelegate = null;
			this.m_OnComponentMouseOverNotifyDelegate = null;
			this.m_OnFinishedLoadingDocumentDelegate = null;
			this.m_OnFinishedSavingDocumentDelegate = null;
			this.m_OnFailedLoadingDocumentDelegate = null;
			this.m_OnFailedSavingDocumentDelegate = null;
			this.m_OnFinishedPrintingDocumentDelegate = null;
			this.m_OnFailedPrintingDocumentDelegate = null;
			this.m_OnAnimationsChangedDelegate = null;
			this.m_OnComponentSelectionNotify2Delegate = null;
			this.m_OnComponentMouseOverNotify2Delegate = null;
			this.m_OnStartedAnimationDelegate = null;
			this.m_OnFinishedAnimationDelegate = null;
			this.m_OnCameraChangeDelegate = null;
			this.m_OnCameraChangeFinishedDelegate = null;
			this.m_OnModifySceneDelegate = null;
			this.m_OnNamedViewDelegate = null;
			this.m_OnPrevNextPlayStartDelegate = null;
			this.m_OnPrevNextPlayStopDelegate = null;
			this.m_OnConfigChangeDelegate = null;
		}
	}
}
