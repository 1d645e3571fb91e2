''' <summary>
''' Declares the shared enumerations and the view, view-model and serializer contracts for a message
''' notification setup and several tool options. Each composite view interface is built by multiple
''' inheritance from small generic views (combobox, list view, apply/cancel, vault access) plus a
''' view-model interface that carries the form's data. One form therefore exposes events for the
''' user's actions and methods a presenter calls back. Many enums add alias members that reuse an
''' existing value, so every alias compares equal to its base member and stores the same integer.
''' </summary>
Public Enum SelectionType
	Text
	Control
	None
End Enum

''' <summary>
''' Values run 0 to 4 in declaration order, so Interactive (3) sorts below Complete (4), and
''' inserting a member would shift any stored or compared number.
''' </summary>
Public Enum ReadyState
	Uninitialized
	Loading
	Loaded
	Interactive
	Complete
End Enum

Namespace PDMMessage.Models
	Public Enum TaskInfo
		RESULT
		COMMENT
	End Enum

	''' <summary>
	''' An uninitialised MsgColumnType variable holds 0, which is PROP.
	''' </summary>
	Public Enum MsgColumnType
		PROP
		LINK
		INFO_LINKED_TO_TASKS
	End Enum

	''' <summary>
	''' FIXE is 0, so an unset DefaultRecipientType reads as FIXE.
	''' </summary>
	Public Enum DefaultRecipientType
		FIXE
		PDM_VAR
		DEFINED_BY_FOLDER_LOCATION
		DEFINED_BY_CONDITION
	End Enum

	''' <summary>
	''' NONE is 0, so an unset SMTPAuthenticationType means no authentication.
	''' </summary>
	Public Enum SMTPAuthenticationType
		NONE
		MACHINE
		USERNAME_PASSWORD
	End Enum

	Public Enum NotificationType
		PDM
		EMAIL
	End Enum

	''' <summary>
	''' Six kinds, numbered 0 (OPEN) to 5 (EXPLORE) in declaration order.
	''' </summary>
	Public Enum LinkType
		OPEN
		SHOW
		OBTAIN
		PROPERTIES
		HISTORY
		EXPLORE
	End Enum

	Public Enum PropertyRule
		EQUALS
		NOT_EQUALS
	End Enum
End Namespace

Namespace PDMMessage.Common.Tools
	''' <summary>
	''' ColumnContent is 0, HeaderSize 1 and Both 2. This differs from the WinForms
	''' ColumnHeaderAutoResizeStyle numbering (None 0, HeaderSize 1, ColumnContent 2), so map
	''' between them by name or case, not by a cast: casting ColumnContent would give None.
	''' </summary>
	Public Enum ColumnHeaderAutoResizeMode
		ColumnContent
		HeaderSize
		Both
	End Enum
End Namespace

Namespace PDMMessage.Common.MVP.Views
	''' <summary>
	''' Err is 0, Warn 1 and Info 2.
	''' </summary>
	Public Enum MessageType
		Err
		Warn
		Info
		''' <summary>
		''' Error needs brackets because it is a VB keyword. It and ErrorMsg take Err's value 0, so
		''' a check against any one of the three names matches the others.
		''' </summary>
		[Error] = Err
		ErrorMsg = Err
	End Enum

	Public Interface IView

		Property Id As Guid

		Property ViewEnabled As Boolean

		''' <summary>
		''' OwnerView is itself an IView, so views can link into a parent chain.
		''' </summary>
		Property OwnerView As IView

		Sub CloseView()

		''' <summary>
		''' Any MessageType alias may be passed; Err, Error and ErrorMsg arrive as the same value.
		''' </summary>
		Sub ShowMessage(ByVal message As String, ByVal messageType As MessageType)

		Sub LoadPresenter()

		Sub LoadSubPresenters()

	End Interface 'IView

	''' <summary>
	''' Adds only the Apply and Cancel events; an inheriting view still needs every IView member.
	''' </summary>
	Public Interface IApplyCancelView
		Inherits IView

		Event Apply As EventHandler

		Event Cancel As EventHandler

	End Interface 'IApplyCancelView

	Public Interface IBrowseEdmFileView
		Inherits IView

		''' <summary>
		''' Uses the generic EventHandler with an Integer payload instead of an EventArgs subclass,
		''' so handlers receive the number directly as their second argument.
		''' </summary>
		Event BrowseEdmFileFired As EventHandler(Of Integer)

	End Interface 'IBrowseEdmFileView

	''' <summary>
	''' Pairs a request event and a Sub with a result event whose String payload carries the chosen
	''' file as text.
	''' </summary>
	Public Interface IBrowseFileView
		Inherits IView

		Event BrowseFileFired As EventHandler

		Sub BrowseForFile()

		Event FileChoosed As EventHandler(Of String)

	End Interface 'IBrowseFileView

	''' <summary>
	''' Same request, Sub and result shape as IBrowseFileView, for a folder location.
	''' </summary>
	Public Interface IBrowseFolderView
		Inherits IView

		Event BrowseFolderFired As EventHandler

		Sub BrowseForFolder()

		Event FolderLocationChoosed As EventHandler(Of String)

	End Interface 'IBrowseFolderView

	Public Interface IComboboxView(Of T)
		Inherits IView

		''' <summary>
		''' Each item is a Tuple of the value and its display text, so the list keeps typed values
		''' while the combobox shows strings.
		''' </summary>
		Property ComboboxItems As List(Of Tuple(Of T, String))

		''' <summary>
		''' Typed as T, so the selection is read back as a value rather than as its display text.
		''' </summary>
		Property ComboboxSelectedValue As T

	End Interface 'IComboboxView (Of T)

	Public Interface IHasApplyChildView(Of T)
		Inherits IView

		''' <summary>
		''' A callback that takes the item from the child view. It is a plain property, not an
		''' event, so setting it replaces any earlier callback.
		''' </summary>
		Property AfterChildViewApply As Action(Of T)

		Sub ShowAddChildView()

		Sub ShowEditChildView(ByVal item As T)

	End Interface 'IHasApplyChildView (Of T)

	''' <summary>
	''' Inherits both the combobox and the child-view contracts with the same T, so the combobox
	''' items and the child view's items share one type.
	''' </summary>
	Public Interface ICrudComboboxView(Of T)
		Inherits IComboboxView(Of T), IHasApplyChildView(Of T)

		Event AddComboboxItemFired As EventHandler

		Event UpdateComboboxItemFired As EventHandler

		Event DeleteComboboxItemFired As EventHandler

		''' <summary>
		''' Delete and confirm-delete are two distinct events; ShowConfirmDeleteComboboxItemMsg is
		''' the member for showing the question text.
		''' </summary>
		Event ConfirmDeleteComboboxItemFired As EventHandler

		''' <summary>
		''' Items are removed and selected by value T, but added and updated as full Tuples, which
		''' carry the display text.
		''' </summary>
		Sub RemoveComboboxItem(ByVal value As T)

		Sub AddComboboxItem(ByVal item As Tuple(Of T, String))

		Sub UpdateComboboxItem(ByVal item As Tuple(Of T, String))

		Sub ShowConfirmDeleteComboboxItemMsg(ByVal message As String)

		Sub SelectComboboxItem(ByVal value As T)

	End Interface 'ICrudComboboxView (Of T)

	Public Interface IEdmView
		Inherits IView

		''' <summary>
		''' The vault object from the EPDM interop library, typed as IEdmVault5.
		''' </summary>
		Property Vault As EPDM.Interop.epdm.IEdmVault5

		Property VaultName As String

	End Interface 'IEdmView

	''' <summary>
	''' T must derive from the Model class, so only model objects can be listed.
	''' </summary>
	Public Interface IListViewView(Of T As myPDMStandard2013.PDMMessage.Common.MVP.Models.Model)
		Inherits IView

		''' <summary>
		''' ListViewItems holds all rows and SelectedListViewItems the current selection, both as
		''' typed models.
		''' </summary>
		Property ListViewItems As List(Of T)

		Property SelectedListViewItems As List(Of T)

		Property ListViewColumns As List(Of String)

		Event AddListViewItemFired As EventHandler

		Event EditListViewItemFired As EventHandler

		Event DeleteListViewItemsFired As EventHandler

		Event ConfirmDeleteListViewItemsFired As EventHandler

		Event MoveListViewItemUpFired As EventHandler

		Event MoveListViewItemDownFired As EventHandler

		Event ListViewSelectionChanged As EventHandler

		Event SelectAllListViewItemsFired As EventHandler

		Event CopySelectedListViewItemFired As EventHandler

		Event PastCopiedListViewItemFired As EventHandler

		Event ListViewRowDoubleClicked As EventHandler

		Sub AddListViewItem(ByVal item As T)

		Sub UpdateListViewItem(ByVal item As T)

		Sub DeleteListViewItem(ByVal item As T)

		Sub MoveListViewItemUp(ByVal item As T)

		Sub MoveListViewItemDown(ByVal item As T)

		Sub EnableListViewEditing(ByVal enable As Boolean)

		Sub EnableListViewDeleting(ByVal enable As Boolean)

		''' <summary>
		''' Each action has a matching Enable sub taking a Boolean, so the presenter can turn
		''' individual commands on or off.
		''' </summary>
		Sub EnableListViewMovingUp(ByVal enable As Boolean)

		Sub EnableListViewMovingDown(ByVal enable As Boolean)

		Sub EnableListViewCoping(ByVal enable As Boolean)

		Sub EnableListViewPasting(ByVal enable As Boolean)

		Sub SelectListViewItem(ByVal item As T)

		Sub ClearListViewSelection()

		Sub ResizeListViewColumns()

		Sub ShowConfrimDeleteListViewItemsMessage(ByVal message As String)

	End Interface 'IListViewView (Of T)

	Public Interface IMyCadView
		Inherits IView

		Property MyCadProductName As String

		Property MyCadVersion As String

	End Interface 'IMyCadView

	''' <summary>
	''' The constraint list is the usual VB way to restrict T to enum-like value types, since VB has
	''' no direct enum constraint. Unlike the other views, this interface does not inherit IView.
	''' </summary>
	Public Interface IRadioButtonView(Of T As {Structure, IConvertible, IComparable, IFormattable})

		Event RadioButtonSelectedValueChanged As EventHandler

		Sub OnRadioButtonSelectedValueChanged(ByVal item As T)

	End Interface 'IRadioButtonView (Of T)

	''' <summary>
	''' A string-only combobox, independent of IView and of IComboboxView(Of T).
	''' </summary>
	Public Interface ISimpleComboboxView

		Property ComboboxItems As List(Of String)

	End Interface 'ISimpleComboboxView
End Namespace

Namespace PDMMessage.Common.Data.Serializer
	''' <summary>
	''' Each format has a write Sub taking an object and a path and a read Function returning T; XML
	''' also has a string form.
	''' </summary>
	Public Interface ISerializerMgr(Of T)

		Sub SerializeAsXml(ByVal obj As T, ByVal outPath As String)

		Function DeserializeFromXml(ByVal outPath As String) As T

		Sub SerializeAsBinary(ByVal obj As T, ByVal outPath As String)

		Function DeserializeFromBinary(ByVal outPath As String) As T

		Sub SerializeAsJson(ByVal obj As T, ByVal outPath As String)

		Function DeserializeFromJson(ByVal outPath As String) As T

		Function SerializeAsXmlToString(ByVal obj As T) As String

		Function DeserializeFromString(ByVal st As String) As T

	End Interface 'ISerializerMgr (Of T)
End Namespace

Namespace PDMMessage.Services
	''' <summary>
	''' POPUP is 0, SEND 1 and COPY 2; every alias below resolves to one of these three.
	''' </summary>
	Public Enum SendMode
		POPUP
		SEND
		COPY
		' Names the tools use: shown to the user first, sent at once, copied.
		Open = POPUP
		OpenEmailClientInForeground = POPUP
		OpenEmailClientInBackground = SEND
		EmailTo = SEND
		''' <summary>
		''' ePDM, vault and ToUser share SEND's value with EmailTo, so code switching on SendMode
		''' cannot tell a vault message from an email send.
		''' </summary>
		ePDM = SEND
		vault = SEND
		CopyToClipboard = COPY
		ToUser = SEND
	End Enum
End Namespace

Namespace PDMMessage.Views
	''' <summary>
	''' Names which text block an editor edits; it is passed to ShowEditorView and held in
	''' IEditorView.Type.
	''' </summary>
	Public Enum EditorType
		INTODUCTION
		CONCLUSION
	End Enum

	Public Interface IConfigureSmtpViewModel

		''' <summary>
		''' Read-only, so the SMTP view can report the notification type but not change it.
		''' </summary>
		ReadOnly Property NotificationType As Models.NotificationType

		Property FromAddress As String

		Property Host As String

		''' <summary>
		''' Port is a plain Integer with no range set here; any bounds check lies with the
		''' implementer.
		''' </summary>
		Property Port As Integer

		Property SMTPAuthenticationType As Models.SMTPAuthenticationType

		Property UserName As String

		Property Password As String

		Property EnableSsl As Boolean

	End Interface 'IConfigureSmtpViewModel

	''' <summary>
	''' Type holds the recipient kind, and all the other fields sit side by side in one flat shape.
	''' </summary>
	Public Interface IDefaultRecipientsViewModel

		Property Type As Models.DefaultRecipientType

		Property Recipients As String

		Property PdmVar As String

		Property PropertyName As String

		Property PropertyValue As String

		Property PropertyRule As Models.PropertyRule

		Property FolderLocation As String

		Property FolderEdmId As Integer

		Property SubFolder As Boolean

		''' <summary>
		''' Users and groups are lists of Integer, next to the free-text Recipients string.
		''' </summary>
		Property EdmUsers As List(Of Integer)

		Property EdmGroups As List(Of Integer)

	End Interface 'IDefaultRecipientsViewModel

	Public Interface IDefineColumnsViewModel

		Property Title As String

		Property Type As Models.MsgColumnType

		Property PropertyValue As String

		Property LinkType As Models.LinkType

		Property TaskInfo As Models.TaskInfo

	End Interface 'IDefineColumnsViewModel

	''' <summary>
	''' Inherits IComboboxView three times with different T, so ComboboxItems and
	''' ComboboxSelectedValue each exist three times. An implementer must implement every copy
	''' separately, and a caller must go through IComboboxView(Of LinkType), (Of MsgColumnType) or
	''' (Of TaskInfo), because the bare name is ambiguous here.
	''' </summary>
	Public Interface IDefineColumnsView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView, myPDMStandard2013.PDMMessage.Common.MVP.Views.IApplyCancelView, myPDMStandard2013.PDMMessage.Common.MVP.Views.IComboboxView(Of Models.LinkType), myPDMStandard2013.PDMMessage.Common.MVP.Views.IComboboxView(Of Models.MsgColumnType), myPDMStandard2013.PDMMessage.Common.MVP.Views.IComboboxView(Of Models.TaskInfo), IDefineColumnsViewModel, myPDMStandard2013.PDMMessage.Common.MVP.Views.IListViewView(Of Models.MsgColumn)

		Event ChangeColumnType As EventHandler

		Sub EnableByMsgColumnType(ByVal msgColumnType As Models.MsgColumnType)

	End Interface 'IDefineColumnsView

	Public Interface IEditorViewModel

		Property Content As String

	End Interface 'IEditorViewModel

	Public Interface IEditorView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IApplyCancelView, IEditorViewModel, myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView

		Property Type As EditorType

	End Interface 'IEditorView

	Public Interface IListOfModelsViewModel

		Property NotificationType As Models.NotificationType

	End Interface 'IListOfModelsViewModel

	''' <summary>
	''' IRadioButtonView(Of NotificationType) and IListOfModelsViewModel both concern
	''' NotificationType: the event signals a change and the property carries the value.
	''' </summary>
	Public Interface IListOfModelsView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView, myPDMStandard2013.PDMMessage.Common.MVP.Views.IHasApplyChildView(Of Models.MsgModel), myPDMStandard2013.PDMMessage.Common.MVP.Views.IListViewView(Of Models.MsgModel), myPDMStandard2013.PDMMessage.Common.MVP.Views.IRadioButtonView(Of Models.NotificationType), IListOfModelsViewModel

		''' <summary>
		''' A raw window handle, exposed read-only as IntPtr.
		''' </summary>
		ReadOnly Property MsgModelFormHandle As IntPtr

		Event OpenSmtpSettingsFired As EventHandler

		Sub ShowSmtpConfigView()

	End Interface 'IListOfModelsView

	Public Interface IMsgModelViewModel

		Property Name As String

		Property Description As String

		Property Subject As String

		Property Introduction As String

		Property Conclusion As String

		''' <summary>
		''' Columns and default recipients are lists of model objects, while introduction and
		''' conclusion are plain strings.
		''' </summary>
		Property MsgColumns As List(Of Models.MsgColumn)

		Property DefaultRecipients As List(Of Models.DefaultRecipient)

	End Interface 'IMsgModelViewModel

	Public Interface IMsgModelView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView, myPDMStandard2013.PDMMessage.Common.MVP.Views.IApplyCancelView, IMsgModelViewModel, myPDMStandard2013.PDMMessage.Common.MVP.Views.IMyCadView

		Event AddIntroduction As EventHandler

		Event AddConclusion As EventHandler

		Event AddMsgColumns As EventHandler

		Sub ShowDefineColumnsView()

		Sub ShowEditorView(ByVal type As EditorType)

		''' <summary>
		''' Write-only: the table is pushed in as HTML text and cannot be read back through this
		''' interface.
		''' </summary>
		WriteOnly Property HtmlTable As String

		Event OpenDefaultRecipientsViewCmdFired As EventHandler

		Sub OpenDefaultRecipientsView()

		''' <summary>
		''' One expand sub per zone, each taking a Boolean to expand or collapse.
		''' </summary>
		Sub ExpandIntroductionZone(ByVal expand As Boolean)

		Sub ExpandConclusionZone(ByVal expand As Boolean)

		Sub ExpandTableZone(ByVal expand As Boolean)

	End Interface 'IMsgModelView

	Public Interface IPopupMailViewModel

		Property FromAddress As String

		Property Recipients As String

		Property Subject As String

		Property Body As String

		Property EdmUsers As List(Of Integer)

		Property EdmGroups As List(Of Integer)

	End Interface 'IPopupMailViewModel

	Public Interface IPopupMailView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IApplyCancelView, IPopupMailViewModel, myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView

		Property Args As myPDMStandard2013.PDMMessage.Services.PopupMailEventArgs

		''' <summary>
		''' Send enablement is set from outside through a Boolean, next to the RecipientsTextChanged
		''' event.
		''' </summary>
		Sub EnableSendButton(ByVal enable As Boolean)

		Event RecipientsTextChanged As EventHandler

	End Interface 'IPopupMailView

	Public Interface IRecipientsViewModel

		Property Recipients As String

		Property EdmUsers As List(Of Integer)

		Property EdmGroups As List(Of Integer)

		Property AddressEmailSuggestions As List(Of String)

	End Interface 'IRecipientsViewModel

	Public Interface IRecipientsView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView, IRecipientsViewModel

		Event OpenSelectPdmRecipientsViewFired As EventHandler

		Sub OpenSelectPdmRecipientsView()

		Event TextValidated As EventHandler

		''' <summary>
		''' DotCommaTyped and DotCommaDeleted are separate events, raised apart from
		''' RecipientsTextChanged.
		''' </summary>
		Event DotCommaTyped As EventHandler

		Event DotCommaDeleted As EventHandler

		Event RecipientsTextChanged As EventHandler

	End Interface 'IRecipientsView

	Public Interface ISelectPdmRecipientsView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView, myPDMStandard2013.PDMMessage.Common.MVP.Views.IApplyCancelView

		''' <summary>
		''' Users and Groups are full model lists here, unlike the Integer lists in
		''' IRecipientsViewModel.
		''' </summary>
		Property Users As List(Of Models.EdmUser)

		Property Groups As List(Of Models.EdmGroup)

		Event Filter As EventHandler

		Property FilterLabel As String

		WriteOnly Property UsersColumns As List(Of String)

		WriteOnly Property GroupsColumns As List(Of String)

		Sub ResizeGroupColumns()

		Sub ResizeUserColumns()

		Sub DisableViewWileLoading(ByVal disable As Boolean)

		Event SelectAllUsersFired As EventHandler

		Event SelectAllGroupsFired As EventHandler

		Sub SelectAllUsers()

		Sub SelectAllGroups()

	End Interface 'ISelectPdmRecipientsView

	''' <summary>
	''' Same shape as IRecipientsView without its text events: the vault, the recipients view model
	''' and the open-picker pair.
	''' </summary>
	Public Interface ISelectUsersGroupsView
		Inherits myPDMStandard2013.PDMMessage.Common.MVP.Views.IEdmView, IRecipientsViewModel

		Event OpenSelectPdmRecipientsViewFired As EventHandler

		Sub OpenSelectPdmRecipientsView()

	End Interface 'ISelectUsersGroupsView
End Namespace

Namespace myPDMtools
	<System.Serializable()>
	Public Enum ToolsName
		''' <summary>
		''' NoSelection is -1, but an unset ToolsName variable is 0, which is DocPublication, so
		''' NoSelection has to be assigned explicitly.
		''' </summary>
		NoSelection = -1
		DocPublication = 0
		RevisionTable = 1
		PDMRebuild = 2
		DocPublicationAddList = 3
		DocPrinter = 4
		''' <summary>
		''' Values are explicit and not in declaration order: DocPrinterAddList is 9 while PDMReport
		''' after it is 5. The integers 0 to 9 are each used once, so renumbering changes what any
		''' stored integer means.
		''' </summary>
		DocPrinterAddList = 9
		PDMReport = 5
		DocBundle = 6
		TaskActions = 7
		PDMMessage = 8
	End Enum

	<System.Serializable()>
	Public Enum Type_DynamiqueList
		''' <summary>
		''' Texte is 0 and Base 1; every alias below takes one of these two values.
		''' </summary>
		Texte
		Base
		' Names 007 uses: a text, Excel or CSV file; a database query.
		Text = Texte
		TextExcel = Texte
		Macro_S = Texte
		OleDB = Base
		base_OleDB = Base
		MacroOLE_DB = Base
		_SQL = Base
	End Enum

	<System.Serializable()>
	Public Enum Type_SearchMode
		''' <summary>
		''' eDefaut is 0 and eStruct 1, so an unset value means eDefaut.
		''' </summary>
		eDefaut
		eStruct
		' The names the search window of 023 uses: by folder path, or in a file's structure.
		SearchPath = eDefaut
		SearchFile = eStruct
		ByPath = eDefaut
		ByFile = eStruct
		Path = eDefaut
		File = eStruct
		PATH_SEARCH = eDefaut
		FILE_SEARCH = eStruct
	End Enum

	<System.Serializable()>
	Public Enum Type_Config
		''' <summary>
		''' All is 0, Specify 1 and First 2, so an unset Type_Config means All.
		''' </summary>
		All
		Specify
		First
		' Names 021 uses: the "@" or first configuration, the configuration named in the options.
		ActiveConfiguration = First
		ConfigurationName = Specify
		' Names 017 uses.
		UseAllConfigurations = All
		UseSpecificConfiguration = Specify
		UseFirstConfiguration = First
	End Enum

	<System.Serializable()>
	Public Enum Type_Query
		''' <summary>
		''' OleDB is 0, ODBC 1 and Pilote_ODBC 2. Since VB names ignore case, the alias _OLEDB
		''' differs from OleDB only by its underscore.
		''' </summary>
		OleDB
		ODBC
		Pilote_ODBC
		' Names 007 uses: a connection string for OleDb or ODBC; a system DSN with user and password.
		_OLEDB = OleDB
		Database_Connexion = OleDB
		File_DSN_ODBC = ODBC
		PiloteODBC = Pilote_ODBC
		Connection_System_DSN_ODBC = Pilote_ODBC
	End Enum
End Namespace

Namespace PDMReport
	<System.Serializable()>
	Public Enum enType
		''' <summary>
		''' EXCEL is 0 and CSV 1; ModelRep shares EXCEL's value.
		''' </summary>
		EXCEL
		CSV
		' The name the task run of 017 uses for an export through an Excel model.
		ModelRep = EXCEL
	End Enum

	<System.Serializable()>
	Public Enum enHistoryMode
		''' <summary>
		''' CRUSH is 0 and KEEP 1, so an unset value means CRUSH.
		''' </summary>
		CRUSH
		KEEP
		' The names the report task page of 022 uses.
		Overwrite = CRUSH
		History = KEEP
	End Enum
End Namespace
