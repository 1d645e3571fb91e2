' Expands field tokens such as |prefix#name| into text taken from a vault file, a folder or the
' vault, and rewrites card variables of the bound file. The constructor used fixes the mode flags
' and the bound objects; for a file it also finds the first child and first parent reference and
' their first configurations. getFieldValue strips the pipes and dispatches on the prefix to
' computed InternalField subclasses, counters, constants, and substring or split operators.
' Otherwise it reads a variable from the object that the prefix and mode select, and the
' matchEvaluator functions wrap it for Regex replacement. The Update methods share
' GetlstClReadProperties, which caches card controls per card ID, and write through SetVar or a
' batch update whose errors reach sComment and the log.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.IO
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' Each instance stays tied to one object for its lifetime. The constructor used sets the
    ''' private mode flags, which have no setters, so resolving tokens against another file or
    ''' folder needs a new instance.
    ''' </summary>
    Public Class FieldConverter2

#Region "Variables"

        ''' <summary>
        ''' Vault of the bound object, set by every constructor. It supplies the counter singleton,
        ''' the batch update utility, object lookups by ID and the root folder that folder mode
        ''' compares against.
        ''' </summary>
        Private _iedmVault As EPDM.Interop.epdm.IEdmVault11
        ''' <summary>
        ''' Bound file, set only by the two file constructors. It stays Nothing in folder and vault
        ''' modes and with the vault-and-type constructor, which sends plain variable tokens in file
        ''' mode to the SQL path instead.
        ''' </summary>
        Private _iedmFile As EPDM.Interop.epdm.IEdmFile5
        ''' <summary>
        ''' First child found in the reference tree at construction and the target of S# and SO#
        ''' tokens. It stays Nothing when the file has no child or the lookup throws, and such
        ''' tokens then resolve to an empty string.
        ''' </summary>
        Private _iedmFileFirstSon As EPDM.Interop.epdm.IEdmFile5
        ''' <summary>
        ''' First parent found at construction and the target of F# tokens; it is Nothing when there
        ''' is none or when the lookup fails.
        ''' </summary>
        Private _iedmFileFirstFather As EPDM.Interop.epdm.IEdmFile5

        ''' <summary>
        ''' Folders in which the first child and first parent were found. They are passed along with
        ''' those files to internal field computations and to the variable reads.
        ''' </summary>
        Private _iedmFirstSonParentFolder As EPDM.Interop.epdm.IEdmFolder5
        Private _iedmFirstFatherParentFolder As EPDM.Interop.epdm.IEdmFolder5

        ''' <summary>
        ''' Configuration names of the bound file, in the order the vault lists them.
        ''' GetlstClReadProperties reads each matched variable once per entry, so an empty list
        ''' yields no values, and Nothing makes that read fail and return Nothing.
        ''' </summary>
        Private _lstAllConfigName As List(Of String)
        ''' <summary>
        ''' Configuration used by reads on the bound file, by the SQL fallback and by the
        ''' Configuration internal field.
        ''' </summary>
        Private _ssConfigurationName As String
        ''' <summary>
        ''' First configuration of the bound file, as chosen by GetFirstConfigurationFile. Reads
        ''' fall back to it when the requested configuration gives a blank value and
        ''' GetDocIFnotValueConfig is True.
        ''' </summary>
        Private _ssFirstConfigurationName As String
        ''' <summary>
        ''' For child and parent reads this one name serves as both the requested and the fallback
        ''' configuration, so the Configuration property never changes which configuration S# or F#
        ''' tokens read.
        ''' </summary>
        Private _ssFirstConfigurationNameSon As String
        Private _ssFirstConfigurationNameFather As String

        ''' <summary>
        ''' Bound folder, set only by the folder constructor and Nothing otherwise. Folder-mode
        ''' reads and the Counter# variable lookup in folder and vault modes start from it.
        ''' </summary>
        Private _iedmFolder As EPDM.Interop.epdm.IEdmFolder5
        ''' <summary>
        ''' For a file, this is the folder it was opened from; its ID is needed for local paths,
        ''' reference trees and the card lookup. For a folder, it is that folder's parent, and in
        ''' vault mode it is Nothing.
        ''' </summary>
        Private _iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5
        ''' <summary>
        ''' Document ID of the bound file, used only as the DocumentID filter of the SQL fallback.
        ''' It stays 0 unless a file constructor set it.
        ''' </summary>
        Private _DocumentID As Integer
        ''' <summary>
        ''' Mode flags, tested in the order file, folder, model by getFieldValue and
        ''' IsInternalField. Each constructor sets at most one of them to True, and with none set
        ''' every variable read yields an empty string.
        ''' </summary>
        Private _bIsFile As Boolean
        Private _bIsFolder As Boolean
        Private _bIsModel As Boolean
        ''' <summary>
        ''' Set to True when a child or a parent reference was found at construction.
        ''' </summary>
        Private bIsFileHasSon As Boolean = False
        Private bIsFileHasFather As Boolean = False
        ''' <summary>
        ''' Backing field of GetDocIFnotValueConfig. It starts False, so among the constructors only
        ''' the first file constructor turns the first-configuration fallback on.
        ''' </summary>
        Private _GetDocIFnotValueConfig As Boolean = False

        ''' <summary>
        ''' Variable du compteur demandé pour le field converter 2
        ''' </summary>
        ''' <remarks></remarks>
        Private _NameCounterVariable As String
        ''' <summary>
        ''' Last value produced by a Counter# token, or a value the caller wants reused. It is
        ''' overwritten after every counter draw, including with an exception message.
        ''' </summary>
        Private _ValueCounter As String
        ''' <summary>
        ''' When True, every Counter# token returns ValueCounter unchanged and no new number is
        ''' drawn, so several tokens of one expression can share a single counter value.
        ''' </summary>
        Private _ForceValueCounter As Boolean

        ''' <summary>
        ''' OleDb connection to the vault database, used by the SQL fallback and the card control
        ''' queries. It is never opened here, so it must be open before those paths run.
        ''' </summary>
        Private _oConnection As System.Data.OleDb.OleDbConnection
        ''' <summary>
        ''' Supplies logging, translated messages, wildcard string matching and the free-variable
        ''' check. The Update methods and GetlstClReadProperties dereference it, so it must be set
        ''' before they are called.
        ''' </summary>
        Private _myPDMStandard As Standard
        ''' <summary>
        ''' The setter maps an empty value to the bound file's first configuration, so assigning ""
        ''' selects that default. The constructors write the backing field directly and bypass this
        ''' mapping.
        ''' </summary>
        Public Property Configuration() As String
            Get
                Return _ssConfigurationName
            End Get
            Set(ByVal Value As String)
                If Value = "" Then
                    _ssConfigurationName = _ssFirstConfigurationName
                Else
                    _ssConfigurationName = Value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Name of a variable that supplies the Counter# value when it is set and not blank on the
        ''' bound object, instead of a new number being drawn.
        ''' </summary>
        Public Property NameCounterVariable() As String
            Get
                Return _NameCounterVariable
            End Get
            Set(ByVal Value As String)
                _NameCounterVariable = Value
            End Set
        End Property
        Public Property ValueCounter() As String
            Get
                Return _ValueCounter
            End Get
            Set(ByVal Value As String)
                _ValueCounter = Value
            End Set
        End Property
        Public Property ForceValueCounter() As Boolean
            Get
                Return _ForceValueCounter
            End Get
            Set(ByVal Value As Boolean)
                _ForceValueCounter = Value
            End Set
        End Property
        Public Property oConnection() As System.Data.OleDb.OleDbConnection
            Get
                Return _oConnection
            End Get
            Set(ByVal Value As System.Data.OleDb.OleDbConnection)
                _oConnection = Value
            End Set
        End Property
        Public Property myPDMStandard() As Standard
            Get
                Return _myPDMStandard
            End Get
            Set(ByVal Value As Standard)
                _myPDMStandard = Value
            End Set
        End Property
        ''' <summary>
        ''' Cache of card controls per card ID for the direct update methods. GetlstClReadProperties
        ''' fills it, so each card is scanned once per instance.
        ''' </summary>
        Public Property CardVariable() As List(Of ClCard)
        ''' <summary>
        ''' Same kind of cache for UpdateVarWithFolder. It is kept apart because that mode keeps
        ''' only folder-linked controls and records their folder variable ID.
        ''' </summary>
        Public Property CardVariableLinkFolder() As List(Of ClCard)
        ''' <summary>
        ''' When True, plain variables of the bound file are read as stored in version
        ''' SpecificFileVersion, through GetValueSpecificVersion. Child and parent reads ignore this
        ''' setting and use the latest values.
        ''' </summary>
        Public Property UsedSpecificFileVersion() As Boolean
        Public Property SpecificFileVersion() As Integer

#End Region

#Region "Propriétés"

        ''' <summary>
        ''' Obtenir le fichier de l'objet actif
        ''' </summary>
        Public ReadOnly Property File() As EPDM.Interop.epdm.IEdmFile5
            Get
                Return _iedmFile
            End Get
        End Property

        ''' <summary>
        ''' Obtenir le dossier parent
        ''' </summary>
        Public ReadOnly Property Folder() As EPDM.Interop.epdm.IEdmFolder5
            Get
                ' In folder mode this returns the bound folder; otherwise it returns the folder
                ' the file was opened from, which is Nothing in vault mode.
                If _bIsFolder Then Return _iedmFolder Else Return _iedmParentFolder
            End Get
        End Property

        ''' <summary>
        ''' Obtenir ou initialiser la variable booléenne de "GetDocIFnotValueConfig"
        ''' </summary>
        Public Property GetDocIFnotValueConfig() As Boolean
            Get
                Return _GetDocIFnotValueConfig
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning True recomputes the bound file's first configuration and configuration
                ' list before the flag is stored, so both are fresh whenever the fallback is
                ' turned on. Assigning False leaves them as they are.
                If Value Then
                    SetFirstConfigurationFile(TypeEdmFile.File)
                    _GetDocIFnotValueConfig = Value
                Else
                    _GetDocIFnotValueConfig = Value
                End If
            End Set
        End Property

#End Region

#Region "Enumération"

        ''' <summary>
        ''' Values are looked up by name, ignoring case, from the text after I#, so I#year and
        ''' I#YEAR both give Year. GetInternalField builds one computing class per value and returns
        ''' Nothing for None.
        ''' </summary>
        Public Enum eInternalField
            None = 0
            AbsoluteDirectory = 1
            RelativeDirectory = 2
            Name = 3
            FileExtension = 4
            VaultRootPath = 5
            WorkflowName = 6
            TransitionName = 7
            Timestamp = 8
            Year = 9
            MonthDigits = 10
            MonthLetters = 11
            DayDigits = 12
            DayLetters = 13
            Hours = 14
            Minutes = 15
            Secondes = 16
            State = 17
            Version = 18
            ConnectedUser = 19
            FileName = 20
            TodayDate = 21
            pdmweid = 22
            InitConnectedUser = 23
            FullConnectedUser = 24
            DataConnectedUser = 25
            DestinationStateName = 26
            Configuration = 27
            SourceStateName = 28
            UserStartChangeState = 29
            CountDrawings = 30
            IDdirectory = 31
        End Enum

        ''' <summary>
        ''' Chooses the mode flags in the constructor that takes a vault and an object type.
        ''' </summary>
        Public Enum enmTypeObject
            File
            Folder
            Model
        End Enum

#End Region 'Enumération

#Region "New..."

        ''' <summary>
        ''' Selects which file getVarFromIedmFile and SetFirstConfigurationFile work on: the bound
        ''' file, its first child or its first parent.
        ''' </summary>
        Private Enum TypeEdmFile
            File = 0
            Son = 1
            Father = 2
        End Enum

        Private _sWorkflowName As String = ""
        Private _sTransitionName As String = ""
        Private _sSourceStateName As String = ""
        Private _sDestinationSateName As String = ""

        ''' <summary>
        ''' Créer un field converter lié à un fichier du coffre
        ''' </summary>
        ''' <param name="r_iedmFile">Pointeur sur le fichier</param>
        ''' <param name="r_iedmParentFolder">Pointeur sur le dossier parent</param>
        ''' <remarks></remarks>
        Public Sub New(ByRef r_iedmFile As EPDM.Interop.epdm.IEdmFile5, ByRef r_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, v_ssConfigurationName As String)
            ' Binds to a file with a configuration chosen by the caller and turns on the
            ' first-configuration fallback. The caches are created first, so later card lookups
            ' never meet a Nothing list.
            CardVariable = New List(Of ClCard)
            CardVariableLinkFolder = New List(Of ClCard)
            _iedmFile = r_iedmFile
            _iedmParentFolder = r_iedmParentFolder
            _iedmVault = r_iedmFile.Vault
            ' The name is stored as given, even when empty, because the backing field is written
            ' directly rather than through the Configuration setter.
            _ssConfigurationName = v_ssConfigurationName

            _DocumentID = r_iedmFile.ID

            ' Going through the property runs SetFirstConfigurationFile for the bound file, which
            ' fills _ssFirstConfigurationName and _lstAllConfigName. It must come after _iedmFile
            ' is set; otherwise no configurations are read and the fallback has no first
            ' configuration.
            GetDocIFnotValueConfig = True

            ' Récupérer le premier fichier fils par référence
            Try
                ' The tree is built for the current version, as seen from the parent folder. Only
                ' the first child position is used, so a file with several children exposes just
                ' one of them to S# tokens.
                Dim iedmreference As EPDM.Interop.epdm.IEdmReference6 = _iedmFile.GetReferenceTree(_iedmParentFolder.ID, _iedmFile.CurrentVersion)
                Dim iedmPos As EPDM.Interop.epdm.IEdmPos5 = iedmreference.GetFirstChildPosition("FieldConverter", True, False, _iedmFile.CurrentVersion)
                If Not iedmPos.IsNull Then
                    iedmreference = iedmreference.GetNextChild(iedmPos)
                    _iedmFileFirstSon = iedmreference.File
                    _iedmFirstSonParentFolder = iedmreference.Folder
                    ' This runs only after the child fields are set, because
                    ' SetFirstConfigurationFile reads _iedmFileFirstSon to choose the
                    ' configuration that S# reads use.
                    SetFirstConfigurationFile(TypeEdmFile.Son)
                    bIsFileHasSon = True
                End If
            Catch ex As Exception
                _iedmFileFirstSon = Nothing
            End Try

            ' Récupérer le premier fichier père par référence
            Try
                Dim iedmreference As EPDM.Interop.epdm.IEdmReference6 = _iedmFile.GetReferenceTree(_iedmParentFolder.ID, _iedmFile.CurrentVersion)
                ' The parent search builds the tree again for the same version, and again only the
                ' first parent is kept for F# tokens.
                Dim iedmPos As EPDM.Interop.epdm.IEdmPos5 = iedmreference.GetFirstParentPosition(_iedmFile.CurrentVersion, False)
                If Not iedmPos.IsNull Then
                    iedmreference = iedmreference.GetNextParent(iedmPos)
                    _iedmFileFirstFather = iedmreference.File
                    _iedmFirstFatherParentFolder = iedmreference.Folder
                    SetFirstConfigurationFile(TypeEdmFile.Father)
                    bIsFileHasFather = True
                End If
            Catch ex As Exception
                _iedmFileFirstFather = Nothing
            End Try

            ' The mode flags are set last; nothing above depends on them.
            _bIsFile = True
            _bIsFolder = False
        End Sub

        ''' <summary>
        ''' Créer un field converter lié à un fichier du coffre avec le Lien
        ''' </summary>
        ''' <param name="r_iedmFile">Pointeur sur le fichier</param>
        ''' <param name="r_iedmParentFolder">Pointeur sur le dossier parent</param>
        ''' <remarks></remarks>
        Public Sub New(ByRef r_iedmFile As EPDM.Interop.epdm.IEdmFile5, ByRef r_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5)
            ' Binds to a file without choosing a configuration. The first configuration becomes
            ' the one read, and the fallback stays off because GetDocIFnotValueConfig is never
            ' assigned here.
            _iedmFile = r_iedmFile
            _iedmParentFolder = r_iedmParentFolder
            _iedmVault = r_iedmFile.Vault

            _DocumentID = r_iedmFile.ID

            CardVariable = New List(Of ClCard)
            CardVariableLinkFolder = New List(Of ClCard)

            ' Must run before the next line, which copies the first configuration into
            ' _ssConfigurationName. For a file whose configurations cannot be read, or whose list
            ' is empty, both values stay Nothing.
            SetFirstConfigurationFile(TypeEdmFile.File)

            _ssConfigurationName = _ssFirstConfigurationName

            ' Récupérer le premier fichier fils par référence
            Try
                ' Same child and parent lookup as in the constructor above. Here the bound file's
                ' own first configuration is already set and is not affected by it.
                Dim iedmreference As EPDM.Interop.epdm.IEdmReference6 = _iedmFile.GetReferenceTree(_iedmParentFolder.ID, _iedmFile.CurrentVersion)
                Dim iedmPos As EPDM.Interop.epdm.IEdmPos5 = iedmreference.GetFirstChildPosition("FieldConverter", True, False, _iedmFile.CurrentVersion)
                If Not iedmPos.IsNull Then
                    iedmreference = iedmreference.GetNextChild(iedmPos)
                    _iedmFileFirstSon = iedmreference.File
                    _iedmFirstSonParentFolder = iedmreference.Folder
                    SetFirstConfigurationFile(TypeEdmFile.Son)
                    bIsFileHasSon = True
                End If
            Catch ex As Exception
                _iedmFileFirstSon = Nothing
            End Try

            ' Récupérer le premier fichier père par référence
            Try
                Dim iedmreference As EPDM.Interop.epdm.IEdmReference6 = _iedmFile.GetReferenceTree(_iedmParentFolder.ID, _iedmFile.CurrentVersion)
                Dim iedmPos As EPDM.Interop.epdm.IEdmPos5 = iedmreference.GetFirstParentPosition(_iedmFile.CurrentVersion, False)
                If Not iedmPos.IsNull Then
                    iedmreference = iedmreference.GetNextParent(iedmPos)
                    _iedmFileFirstFather = iedmreference.File
                    _iedmFirstFatherParentFolder = iedmreference.Folder
                    SetFirstConfigurationFile(TypeEdmFile.Father)
                    bIsFileHasFather = True
                End If
            Catch ex As Exception
                _iedmFileFirstFather = Nothing
            End Try

            _bIsFile = True
            _bIsFolder = False
        End Sub

        ''' <summary>
        ''' Créer un field converter lié à un dossier du coffre
        ''' </summary>
        ''' <param name="r_iedmFolder">Pointeur sur le dossier</param>
        ''' <remarks></remarks>
        Public Sub New(ByRef r_iedmFolder As EPDM.Interop.epdm.IEdmFolder5)
            ' Binds to a folder. No file or configuration is recorded, and folder variables are
            ' always read with an empty configuration name.
            CardVariable = New List(Of ClCard)
            CardVariableLinkFolder = New List(Of ClCard)
            _iedmFolder = r_iedmFolder
            _iedmVault = r_iedmFolder.Vault

            ' The root is rejected before its parent is taken, so a root folder never reaches
            ' getFieldValue's upward walks.
            If _iedmFolder.ID = _iedmVault.RootFolderID Then Throw New ArgumentException(("Using field converter is forbidden on the root folder because values can't be read on it !"), "r_iedmFolder")

            _iedmParentFolder = _iedmFolder.ParentFolder
            _bIsFile = False
            _bIsFolder = True
        End Sub

        ''' <summary>
        ''' Créer un field converter lié au coffre
        ''' </summary>
        ''' <param name="vault">Pointeur sur le coffre</param>
        ''' <remarks></remarks>
        Public Sub New(vault As EPDM.Interop.epdm.IEdmVault5)
            ' Binds to the vault alone, in model mode. The configuration list holds one empty
            ' name, so card enumeration reads a single blank configuration, and since no file is
            ' bound the Update methods return False.
            CardVariable = New List(Of ClCard)
            CardVariableLinkFolder = New List(Of ClCard)
            _iedmVault = vault

            _lstAllConfigName = New List(Of String)
            _lstAllConfigName.Add("")
            _ssFirstConfigurationName = ""

            ' With no parent folder, the Folder property returns Nothing and file-oriented
            ' internal fields have no path to work from.
            _iedmParentFolder = Nothing
            _bIsFile = False
            _bIsFolder = False
            _bIsModel = True
        End Sub

        ''' <summary>
        ''' Binds only the vault and a mode; no file or folder is attached. In file mode plain
        ''' variables therefore go to the SQL fallback with _DocumentID still 0, and an out-of-range
        ''' type leaves every mode flag False.
        ''' </summary>
        Public Sub New(ByRef r_iedmVault As EPDM.Interop.epdm.IEdmVault5, enmType As enmTypeObject)
            CardVariable = New List(Of ClCard)
            CardVariableLinkFolder = New List(Of ClCard)
            _iedmVault = r_iedmVault

            Select Case enmType
                Case enmTypeObject.File
                    _bIsFile = True
                    _bIsFolder = False
                    _bIsModel = False
                Case enmTypeObject.Folder
                    _bIsFile = False
                    _bIsFolder = True
                    _bIsModel = False
                Case enmTypeObject.Model
                    _bIsFile = False
                    _bIsFolder = False
                    _bIsModel = True
                Case Else
                    Exit Sub
            End Select
        End Sub

#End Region

#Region "Méthodes spécifiques comme les splits, get, match..."

        ''' <summary>
        ''' Shaped as a MatchEvaluator for Regex.Replace. The whole match, pipes included, goes to
        ''' getFieldValue, and any exception becomes an empty replacement, so one bad token does not
        ''' stop the other replacements.
        ''' </summary>
        Public Function matchEvaluatorFunction(ByVal v_Match As Match) As String
            Dim ssResult As String = ""

            Try
                ssResult = getFieldValue(v_Match.Value)
            Catch ex As Exception
                ssResult = ""
            End Try

            Return ssResult
        End Function

        ''' <summary>
        ''' Like matchEvaluatorFunction, but it can reuse the caller's enumerator and, for SQL text,
        ''' doubles single quotes and wraps the value in quotes. For example, O'Neil becomes
        ''' 'O''Neil' and an empty value becomes ''; a failure still returns "" without quotes.
        ''' </summary>
        Public Function matchEvaluatorFunction2(ByVal v_Match As Match, Optional EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing, Optional blForSQLQuery As Boolean = False) As String
            Dim ssResult As String = ""

            Try
                ssResult = getFieldValue(v_Match.Value, EnumVar)
                If blForSQLQuery Then
                    ssResult = ssResult.Replace("'", "''")
                    ssResult = ssResult.Insert(0, "'")
                    ' Count here is the LINQ character count, which equals the length, so the
                    ' closing quote is appended at the end.
                    ssResult = ssResult.Insert(ssResult.Count, "'")
                End If
            Catch ex As Exception
                ssResult = ""
            End Try

            Return ssResult
        End Function

        ''' <summary>
        ''' The new-extension and layer-name tokens come back as bare names without pipes, so they
        ''' pass through unresolved. Every other token is resolved with the upward folder search
        ''' turned on.
        ''' </summary>
        Public Function getFieldValue(ByVal v_sField As String, Optional EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing) As String
            Dim ssResult As String
            If v_sField = "|I#NewFileExtension|" Then
                ssResult = ("I#NewFileExtension")
            ElseIf v_sField = "|I#LayerName|" Then
                ssResult = ("I#LayerName")
            Else
                ssResult = getFieldValue(v_sField, True, EnumVar)
            End If
            Return ssResult
        End Function

        ''' <summary>
        ''' Resolves one token. After the pipes are removed, the first matching prefix picks the
        ''' source; anything not settled by a computation, counter, constant or operator is read as
        ''' a variable, named by the remaining text, from the bound file, its first child or parent,
        ''' or a folder. v_vbRecursive lets folder reads climb to ancestors while the value is
        ''' empty.
        ''' </summary>
        Public Function getFieldValue(ByVal v_sField As String, ByVal v_vbRecursive As Boolean, Optional EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing) As String
            Dim ssResult As String = ""
            Dim bIsInternal As Boolean = False
            Dim bIsOnSon As Boolean = False
            Dim bIsOnFather As Boolean = False
            Dim bIsOnFolder As Boolean = False
            Try
                ' Every pipe is dropped, so |S#Ref| becomes S#Ref. The SBR# and SPLIT# branches
                ' put pipes back around their inner field before resolving it again.
                v_sField = v_sField.Replace("|", "")

                ' A child token first tries the name as an internal field of the child. An unknown
                ' name makes the lookup return Nothing, the call then throws inside
                ' IsInternalFieldOnSon, and it returns False, so the name is read as a variable of
                ' the child instead.
                If v_sField.StartsWith("S#") Then
                    v_sField = v_sField.Substring(2)
                    bIsOnSon = True
                    bIsInternal = IsInternalFieldOnSon(v_sField, ssResult)
                ElseIf v_sField.StartsWith("SO#") Then
                    ' SO# behaves exactly like S#; the longer prefix only changes how many
                    ' characters are cut.
                    v_sField = v_sField.Substring(3)
                    bIsOnSon = True
                    bIsInternal = IsInternalFieldOnSon(v_sField, ssResult)
                ElseIf v_sField.StartsWith("F#") Then
                    ' Parent tokens follow the same pattern as child tokens, trying an internal
                    ' field first and then a variable of the parent.
                    v_sField = v_sField.Substring(2)
                    bIsOnFather = True
                    bIsInternal = IsInternalFieldOnFather(v_sField, ssResult)
                ElseIf v_sField.StartsWith("D#") Then
                    ' D# tokens never try internal fields; they only read the named variable from
                    ' a folder, further below.
                    v_sField = v_sField.Substring(2)
                    bIsOnFolder = True
                ElseIf v_sField.StartsWith("I#") Then
                    ' An I# name that is not an internal field, or whose computation fails, is not
                    ' dropped. With bIsInternal False it is read as a variable of that name, so
                    ' I#Material reads the variable Material.
                    v_sField = v_sField.Substring(2)
                    bIsInternal = IsInternalField(v_sField, ssResult)
                ElseIf v_sField.StartsWith("C#") Then
                    ' Constant: the text after C# is returned verbatim, so C#ABC gives ABC.
                    v_sField = v_sField.Substring(2)
                    ssResult = v_sField
                    bIsInternal = True
                ElseIf v_sField.StartsWith("Counter#") Then
                    ' Counter tokens are written Counter#name, and the name after the 8-character
                    ' prefix goes to the counter service. In forced mode the last or caller-set
                    ' value is reused, without reading or advancing any counter.
                    If ForceValueCounter Then
                        ssResult = ValueCounter
                    Else
                        v_sField = v_sField.Substring(8)
                        Dim sTempValueCOunter As String = ""
                        Try
                            ' An existing non-blank value in the counter variable is reused. The
                            ' object keeps the number it already has, and a new number is only
                            ' drawn while that variable is empty.
                            If NameCounterVariable <> "" Then
                                If _bIsFile Then
                                    If Not getVarFromIedmFile(NameCounterVariable, sTempValueCOunter, TypeEdmFile.File, EnumVar) Then
                                        ' A failed read clears the value, so a new number is drawn
                                        ' below.
                                        sTempValueCOunter = ""
                                    End If
                                ElseIf _bIsFolder Or _bIsModel Then
                                    ' In folder and vault modes the counter variable is read from
                                    ' the bound folder, or from EnumVar when the caller passes
                                    ' one.
                                    If Not getVarFromIedmFolder(NameCounterVariable, sTempValueCOunter, _iedmFolder, EnumVar) Then
                                        sTempValueCOunter = ""
                                    End If
                                End If
                            End If
                            If sTempValueCOunter.Trim = "" Then
                                ' The counter object comes from GetInstance for this vault. Each
                                ' mode passes it the path of the object it is bound to, or empty
                                ' strings in vault mode.
                                Dim oCounters As torneLix.RD.Tools.SmartCounter.ClCounters = torneLix.RD.Tools.SmartCounter.ClCounters.GetInstance(_iedmVault, False)
                                If _bIsFile Then
                                    Dim stFileName As String = ""
                                    If Not _iedmFile Is Nothing Then
                                        ' The file's local path needs the folder it was opened
                                        ' from; with the vault-and-type constructor there is no
                                        ' file and the path stays empty.
                                        stFileName = _iedmFile.GetLocalPath(_iedmParentFolder.ID)
                                    End If
                                    If Not EnumVar Is Nothing Then
                                        ssResult = oCounters.GetNextValue(v_sField, stFileName, _ssConfigurationName, EnumVar)
                                    Else
                                        ssResult = oCounters.GetNextValue(v_sField, stFileName, Nothing, _ssConfigurationName)
                                    End If
                                ElseIf _bIsFolder Then
                                    ' For a folder, the counter receives the folder's local path
                                    ' and no configuration.
                                    ssResult = oCounters.GetNextValue(v_sField, _iedmFolder.LocalPath, "", EnumVar)
                                ElseIf _bIsModel Then
                                    ssResult = oCounters.GetNextValue(v_sField, "", "", EnumVar)
                                End If
                            Else
                                ssResult = sTempValueCOunter
                            End If

                        Catch ex As Exception
                            ' An exception here does not empty the result. Its message becomes the
                            ' token's value and is stored in ValueCounter, so a later forced reuse
                            ' returns the same message.
                            ssResult = ex.Message
                        End Try
                        ' Stored so that a following call with ForceValueCounter set returns this
                        ' same number.
                        ValueCounter = ssResult
                    End If
                    bIsInternal = True
                ElseIf v_sField.ToLower.StartsWith("String#".ToLower) Then
                    ' The prefix test ignores case, so string#abc and STRING#abc both give abc.
                    ' The 7 characters cut are exactly the prefix length.
                    ssResult = v_sField.Substring(7)
                    bIsInternal = True
                ElseIf v_sField.StartsWith("SBR#") Then
                    ' Substring operator, written SBR#start:field or SBR#start:length:field. The
                    ' field follows the last colon and is resolved recursively first. Trace
                    ' SBR#2:3:I#name on ABCDEFG: InStrRev finds position 8, stFields is SBR#2:3,
                    ' the field is I#name, and Substring(2,3) gives CDE.
                    bIsInternal = True
                    Dim stFields As String = v_sField.Substring(0, InStrRev(v_sField, ":") - 1)
                    v_sField = "|" & v_sField.Substring(InStrRev(v_sField, ":")) & "|"
                    v_sField = getFieldValue(v_sField)
                    ' An empty resolved field short-circuits to an empty result before any number
                    ' is parsed.
                    If v_sField = "" Then
                        ssResult = ""
                    Else
                        Dim aSplit() As String

                        aSplit = stFields.Replace("SBR#", "").Split(":")

                        ' With one number, a start of 0 or more takes the rest of the text: SBR#2
                        ' on ABCDEFG gives CDEFG, and a start at or past the end gives "". A
                        ' negative value takes that many characters from the end, clamped to the
                        ' whole text, so -3 gives EFG and -10 gives ABCDEFG.
                        If aSplit.Length = 1 Then
                            If CInt(aSplit(0)) >= 0 Then
                                If CInt(aSplit(0)) > v_sField.Length Then
                                    ssResult = ""
                                Else
                                    ssResult = v_sField.Substring(aSplit(0))
                                End If
                            Else
                                If v_sField.Length + CInt(aSplit(0)) < 0 Then
                                    aSplit(0) = 0 - (v_sField.Length)
                                End If
                                ssResult = v_sField.Substring(v_sField.Length + CInt(aSplit(0)), Math.Abs(CInt(aSplit(0))))
                            End If
                        ElseIf aSplit.Length = 2 Then
                            ' With two numbers, a non-negative start has its length clamped to
                            ' what remains: start 5, length 9 on ABCDEFG gives FG. Non-numeric
                            ' parts throw, and the outer handler returns "". Three or more numbers
                            ' leave the result empty.
                            If CInt(aSplit(0)) >= 0 Then
                                If CDbl(aSplit(0)) > v_sField.Length Then
                                    ssResult = ""
                                Else
                                    If CDbl(aSplit(1)) > v_sField.Length - CDbl(aSplit(0)) Then
                                        aSplit(1) = v_sField.Length - CDbl(aSplit(0))
                                    End If
                                    ssResult = v_sField.Substring(CInt(aSplit(0)), CInt(aSplit(1)))
                                End If
                            ElseIf v_sField.Length - CInt(aSplit(0)) > 0 Then
                                ' For a negative start, Length minus start is always positive, so
                                ' this branch runs. The start counts from the end and is clamped
                                ' to the text, and the length is clamped to the characters left
                                ' after it: -4:2 on ABCDEFG starts at index 3 and gives DE.
                                If v_sField.Length + CInt(aSplit(0)) < 0 Then
                                    aSplit(0) = 0 - (v_sField.Length)
                                End If
                                If CDbl(aSplit(1)) > v_sField.Length - (v_sField.Length + CInt(aSplit(0))) Then
                                    aSplit(1) = v_sField.Length - (v_sField.Length + CInt(aSplit(0)))
                                End If
                                ssResult = v_sField.Substring(v_sField.Length + CInt(aSplit(0)), CInt(aSplit(1)))
                            End If
                        End If
                    End If
                ElseIf v_sField.StartsWith("SPLIT#") Then
                    ' Split operator, written SPLIT#separator:index:field. The separator may be
                    ' several characters but cannot hold a colon. The index counts from 1, or from
                    ' the end when negative. Trace SPLIT#-:2:I#name on AB-CD-EF: the pieces are
                    ' AB, CD and EF, index 2 gives CD and -1 gives EF; index 0 or an out-of-range
                    ' index throws and yields "".
                    bIsInternal = True
                    Dim stFields As String = v_sField.Substring(0, InStrRev(v_sField, ":") - 1)
                    v_sField = "|" & v_sField.Substring(InStrRev(v_sField, ":")) & "|"
                    v_sField = getFieldValue(v_sField)
                    Dim aSplit() As String

                    aSplit = stFields.Replace("SPLIT#", "").Split(":")

                    If aSplit.Length = 2 Then
                        Try
                            Dim vtSplit() As String = SplitMultiChar(v_sField, aSplit(0))
                            If CDbl(aSplit(1)) < 0 Then
                                Dim iPos As Integer = vtSplit.Count + CInt(aSplit(1))
                                ssResult = vtSplit(iPos)
                            Else
                                ssResult = vtSplit(CDbl(aSplit(1)) - 1)
                            End If
                        Catch ex As Exception
                            ssResult = ""
                        End Try
                    End If

                End If

                ' Every token not settled above is read as a variable. The branch depends on the
                ' mode first and then on the prefix flags.
                If bIsInternal = False Then
                    If _bIsFile Then
                        If bIsOnSon Then
                            If _iedmFileFirstSon Is Nothing = False Then
                                getVarFromIedmFile(v_sField, ssResult, TypeEdmFile.Son)
                            Else
                                ssResult = ""
                            End If
                        ElseIf bIsOnFather Then
                            ' The parent read is attempted even without a parent;
                            ' getVarFromIedmFile then fails inside its own handler and gives "".
                            getVarFromIedmFile(v_sField, ssResult, TypeEdmFile.Father)
                        ElseIf bIsOnFolder Then
                            ' D# in file mode reads the folder the file was opened from, without
                            ' the caller's enumerator. With recursion on and no value, it climbs
                            ' parent by parent until a value appears, a folder has no parent, or
                            ' the next parent is the starting folder.
                            getVarFromIedmFolder(v_sField, ssResult, _iedmParentFolder)
                            If v_vbRecursive And ssResult = "" Then
                                Dim iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5 = _iedmParentFolder
                                While ssResult = "" AndAlso iedmParentFolder.ParentFolder Is Nothing = False AndAlso _iedmParentFolder.ID <> iedmParentFolder.ParentFolder.ID
                                    getVarFromIedmFolder(v_sField, ssResult, iedmParentFolder.ParentFolder)
                                    ' Only the local variable moves up; _iedmParentFolder keeps
                                    ' the starting folder for the stop test.
                                    iedmParentFolder = iedmParentFolder.ParentFolder
                                End While
                            End If
                        ElseIf _iedmFile Is Nothing = False Then
                            ' Plain variable of the bound file, read through the caller's
                            ' enumerator when one is given.
                            getVarFromIedmFile(v_sField, ssResult, TypeEdmFile.File, EnumVar)
                        Else
                            ' No file object exists, as with the vault-and-type constructor, so
                            ' the value is read from the database by document ID.
                            getVarFromIedmFileSQL(v_sField, ssResult)
                        End If
                    ElseIf _bIsFolder Then
                        ' D# in folder mode reads the parent folder unless that parent is the
                        ' vault root; a caller enumerator, when given, is read instead of the
                        ' parent. A folder directly under the root falls to the branch below and
                        ' reads its own variable.
                        If bIsOnFolder AndAlso _iedmFolder.ParentFolder.ID <> _iedmVault.RootFolder.ID Then
                            getVarFromIedmFolder(v_sField, ssResult, _iedmFolder.ParentFolder, EnumVar)
                            If v_vbRecursive And ssResult = "" Then
                                ' The walk moves a local copy, so the bound folder stays the one
                                ' the converter was made for.
                                Dim iedmFolder As EPDM.Interop.epdm.IEdmFolder5 = _iedmFolder
                                While ssResult = "" AndAlso Not iedmFolder.ParentFolder Is Nothing AndAlso iedmFolder.ID <> iedmFolder.ParentFolder.ID
                                    ' The first pass reads the bound folder's parent again, then
                                    ' each pass moves one level up. The walk stops at a value, at
                                    ' a folder without a parent, or at a folder whose parent has
                                    ' its own ID.
                                    getVarFromIedmFolder(v_sField, ssResult, iedmFolder.ParentFolder)
                                    iedmFolder = iedmFolder.ParentFolder
                                End While
                            End If
                        Else
                            ' Plain tokens in folder mode read the bound folder, or the caller's
                            ' enumerator. With recursion on and an empty value, the loop below
                            ' reads the current folder and then moves to its parent, so the
                            ' nearest ancestor with a value wins.
                            getVarFromIedmFolder(v_sField, ssResult, _iedmFolder, EnumVar)
                            If v_vbRecursive And ssResult = "" Then
                                ' Like the loop above, this one walks a local copy.
                                Dim iedmFolder As EPDM.Interop.epdm.IEdmFolder5 = _iedmFolder
                                While ssResult = "" AndAlso Not iedmFolder.ParentFolder Is Nothing AndAlso iedmFolder.ID <> iedmFolder.ParentFolder.ID
                                    getVarFromIedmFolder(v_sField, ssResult, iedmFolder)
                                    iedmFolder = iedmFolder.ParentFolder
                                End While
                            End If
                        End If
                    ElseIf _bIsModel Then
                        ' Vault mode has no folder, so the value comes only from EnumVar. Without
                        ' one, the read throws inside getVarFromIedmFolder and gives "".
                        getVarFromIedmFolder(v_sField, ssResult, Nothing, EnumVar)
                    Else
                        ' No mode flag is set, as happens after an out-of-range object type.
                        ssResult = ""
                    End If
                End If

            Catch
                ' Any failure while resolving, such as a bad number in SBR#, ends as an empty
                ' value rather than an exception for the caller.
                ssResult = ""
                Return ssResult
            End Try

            Return ssResult
        End Function

        ''' <summary>
        ''' Splits on a separator of any length, using 1-based InStr, Left and Mid. AB--CD with --
        ''' gives AB and CD, a trailing separator adds a final empty piece, and text without the
        ''' separator comes back as a one-element array.
        ''' </summary>
        Private Function SplitMultiChar(stField As String, stSeparator As String) As String()
            Dim i As Integer
            Dim curpos As Integer
            Dim sTabCustoField(0) As String

            curpos = InStr(stField, stSeparator)
            i = 0
            Try
                If curpos = 0 Then
                    sTabCustoField(0) = stField
                    Return sTabCustoField
                End If

                ' Each pass puts the text before the next separator into slot i and keeps the
                ' rest. The remainder after the last separator becomes the last slot, so n
                ' separators give n+1 pieces.
                Do While 1
                    curpos = InStr(stField, stSeparator)
                    If (curpos < 1) Then
                        ReDim Preserve sTabCustoField(i)
                        sTabCustoField(i) = stField
                        Exit Do
                    End If
                    ReDim Preserve sTabCustoField(i)
                    sTabCustoField(i) = Left(stField, curpos - 1)
                    stField = Mid(stField, curpos + Len(stSeparator))
                    i = i + 1
                Loop
                Return sTabCustoField
            Catch ex As Exception
                Return sTabCustoField
            End Try
        End Function

#End Region 'Méthodes spécifiques comme les splits, get, match...

#Region "Méthodes de lecture des valeurs avec différentes méthodes"

        ''' <summary>
        ''' Lire une propriété SolidWorks (Non relative au dossier)
        ''' </summary>
        ''' <param name="v_sField">La propriété à lire.</param>
        ''' <param name="r_sValue">Reçoit la valeur de la propriété.</param>
        ''' <returns>True si réussie.</returns>
        ''' <remarks></remarks>
        Private Function getVarFromIedmFile(v_sField As String, ByRef r_sValue As String, enTypeDoc As TypeEdmFile, Optional EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing) As Boolean
            ' Lire la propriété demandée.
            Dim bIsSpecificIteration As Boolean = False
            ' Reads one variable from the bound file, its first child or its first parent, picking
            ' the folder and configurations for that target. It returns True once the read ran
            ' without an exception, even if the value is empty, and returns "" with False
            ' otherwise.
            Dim iIteration As Integer
            Dim bReturnValue As Boolean = False
            Dim TempValue As Object = ""
            Dim stTempFirstConfigurationName As String = ""
            Dim stTempConfigurationName As String = ""
            Try

                Dim iedmFileTemp As EPDM.Interop.epdm.IEdmFile5
                Dim iRDM_ParentFolder As EPDM.Interop.epdm.IEdmFolder5
                ' For child and parent, the same first configuration is both requested and
                ' fallback, and only the bound file honours the specific-version setting.
                Select Case enTypeDoc
                    Case TypeEdmFile.Son
                        iedmFileTemp = _iedmFileFirstSon
                        iRDM_ParentFolder = _iedmFirstSonParentFolder
                        stTempFirstConfigurationName = _ssFirstConfigurationNameSon
                        stTempConfigurationName = _ssFirstConfigurationNameSon
                    Case TypeEdmFile.Father
                        iedmFileTemp = _iedmFileFirstFather
                        iRDM_ParentFolder = _iedmFirstFatherParentFolder
                        stTempFirstConfigurationName = _ssFirstConfigurationNameFather
                        stTempConfigurationName = _ssFirstConfigurationNameFather
                    Case Else
                        iedmFileTemp = _iedmFile
                        iRDM_ParentFolder = _iedmParentFolder
                        stTempFirstConfigurationName = _ssFirstConfigurationName
                        stTempConfigurationName = _ssConfigurationName
                        bIsSpecificIteration = UsedSpecificFileVersion
                        iIteration = SpecificFileVersion
                End Select

                If bIsSpecificIteration = False Then
                    Dim v_iedmEnumeratorVariable As EPDM.Interop.epdm.IEdmEnumeratorVariable5
                    If EnumVar Is Nothing Then
                        v_iedmEnumeratorVariable = iedmFileTemp.GetEnumeratorVariable()
                    Else
                        Try 'Est-ce possible que l'enumVar a été créé sur un autre document ? Oui En multi sélection!!!! sur le GetVar
                            v_iedmEnumeratorVariable = EnumVar
                        Catch ex As Exception
                            v_iedmEnumeratorVariable = iedmFileTemp.GetEnumeratorVariable()
                            EnumVar = Nothing
                        End Try
                    End If

                    ' Inside GetValueLastVersion, the caller's enumerator may be replaced through
                    ' its ByRef parameter if it throws.
                    GetValueLastVersion(v_sField, v_iedmEnumeratorVariable, TempValue, stTempConfigurationName, stTempFirstConfigurationName, iedmFileTemp, iRDM_ParentFolder, EnumVar)

                    ' An enumerator created here is closed without flushing; one supplied by the
                    ' caller stays open because the caller owns it.
                    If EnumVar Is Nothing Then v_iedmEnumeratorVariable.CloseFile(False)
                Else
                    ' The version reader needs the newer enumerator interface. If the caller's
                    ' enumerator cannot be cast to it, the handler creates one from the file and
                    ' clears EnumVar, so it is closed below.
                    Dim v_iedmEnumeratorVariable As EPDM.Interop.epdm.IEdmEnumeratorVariable10
                    If EnumVar Is Nothing Then
                        v_iedmEnumeratorVariable = iedmFileTemp.GetEnumeratorVariable()
                    Else
                        Try 'Est-ce possible que l'enumVar a été créé sur un autre document ? Oui En multi sélection!!!! sur le GetVar
                            v_iedmEnumeratorVariable = EnumVar
                        Catch ex As Exception
                            v_iedmEnumeratorVariable = iedmFileTemp.GetEnumeratorVariable()
                            EnumVar = Nothing
                        End Try
                    End If

                    GetValueSpecificVersion(v_sField, v_iedmEnumeratorVariable, TempValue, stTempConfigurationName, stTempFirstConfigurationName, iedmFileTemp, iRDM_ParentFolder, EnumVar, iIteration)

                    If EnumVar Is Nothing Then v_iedmEnumeratorVariable.CloseFile(False)
                End If

                ' True only means that nothing threw; an unknown variable still gives True with an
                ' empty value.
                bReturnValue = True
            Catch
                bReturnValue = False
                TempValue = ""
            End Try

            ' Any non-string value returned by the vault is converted to text here.
            r_sValue = TempValue.ToString

            Return bReturnValue
        End Function

        ''' <summary>
        ''' Reads a variable's latest value in the requested configuration. If that value is blank,
        ''' the configuration differs from the first one and the fallback is on, it reads the first
        ''' configuration instead; so a value empty in Default, with @ as first configuration, gives
        ''' the value stored under @.
        ''' </summary>
        Private Sub GetValueLastVersion(v_sField As String, ByRef iedmEnumeratorVariable As EPDM.Interop.epdm.IEdmEnumeratorVariable5, ByRef sWrkString As Object, stConfigurationName As String, stFirstConfigurationName As String, r_iedmFile As EPDM.Interop.epdm.IEdmFile5, r_iedmfolder As EPDM.Interop.epdm.IEdmFolder5, ByRef EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5)
            Try
                If Not iedmEnumeratorVariable.GetVar(v_sField, stConfigurationName, sWrkString) Then sWrkString = ""
            Catch ex As Exception
                ' When the caller's enumerator throws, a fresh one from the file replaces it
                ' through the ByRef parameters and the read is retried once. Without a caller
                ' enumerator the failure is swallowed and the value stays as passed in.
                If EnumVar Is Nothing = False Then
                    EnumVar = CType(r_iedmFile.GetEnumeratorVariable(), EPDM.Interop.epdm.IEdmEnumeratorVariable8)
                    iedmEnumeratorVariable = EnumVar
                    If Not iedmEnumeratorVariable.GetVar(v_sField, stConfigurationName, sWrkString) Then sWrkString = ""
                End If
            End Try
            If stFirstConfigurationName <> stConfigurationName Then
                If sWrkString.ToString.Trim = "" Then
                    If GetDocIFnotValueConfig = True Then
                        If Not iedmEnumeratorVariable.GetVar(v_sField, stFirstConfigurationName, sWrkString) Then sWrkString = ""
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reads a variable as stored in one version. GetVersionVars returns every variable of that
        ''' version in the folder, and the one whose name matches, ignoring case, is picked. Its
        ''' value in the requested configuration is used, or in the first configuration when that is
        ''' blank and the fallback is on.
        ''' </summary>
        Private Sub GetValueSpecificVersion(v_sField As String, ByRef iedmEnumeratorVariable As EPDM.Interop.epdm.IEdmEnumeratorVariable10, ByRef sWrkString As Object, stConfigurationName As String, stFirstConfigurationName As String, r_iedmFile As EPDM.Interop.epdm.IEdmFile5, r_iedmfolder As EPDM.Interop.epdm.IEdmFolder5, ByRef EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable10, Version As Integer)
            Dim ppoVariables As System.Array = Nothing
            Dim ppoNames As System.Array = Nothing
            Dim vConfigData As EPDM.Interop.epdm.EdmGetVarData = Nothing
            Try
                iedmEnumeratorVariable.GetVersionVars(Version, r_iedmfolder.ID, ppoVariables, ppoNames, vConfigData)
            Catch ex As Exception
                ' On failure with a caller enumerator, a fresh enumerator from the file is used
                ' and the call repeated. Without one the arrays stay Nothing, the loop below
                ' throws, and getVarFromIedmFile turns that into "".
                If EnumVar Is Nothing = False Then
                    EnumVar = CType(r_iedmFile.GetEnumeratorVariable(), EPDM.Interop.epdm.IEdmEnumeratorVariable8)
                    iedmEnumeratorVariable = EnumVar
                    iedmEnumeratorVariable.GetVersionVars(Version, r_iedmfolder.ID, ppoVariables, ppoNames, vConfigData)
                End If
            End Try

            ' A variable absent from the version leaves the value untouched; if several entries
            ' match, the last one read wins.
            For Each var As EPDM.Interop.epdm.IEdmVariableValue6 In ppoVariables
                If var.VariableName.ToLower = v_sField.ToLower Then
                    sWrkString = var.GetValue(stConfigurationName)
                    If sWrkString Is Nothing OrElse sWrkString.ToString.Trim = String.Empty Then
                        If stFirstConfigurationName <> stConfigurationName Then
                            If GetDocIFnotValueConfig = True Then
                                sWrkString = var.GetValue(stFirstConfigurationName)
                            End If
                        End If
                    End If
                End If
            Next


        End Sub

        ''' <summary>
        ''' Reads a value straight from the vault database when no file object is bound. The
        ''' variable and configuration names are matched with LIKE, so % and _ in them act as
        ''' wildcards, and only revision 1 of the document is queried.
        ''' </summary>
        Private Function getVarFromIedmFileSQL(v_sField As String, ByRef r_sValue As String) As Boolean
            Dim bReturnValue As Boolean = False
            Dim TempValue As Object = ""
            Try
                Dim dbcommand As New OleDbCommand()
                dbcommand.Connection = _oConnection
                Dim sSQLRequest As String = "select ValueCache from VariableValue where VariableID = (select VariableID from Variable where VariableName like ?) and DocumentID = " & _DocumentID & " and RevisionNo = 1 and ConfigurationID = (select ConfigurationID from DocumentConfiguration where ConfigurationName like ?)"
                dbcommand.CommandText = sSQLRequest
                ' OleDb parameters are positional, so these two must be added in the order of the
                ' question marks: variable name first, then configuration.
                dbcommand.Parameters.AddWithValue("@VariableName", v_sField)
                ' A Nothing configuration is sent as "", which LIKE matches only against a
                ' configuration with an empty name.
                dbcommand.Parameters.AddWithValue("@ConfigurationName", If(_ssConfigurationName, ""))
                TempValue = dbcommand.ExecuteScalar()
                bReturnValue = True
            Catch
                bReturnValue = False
                TempValue = ""
            End Try

            ' A database NULL becomes "". With no matching row, ExecuteScalar returns Nothing and
            ' this conversion throws outside the handler, which getFieldValue turns into "".
            r_sValue = TempValue.ToString

            Return bReturnValue
        End Function

        ''' <summary>
        ''' Lire une propriété solidworks.
        ''' </summary>
        ''' <param name="v_sField">La propriété à lire.</param>
        ''' <param name="r_sValue">Reçoit la valeur de la propriété.</param>
        ''' <returns>True si réussie.</returns>
        ''' <remarks></remarks>
        Private Function getVarFromIedmFolder(ByVal v_sField As String, ByRef r_sValue As String, ByVal r_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, Optional EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing) As Boolean
            ' Reads a variable from a folder, or from EnumVar when given, with an empty
            ' configuration name; the folder object itself serves as the enumerator. A missing
            ' variable gives "" with True, while an exception gives "" with False.
            Try
                Dim v As Object = Nothing
                Dim v_iedmEnumeratorVariable As EPDM.Interop.epdm.IEdmEnumeratorVariable5
                If EnumVar Is Nothing Then
                    v_iedmEnumeratorVariable = r_iedmFolder
                Else
                    v_iedmEnumeratorVariable = EnumVar
                End If
                If Not v_iedmEnumeratorVariable.GetVar(v_sField, "", v) Then
                    v = ""
                End If
                r_sValue = v
                Return True
            Catch
                r_sValue = ""
                Return False
            End Try
        End Function

#End Region 'Méthodes de lecture des valeurs avec différentes méthodes

#Region "Méthodes de récupération d'informations (InternalField)"

        ''' <summary>
        ''' Computes an I# field for the bound object, and the Boolean from Compute becomes the
        ''' result. A computation that fails therefore lets getFieldValue fall back to reading a
        ''' variable of the same name.
        ''' </summary>
        Private Function IsInternalField(v_sField As String, ByRef r_sValue As String) As Boolean
            Dim sTemp As String = ""
            Try
                ' Vérifier la présence d'un Field InternalField.
                Dim objInternalField As InternalField = InternalField.GetInternalField(v_sField)
                ' Only the Configuration field uses this value. The converter's current
                ' configuration is passed here, which the child and parent lookups do not do.
                objInternalField.InitConfiguration(_ssConfigurationName)

                If _bIsFile Then
                    IsInternalField = objInternalField.Compute(_iedmFile, _iedmParentFolder, sTemp)
                ElseIf _bIsFolder Then
                    IsInternalField = objInternalField.Compute(_iedmFolder, sTemp)
                ElseIf _bIsModel Then
                    ' In vault mode the folder overload is called with Nothing. Date and time
                    ' fields still work, while fields that use the folder fail and return False.
                    IsInternalField = objInternalField.Compute(Nothing, sTemp)
                Else
                    sTemp = ""
                    IsInternalField = False
                End If

                ' Unknown names never reach this line: GetInternalField returns Nothing, a call
                ' above throws, and the handler returns False.
                r_sValue = sTemp
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Computes an I# field for the first child, using the folder it was found in. Only file
        ''' mode can have a child, and without InitConfiguration the Configuration field gives ""
        ''' here.
        ''' </summary>
        Private Function IsInternalFieldOnSon(v_sField As String, ByRef r_sValue As String) As Boolean
            Dim sTemp As String = ""
            Try
                ' Vérifier la présence d'un Field InternalField.
                Dim objInternalField As InternalField = InternalField.GetInternalField(v_sField)

                If _bIsFile Then
                    IsInternalFieldOnSon = objInternalField.Compute(_iedmFileFirstSon, _iedmFirstSonParentFolder, sTemp)
                Else
                    sTemp = ""
                    IsInternalFieldOnSon = False
                End If
                r_sValue = sTemp
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same as IsInternalFieldOnSon, but for the first parent and the folder it was found in.
        ''' </summary>
        Private Function IsInternalFieldOnFather(v_sField As String, ByRef r_sValue As String) As Boolean
            Dim sTemp As String = ""
            Try
                ' Vérifier la présence d'un Field InternalField.
                Dim objInternalField As InternalField = InternalField.GetInternalField(v_sField)

                If _bIsFile Then
                    IsInternalFieldOnFather = objInternalField.Compute(_iedmFileFirstFather, _iedmFirstFatherParentFolder, sTemp)
                Else
                    sTemp = ""
                    IsInternalFieldOnFather = False
                End If
                r_sValue = sTemp
            Catch
                Return False
            End Try
        End Function

#End Region 'Méthodes de récupération d'informations (InternalField)

#Region "Gestion des configurations"

        ''' <summary>
        ''' Finds the first configuration of the chosen file and stores it in the matching field.
        ''' For the bound file it also replaces _lstAllConfigName, with Nothing when there is no
        ''' file. Any exception is swallowed and leaves the stored values unchanged.
        ''' </summary>
        Private Sub SetFirstConfigurationFile(enTypeFile As TypeEdmFile)
            Try
                Dim lstFilesConfig As List(Of String) = Nothing
                Dim iedmFileCheck As EPDM.Interop.epdm.IEdmFile5 = Nothing
                Dim stFirstConfiguration As String = ""
                Select Case enTypeFile
                    Case TypeEdmFile.Son
                        iedmFileCheck = _iedmFileFirstSon
                    Case TypeEdmFile.Father
                        iedmFileCheck = _iedmFileFirstFather
                    Case Else
                        iedmFileCheck = _iedmFile
                End Select

                If iedmFileCheck Is Nothing Then
                Else
                    stFirstConfiguration = GetFirstConfigurationFile(iedmFileCheck, lstFilesConfig)
                End If

                Select Case enTypeFile
                    Case TypeEdmFile.Son
                        _ssFirstConfigurationNameSon = stFirstConfiguration
                    Case TypeEdmFile.Father
                        _ssFirstConfigurationNameFather = stFirstConfiguration
                    Case Else
                        _lstAllConfigName = lstFilesConfig
                        _ssFirstConfigurationName = stFirstConfiguration
                End Select

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Prefers the configuration named @, then one with an empty name, then the first one
        ''' listed: [Default, @] gives @ and [A, B] gives A. An empty list makes Item(0) throw, and
        ''' the exception is passed on.
        ''' </summary>
        Private Function GetFirstConfigurationFile(edmFileCheck As EPDM.Interop.epdm.IEdmFile5, ByRef lstConfig As List(Of String)) As String
            Dim sFirstConfig As String = ""
            Try
                If Not edmFileCheck Is Nothing Then
                    lstConfig = GetFilesConfigurations(edmFileCheck)
                    If Not lstConfig Is Nothing Then
                        If lstConfig.Contains("@") Then
                            sFirstConfig = "@"
                        ElseIf lstConfig.Contains("") Then
                            sFirstConfig = ""
                        Else
                            sFirstConfig = lstConfig.Item(0)
                        End If
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
            Return sFirstConfig
        End Function

        ''' <summary>
        ''' Returns the configuration names in the vault's order; any failure is rethrown to the
        ''' caller.
        ''' </summary>
        Private Function GetFilesConfigurations(edmFile As EPDM.Interop.epdm.IEdmFile5) As List(Of String)
            Dim lstConfigurations As New List(Of String)
            Try
                ' Récupérer les noms des configurations.
                Dim edmLst As EPDM.Interop.epdm.EdmStrLst5 = edmFile.GetConfigurations()
                Dim pos As EPDM.Interop.epdm.IEdmPos5 = edmLst.GetHeadPosition
                While Not pos.IsNull
                    ' GetNext returns the current string and moves pos, so the loop ends when the
                    ' position becomes null.
                    lstConfigurations.Add(CType(edmLst, EPDM.Interop.epdm.IEdmStrLst5).GetNext(pos))
                End While

                Return lstConfigurations
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region 'Gestion des configurations

#Region "Functions Custo"

        ''' <summary>
        ''' Extrait d'une chaîne de caractères toutes les sous chaines suivant un séparateur.
        ''' </summary>
        ''' <param name="stField">Chaine à traiter.</param>
        ''' <param name="stSeparator">Séparateur multi ou mono caractère à utiliser.</param>
        ''' <returns>Tableau des sous-chaines.</returns>
        ''' <remarks></remarks>
        Public Function Split(stField As String, stSeparator As String) As String()
            ' Public copy of SplitMultiChar with the same behaviour, including its examples;
            ' getFieldValue itself uses the private one.
            Dim i As Integer
            Dim curpos As Integer
            Dim sTabCustoField(0) As String

            curpos = InStr(stField, stSeparator)
            i = 0
            Try
                If curpos = 0 Then
                    sTabCustoField(0) = stField
                    Return sTabCustoField
                End If

                Do While 1
                    curpos = InStr(stField, stSeparator)
                    If (curpos < 1) Then
                        ReDim Preserve sTabCustoField(i)
                        sTabCustoField(i) = stField
                        Exit Do
                    End If
                    ReDim Preserve sTabCustoField(i)
                    sTabCustoField(i) = Left(stField, curpos - 1)
                    stField = Mid(stField, curpos + Len(stSeparator))
                    i = i + 1
                Loop
                Return sTabCustoField
            Catch ex As Exception
                Return sTabCustoField
            End Try
        End Function

#End Region

#Region "Liste des méthodes de la classe permettant de traiter les propriétés des documents "

        ''' <summary>
        ''' Retourne l'ID de la variable dossier liée CardVariableLinkFolder. 
        ''' </summary>
        ''' <param name="edmControl">le controle utilisé par la variable</param>
        ''' <returns></returns>
        ''' <remarks>Si la variable folder n'est pas créer alors l'exception est lancer</remarks>
        Private Function GetFolderCardVariableID(ByVal edmControl As EPDM.Interop.epdm.IEdmCardControl5) As Integer
            ' Reads, from the CardControls table, the folder card variable linked to a control. A
            ' missing row converts to 0, and any other failure is rethrown wrapped in the
            ' translated message.
            Try
                'get card information in DB
                Dim command As New System.Data.OleDb.OleDbCommand
                command.Connection = Me.oConnection
                command.CommandText = "select FolderCardVariableID from CardControls where ControlID = " & edmControl.ID
                Return (command.ExecuteScalar())
            Catch ex As Exception
                Throw New Exception(Me.myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-4", "", "", "", "", "", ""), ex)
            End Try
        End Function

        ''' <summary>
        ''' Retourne le type de valeur de la variable 
        ''' </summary>
        ''' <param name="edmControl">le controle utilisé par la variable</param>
        ''' <returns></returns>
        ''' <remarks>Si le test est faux, alors exception est lancée</remarks>
        Private Function GetDefautValueType(ByVal edmControl As EPDM.Interop.epdm.IEdmCardControl5) As Integer
            ' Same query for the control's DefaultValueType; in folder mode GetAllCardControls
            ' keeps a control only when this returns 4.
            Try
                'get card information in DB
                Dim command As New System.Data.OleDb.OleDbCommand
                command.Connection = Me.oConnection
                command.CommandText = "select DefaultValueType from CardControls where ControlID = " & edmControl.ID
                Return (command.ExecuteScalar())
            Catch ex As Exception
                Throw New Exception(Me.myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-4", "", "", "", "", "", ""), ex)
            End Try
        End Function

        ''' <summary>
        ''' Mettre à Jour les propriétés en majuscule
        ''' </summary>
        ''' <param name="emVar"></param>
        ''' <param name="slistVarToProcess"></param>
        ''' <param name="sComment"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UpdateVarToUpper(emVar As EPDM.Interop.epdm.IEdmEnumeratorVariable8, slistVarToProcess As String, ByRef sComment As String, blFree As Boolean) As Boolean
            ' Uppercases matched variables in every configuration through the caller's enumerator,
            ' one SetVar per value. A failing SetVar is logged and added to sComment and the loop
            ' goes on, so True does not mean every value was written.
            UpdateVarToUpper = False
            Try
                ' A converter without a file, such as one built on a folder or the vault, has no
                ' card to read.
                If _iedmFile Is Nothing Then Return False
                Dim lstallproperties As List(Of ReadProperty) = _
                GetlstClReadProperties(emVar, slistVarToProcess, sComment)

                For Each oReadProp As ReadProperty In lstallproperties
                    If blFree Then
                        ' With blFree set, variables that the free-variable check rejects are
                        ' skipped and reported rather than written; the other Update methods apply
                        ' the same filter.
                        If myPDMStandard.mcPdm.isFreeVariable(oReadProp.edmVar) = False Then
                            sComment += "-> '" & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", oReadProp.edmVar.Name, "", "", "", "", "") & "<BR>"
                            Continue For
                        End If
                    End If
                    Try

                        ' The value is written at once through the enumerator, unlike in the other
                        ' Update methods, which queue a batch.
                        emVar.SetVar(oReadProp.edmVar.Name, oReadProp.sConfig, oReadProp.Value.ToUpper)

                    Catch ex As Exception
                        sComment += "Set " & oReadProp.edmVar.Name & " to " & oReadProp.Value.ToUpper & ": -> " & ex.Message & "<BR>"
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    End Try
                Next

                Return True

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'UpdateVarToUpper'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                sComment += ex.Message & "<BR>"
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Cette méthode met à jour les variables en caractère ancien par le nouveau caractère donné.
        ''' </summary>
        ''' <param name="emVar"></param>
        ''' <param name="slistVarToProcess"></param>
        ''' <param name="sOld"></param>
        ''' <param name="sNew"></param>
        ''' <param name="sComment"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UpdateVarWithReplaceChar(emVar As EPDM.Interop.epdm.IEdmEnumeratorVariable8, slistVarToProcess As String, sOld As String, sNew As String, ByRef sComment As String, blFree As Boolean) As Boolean
            ' Replaces text matching the regular expression sOld with sNew, ignoring case, in
            ' every matched variable and configuration, and writes only values that change. sOld
            ' is a pattern, not literal text: with sOld "-" and sNew "_", A-b becomes A_b, while
            ' an unescaped "." would match any character.
            UpdateVarWithReplaceChar = False
            Try
                If _iedmFile Is Nothing Then Return False

                Dim iedmbatchutil As EPDM.Interop.epdm.IEdmBatchUpdate2 = _
                    _iedmVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchUpdate)
                Dim lstTmp As New List(Of String)

                Dim lstallproperties As List(Of ReadProperty) = _
                GetlstClReadProperties(emVar, slistVarToProcess, sComment)

                For Each oReadProp As ReadProperty In lstallproperties
                    If blFree Then
                        If myPDMStandard.mcPdm.isFreeVariable(oReadProp.edmVar) = False Then
                            sComment += "-> '" & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", oReadProp.edmVar.Name, "", "", "", "", "") & "<BR>"
                            Continue For
                        End If
                    End If

                    Dim n As String = System.Text.RegularExpressions.Regex.Replace(oReadProp.Value, sOld, sNew, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                    ' Unchanged values are not queued, so a value without a match causes no write.
                    If n <> oReadProp.Value Then
                        iedmbatchutil.SetVar(_iedmFile.ID, oReadProp.edmVar.ID, System.Text.RegularExpressions.Regex.Replace(oReadProp.Value, sOld, sNew, System.Text.RegularExpressions.RegexOptions.IgnoreCase), oReadProp.sConfig)
                    End If

                Next

                Dim Errors() As EPDM.Interop.epdm.EdmBatchError2 = Nothing
                ' All queued writes are committed together; the errors come back in the array and
                ' are turned into "name|;|message" lines.
                iedmbatchutil.CommitUpdate(Errors)

                ' Any reported error makes the method return False after each line is logged. If
                ' GetErrorsBatchUpdate itself fails, it returns Nothing and the result here is
                ' True.
                If Errors Is Nothing = False Then
                    lstTmp = GetErrorsBatchUpdate(Errors)
                    If lstTmp Is Nothing = False Then
                        If lstTmp.Count > 0 Then
                            For Each oErreur As String In lstTmp
                                If myPDMStandard Is Nothing = False Then
                                    myPDMStandard.myCAD_WriteInLog(oErreur, False, Nothing)
                                    sComment += oErreur & "<BR>"
                                End If
                            Next
                            Return False
                        End If
                        iedmbatchutil = Nothing
                    End If
                End If
                iedmbatchutil = Nothing
                Return True

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'UpdateVarWithReplaceChar'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                sComment += ex.Message & "<BR>"
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Ecrit un résultat de requete SQL à la place de la variable.
        ''' </summary>
        ''' <param name="emVar"></param>
        ''' <param name="slistVarToProcess"></param>
        ''' <param name="sComment"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UpdateVarWithSQLQuery(emVar As EPDM.Interop.epdm.IEdmEnumeratorVariable8, slistVarToProcess As String, slistConfigToProcess As String, sResultQuery As String, ByRef sComment As String, blFree As Boolean) As Boolean
            ' Writes the same sResultQuery text into every matched variable and every
            ' configuration of the bound file, through one batch update. Batch errors are logged,
            ' added to sComment and make the result False.
            UpdateVarWithSQLQuery = False
            Try
                Dim iedmbatchutil As EPDM.Interop.epdm.IEdmBatchUpdate2 = _
                _iedmVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchUpdate)
                Dim lstTmp As New List(Of String)

                If _iedmFile Is Nothing Then Return False
                Dim lstallproperties As List(Of ReadProperty) = _
                GetlstClReadProperties(emVar, slistVarToProcess, sComment)

                For Each oReadProp As ReadProperty In lstallproperties
                    If blFree Then
                        If myPDMStandard.mcPdm.isFreeVariable(oReadProp.edmVar) = False Then
                            sComment += "-> '" & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", oReadProp.edmVar.Name, "", "", "", "", "") & "<BR>"
                            Continue For
                        End If
                    End If

                    iedmbatchutil.SetVar(_iedmFile.ID, oReadProp.edmVar.ID, sResultQuery, oReadProp.sConfig)

                Next

                Dim Errors() As EPDM.Interop.epdm.EdmBatchError2 = Nothing
                iedmbatchutil.CommitUpdate(Errors)

                If Errors Is Nothing = False Then
                    lstTmp = GetErrorsBatchUpdate(Errors)
                End If

                ' lstTmp starts as an empty list, so when no errors are reported this check passes
                ' and the method returns True.
                If lstTmp Is Nothing = False Then
                    If lstTmp.Count > 0 Then
                        For Each oErreur As String In lstTmp
                            If myPDMStandard Is Nothing = False Then
                                myPDMStandard.myCAD_WriteInLog(oErreur, False, Nothing)
                                sComment += oErreur & "<BR>"
                            End If
                        Next
                        Return False
                    End If
                    iedmbatchutil = Nothing
                End If

                Return True
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'UpdateVarWithSQLQuery'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                sComment += ex.Message & "<BR>"
                Return False
            End Try
        End Function

        ''' <summary>
        ''' One card: its ID and the controls whose variables can be processed, built once by
        ''' GetAllCardControls.
        ''' </summary>
        Public Class ClCard
            Public IDCard As Integer
            Public lstControl As New List(Of ClControl)
        End Class

        ''' <summary>
        ''' A control on a card; IDOfVarFolder is filled only when controls are collected for
        ''' folder-linked updates.
        ''' </summary>
        Public Class ClControl
            Public Control As EPDM.Interop.epdm.IEdmCardControl5
            Public IDOfVarFolder As Integer
            Private _IsFolderLink As Boolean
            Public Property IsFolderLink() As Boolean
                Get
                    Return _IsFolderLink
                End Get
                Set(ByVal Value As Boolean)
                    _IsFolderLink = Value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' One value to process: the variable, its current text and the configuration name it
        ''' belongs to.
        ''' </summary>
        Private Class ReadProperty
            Public edmVar As EPDM.Interop.epdm.IEdmVariable5
            Public Value As String
            Public sConfig As String
        End Class

        ''' <summary>
        ''' For each name or wildcard pattern in the semicolon list, collects the matching variables
        ''' on the bound file's card, with their current value per configuration. Values come from
        ''' the caller's enumerator, or from the parent folder when blUpdateWithFolder is set. It
        ''' returns an empty list when no card is found and Nothing on other failures, which makes
        ''' the callers fail in their loops and return False.
        ''' </summary>
        Private Function GetlstClReadProperties(EnumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable8, slistVarToProcess As String, ByRef sComment As String, Optional blUpdateWithFolder As Boolean = False) As List(Of ReadProperty)
            Dim lstallproperties As New List(Of ReadProperty)
            Dim iRDM_Card As EPDM.Interop.epdm.IEdmCard6 = Nothing
            Dim iRDM_Variable As EPDM.Interop.epdm.IEdmVariable5 = Nothing
            Dim edmEnumVarToRead As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing
            Dim vValue As String = String.Empty
            Try
                ' Names are split on semicolons without trimming, so a space after a semicolon
                ' becomes part of the next pattern.
                Dim lstProperty As List(Of String) = slistVarToProcess.Split(";").ToList
                Dim iedmbatchutil As EPDM.Interop.epdm.IEdmBatchUpdate2 = _
                    _iedmVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchUpdate)
                Dim lstTmp As New List(Of String)

                Dim iRDM_VariableId As Integer
                Dim ClCard As ClCard
                Try
                    ' The card comes from the folder the file was opened from, selected by the
                    ' extension without its dot: part.sldprt gives sldprt. A name without an
                    ' extension makes Substring throw, which ends as no card.
                    iRDM_Card = _iedmParentFolder.GetCard(System.IO.Path.GetExtension(_iedmFile.Name).Substring(1))

                    If blUpdateWithFolder Then
                        ' On a cache miss, the card's control list is built once and stored, so
                        ' later files that share the card reuse it.
                        ClCard = CardVariableLinkFolder.Find(Function(m1) m1.IDCard = iRDM_Card.ID)
                        If ClCard Is Nothing Then
                            'add new IDcard
                            Try
                                CardVariableLinkFolder.Add(GetAllCardControls(iRDM_Card, blUpdateWithFolder))
                                ClCard = CardVariableLinkFolder.Find(Function(m1) m1.IDCard = iRDM_Card.ID)
                            Catch ex As Exception
                                myPDMStandard.myCAD_WriteInLog("         " & ex.Message, False, Nothing)
                                sComment += "  " & ex.Message & "<BR>"
                                Return Nothing
                            End Try
                        End If
                        ' In folder mode, values come from the parent folder's own variables and
                        ' are read below with an empty configuration name.
                        edmEnumVarToRead = _iedmParentFolder
                    Else
                        ClCard = CardVariable.Find(Function(m1) m1.IDCard = iRDM_Card.ID)
                        If ClCard Is Nothing Then
                            'add new IDcard
                            Try
                                CardVariable.Add(GetAllCardControls(iRDM_Card, blUpdateWithFolder))
                                ClCard = CardVariable.Find(Function(m1) m1.IDCard = iRDM_Card.ID)
                            Catch ex As Exception
                                myPDMStandard.myCAD_WriteInLog("         " & ex.Message, False, Nothing)
                                sComment += "  " & ex.Message & "<BR>"
                                Return Nothing
                            End Try
                        End If
                        edmEnumVarToRead = EnumVar
                    End If
                Catch ex As Exception
                    ClCard = Nothing
                End Try

                ' When no card is found, a translated message is logged and the empty list
                ' returned, so the Update methods have nothing to write.
                If ClCard Is Nothing Then
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-5", "", "", "", "", "", ""), False, Nothing)
                    sComment += "    " & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-5", "", "", "", "", "", "") & "<BR>"
                    Return lstallproperties
                End If

                Dim bExist As Boolean
                For Each sProperty As String In lstProperty
                    bExist = False
                    For Each ctrlVd As ClControl In ClCard.lstControl
                        iRDM_VariableId = ctrlVd.Control.VariableID
                        iRDM_Variable = _iedmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Variable, iRDM_VariableId)
                        ' The vault variable is looked up for every control and every pattern, and
                        ' one name may match several patterns; the Exists check keeps a single set
                        ' of entries per variable ID.
                        If myPDMStandard.mcStrings.CheckEgalityWithJoker(iRDM_Variable.Name, sProperty, True) Then
                            bExist = True
                            If lstallproperties.Exists(Function(m) m.edmVar.ID = iRDM_Variable.ID) = False Then

                                ' Adds one entry per configuration in which GetVar succeeds. The
                                ' file's configuration name is kept even when the folder was read
                                ' with an empty name, so the folder value is written into each
                                ' file configuration.
                                For Each sConfig In _lstAllConfigName
                                    vValue = Nothing
                                    Dim sConfigToUse As String
                                    If blUpdateWithFolder = True Then
                                        sConfigToUse = String.Empty
                                    Else
                                        sConfigToUse = sConfig
                                    End If

                                    ' GetVar returning False adds no entry for that configuration.
                                    If edmEnumVarToRead.GetVar(iRDM_Variable.Name, sConfigToUse, vValue) Then
                                        lstallproperties.Add(New ReadProperty With {.edmVar = iRDM_Variable, .Value = vValue, .sConfig = sConfig})
                                    End If

                                Next

                            End If
                        End If
                    Next
                    ' A pattern that matched no control is logged and added to sComment, but it
                    ' does not stop the other patterns.
                    If bExist = False Then
                        myPDMStandard.myCAD_WriteInLog("         " & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-6", sProperty, "", "", "", "", ""), False, Nothing)
                        sComment += "  " & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-6", sProperty, "", "", "", "", "")
                    End If
                Next

                Return lstallproperties

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'GetlstClReadProperties'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                sComment += " Erreur GetlstClReadProperties: " & ex.Message & "<BR>"
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Walks the card's controls by position and keeps the control types listed below. In
        ''' folder mode a control is kept only when its default value type is 4, and its folder
        ''' variable ID is then read from the database. Any failure is rethrown with the same
        ''' message.
        ''' </summary>
        Private Function GetAllCardControls(edmCard As EPDM.Interop.epdm.IEdmCard6, Optional blUpdateWithFolder As Boolean = False) As ClCard
            Dim Card As New ClCard
            Try
                Dim edmPos As EPDM.Interop.epdm.IEdmPos5
                With Card
                    .IDCard = edmCard.ID
                    edmPos = edmCard.GetFirstControlPosition
                    While Not edmPos.IsNull
                        Dim Control As EPDM.Interop.epdm.IEdmCardControl5 = edmCard.GetNextControl(edmPos)
                        Select Case Control.ControlType
                            ' The numeric control types are compared after a cast to the
                            ' enumeration; controls of any other type are ignored.
                            Case CType(4, EPDM.Interop.epdm.EdmCardControlType), CType(7, EPDM.Interop.epdm.EdmCardControlType), CType(8, EPDM.Interop.epdm.EdmCardControlType), CType(9, EPDM.Interop.epdm.EdmCardControlType), CType(10, EPDM.Interop.epdm.EdmCardControlType)
                                If blUpdateWithFolder = False Then
                                    .lstControl.Add(New ClControl With {.Control = Control})
                                Else
                                    If GetDefautValueType(Control) = 4 Then
                                        .lstControl.Add(New ClControl With {.Control = Control, .IDOfVarFolder = GetFolderCardVariableID(Control)})
                                    End If
                                End If
                        End Select
                    End While
                End With
                Return Card
            Catch ex As Exception
                Throw New Exception(ex.Message, ex)
            End Try
        End Function

        ''' <summary>
        ''' Copies values from the parent folder into the bound file's matching variables.
        ''' GetlstClReadProperties reads the variables of the folder-linked controls from the
        ''' folder, and each value is queued for every configuration of the file and committed in
        ''' one batch.
        ''' </summary>
        Public Function UpdateVarWithFolder(emVar As EPDM.Interop.epdm.IEdmEnumeratorVariable8, slistVarToProcess As String, ByRef sComment As String, blFree As Boolean) As Boolean

            '****************************************************************************************************
            '* On commence par chercher le dossier qui contient le renseignement à partir duquel on Indexera les VARIABLES du "FICHIER"
            '****************************************************************************************************
            UpdateVarWithFolder = False
            Try

                If _iedmFile Is Nothing Then Return False
                Dim iedmbatchutil As EPDM.Interop.epdm.IEdmBatchUpdate2 = _
                _iedmVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchUpdate)
                Dim lstTmp As New List(Of String)
                Dim lstallproperties As List(Of ReadProperty) = _
                GetlstClReadProperties(emVar, slistVarToProcess, sComment, True)

                For Each oReadProp As ReadProperty In lstallproperties
                    If blFree Then
                        If myPDMStandard.mcPdm.isFreeVariable(oReadProp.edmVar) = False Then
                            sComment += "-> '" & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", oReadProp.edmVar.Name, "", "", "", "", "") & "<BR>"
                            Continue For
                        End If
                    End If
                    iedmbatchutil.SetVar(_iedmFile.ID, oReadProp.edmVar.ID, oReadProp.Value, oReadProp.sConfig)
                Next

                Dim Errors() As EPDM.Interop.epdm.EdmBatchError2 = Nothing
                iedmbatchutil.CommitUpdate(Errors)
                ' Batch errors are logged, added to sComment and make the result False; a Nothing
                ' list from GetErrorsBatchUpdate counts as no error.
                If Errors Is Nothing = False Then
                    lstTmp = GetErrorsBatchUpdate(Errors)
                    If lstTmp Is Nothing = False Then
                        If lstTmp.Count > 0 Then
                            For Each oErreur As String In lstTmp
                                If myPDMStandard Is Nothing = False Then
                                    myPDMStandard.myCAD_WriteInLog(oErreur, False, Nothing)
                                    sComment += oErreur & "<BR>"
                                End If
                            Next
                            Return False
                        End If
                    End If
                End If
                iedmbatchutil = Nothing

                Return True
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'UpdateVarToUpper'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                sComment += ex.Message & "<BR>"
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Builds one "name|;|message" line per batch error. The name is the file's when a file ID
        ''' is set, else the folder's, else empty, and a failed name lookup is ignored.
        ''' </summary>
        Private Function GetErrorsBatchUpdate(Errors() As EPDM.Interop.epdm.EdmBatchError2) As List(Of String)
            Dim sErrorName As String = Nothing
            Dim sErrorMessagesItem As String = Nothing
            Dim FileName As String = Nothing

            Dim sErrorMessages As New List(Of String)
            Try
                For Each Error2 As EPDM.Interop.epdm.EdmBatchError2 In Errors
                    FileName = ""
                    Try
                        If Error2.mlFileID > 0 Then
                            FileName = (CType(_iedmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, Error2.mlFileID), EPDM.Interop.epdm.IEdmFile6)).Name
                        ElseIf Error2.mlFolderID > 0 Then
                            FileName = (CType(_iedmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, Error2.mlFolderID), EPDM.Interop.epdm.IEdmFolder6)).Name
                        End If
                    Catch ex As Exception
                    End Try

                    ' GetErrorString fills both a name and a message for the code; only the
                    ' message is kept in the line.
                    _iedmVault.GetErrorString(Error2.mlErrorCode, sErrorName, sErrorMessagesItem)

                    sErrorMessages.Add(FileName & "|;|" & sErrorMessagesItem)

                Next Error2
                Return sErrorMessages

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in GetErrorsBatchUpdate", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return Nothing
            End Try

        End Function

#End Region 'Méthodes de la classe permettant de traiter les propriétés des documents    Fin

#Region "Champs internes"

        ''' <summary>
        ''' Seconds of the current local time, as two digits. Each Compute reads the clock anew, so
        ''' hours, minutes and seconds taken from separate tokens can come from different instants.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldSecondes
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Secondes
                Name = "I#secondes"
                Label = "secondes"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("ss")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("ss")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Minutes of the current time, as two digits; lowercase mm means minutes, unlike the MM
        ''' used for months.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldMinutes
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Minutes
                Name = "I#minutes"
                Label = "minutes"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("mm")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("mm")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Hour on the 24-hour clock, from 00 to 23, because of the HH format.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldHours
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Hours
                Name = "I#hours"
                Label = "heures"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("HH")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("HH")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Full day name, written in the language of the current culture.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldDayLetters
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.DayLetters
                Name = "I#dayletters"
                Label = "jour en lettres"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("dddd")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("dddd")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Day of the month, as two digits from 01 to 31.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldDayDigits
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.DayDigits
                Name = "I#daydigits"
                Label = "jour en chiffre"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("dd")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("dd")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Full month name, written in the language of the current culture.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldMonthLetters
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.MonthLetters
                Name = "I#monthletters"
                Label = "mois en lettres"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("MMMM")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("MMMM")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Month, as two digits from 01 to 12.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldMonthDigits
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.MonthDigits
                Name = "I#monthdigits"
                Label = "mois en chiffres"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("MM")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("MM")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Year, on four digits.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldYear
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Year
                Name = "I#year"
                Label = "année sur 4 chiffres"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("yyyy")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("yyyy")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Date as eight digits: year, then month, then day. DateTime.MinValue stands for today,
        ''' and the factory passes that value, so I#Date gives the current date.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldDate
            Inherits InternalField

            Private _dtDate As DateTime

            Public Sub New(dtDate As DateTime)
                Id = eInternalField.TodayDate
                Name = "I#Date"
                Label = "Date"
                CanBeTested = False
                _dtDate = dtDate
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    If _dtDate <> DateTime.MinValue Then
                        r_ssResult = _dtDate.ToString("yyyyMMdd")
                    Else
                        r_ssResult = DateTime.Now.ToString("yyyyMMdd")
                    End If
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    If _dtDate <> DateTime.MinValue Then
                        r_ssResult = _dtDate.ToString("yyyyMMdd")
                    Else
                        r_ssResult = DateTime.Now.ToString("yyyyMMdd")
                    End If
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Local time on 14 digits, yyyyMMddHHmmss, read from the clock once so all its parts agree
        ''' with each other.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldTimestamp
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Timestamp
                Name = "I#timestamp"
                Label = "timestamp au format 'yyyyMMddHHmmss'"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("yyyyMMddHHmmss")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = DateTime.Now.ToString("yyyyMMddHHmmss")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Vault ID of the file, or of the folder, as text.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldPdmweid
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.pdmweid
                Name = "I#pdmweid"
                Label = "identifiant ePDM"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFile.ID.ToString()
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFolder.ID.ToString()
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Transition name that Tools.GetWorkflowByIDsOnChangeStateEvent fills for the file;
        ''' folders get "" with True.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldTransitionName
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.TransitionName
                Name = "I#transitionname"
                Label = "nom de la transition"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Dim sTransitionName As String = Nothing
                Dim sSourceStateName As String = Nothing
                Dim sDestinationStateName As String = Nothing
                Try
                    Dim iedmVault As EPDM.Interop.epdm.IEdmVault11 = v_iedmFile.Vault
                    Tools.GetWorkflowByIDsOnChangeStateEvent(iedmVault, v_iedmFile.ID, sTransitionName, sSourceStateName, sDestinationStateName)
                    r_ssResult = sTransitionName
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = ""
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' ID of the folder the file was opened from, or the folder's own ID; the factory returns
        ''' this class for the IDdirectory value.
        ''' </summary>
        <Serializable()>
        Public Class InternalIDDirectory
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.AbsoluteDirectory
                Name = "I#IDdirectory"
                Label = "ID du dossier père"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = CStr(v_iedmParentFolder.ID)
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = CStr(v_iedmFolder.ID)
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Counts the file's parent references whose names end with SLDDRW, ignoring case;
        ''' GetNextParent moves the position, so the loop ends with the list. A part used by two
        ''' drawings and one assembly gives 2. The folder overload returns the folder's local path.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldCountDrawing
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.CountDrawings
                Name = "I#countdrawings"
                Label = "nombre de mises en plans"
                CanBeTested = False
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmReference As EPDM.Interop.epdm.IEdmReference7
                    Dim iedmPos As EPDM.Interop.epdm.IEdmPos5
                    Dim iCount As Integer = 0
                    iedmReference = v_iedmFile.GetReferenceTree(v_iedmParentFolder.ID, 0)
                    iedmPos = iedmReference.GetFirstParentPosition2(0, False, 1)
                    While Not iedmPos.IsNull
                        If CType(iedmReference.GetNextParent(iedmPos), EPDM.Interop.epdm.IEdmReference7).File.Name.ToUpper.EndsWith("SLDDRW") Then
                            iCount = iCount + 1
                        End If
                    End While
                    r_ssResult = iCount.ToString()
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFolder.LocalPath
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Destination state name that Tools.GetWorkflowByIDsOnChangeStateEvent fills for the file;
        ''' folders get "".
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldDestinationName
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.DestinationStateName
                Name = "I#DestinationStateName"
                Label = "nom de la destination de la transition"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Dim sTransitionName As String = Nothing
                Dim sSourceStateName As String = Nothing
                Dim sDestinationStateName As String = Nothing
                Try
                    Dim iedmVault As EPDM.Interop.epdm.IEdmVault11 = v_iedmFile.Vault
                    Tools.GetWorkflowByIDsOnChangeStateEvent(iedmVault, v_iedmFile.ID, sTransitionName, sSourceStateName, sDestinationStateName)
                    r_ssResult = sDestinationStateName
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = ""
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Source state name from the same call, with the inherited vault field used as scratch;
        ''' folders get "".
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldSourceStateName
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.SourceStateName
                Name = "I#SourceStateName"
                Label = "Nom du depart de la transition"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Dim sTransitionName As String = Nothing
                Dim sSourceStateName As String = Nothing
                Dim sDestinationStateName As String = Nothing
                Try
                    _riedmVault = v_iedmFile.Vault
                    Tools.GetWorkflowByIDsOnChangeStateEvent(_riedmVault, v_iedmFile.ID, sTransitionName, sSourceStateName, sDestinationStateName)
                    r_ssResult = sSourceStateName
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = ""
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Name of the user who started the file's state change. The text from
        ''' Tools.GetInfoFileTransition goes through Val and CInt, so non-numeric text becomes user
        ''' ID 0. When no user is found, the result keeps the value it came in with and True is
        ''' returned.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldUserStartChangeState
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.UserStartChangeState
                Name = "I#UserStartChangeState"
                Label = "Nom de l'utilisateur qui initie la transition"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    _riedmVault = v_iedmFile.Vault
                    Dim iedmUserMgr As EPDM.Interop.epdm.IEdmUserMgr5 = v_iedmFile.Vault
                    Dim iUserID As Integer = CInt(Val(Tools.GetInfoFileTransition(_riedmVault, v_iedmFile.ID, Tools.InfoTransition.IDUser)))
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser5
                    iedmUser = iedmUserMgr.GetUser(iUserID)
                    If Not iedmUser Is Nothing Then
                        r_ssResult = iedmUser.Name
                    End If
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = ""
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Returns the name passed to InitConfiguration, which only IsInternalField sets, so child
        ''' and parent lookups give "".
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldConfiguration
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Configuration
                Name = "I#Configuration"
                Label = "nom de la configuration"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = _ssConfigurationName
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = _ssConfigurationName
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Name of the workflow that owns the file's current state, found by that state's workflow
        ''' ID. If no workflow is found, the result keeps its incoming value; folders give "".
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldWorkflowName
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.WorkflowName
                Name = "I#workflowname"
                Label = "nom du workflow"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmWorkflow As EPDM.Interop.epdm.IEdmWorkflow6
                    Dim iWorkflowID As Integer = CType(v_iedmFile.CurrentState, EPDM.Interop.epdm.IEdmState6).WorkflowID
                    Dim iedmVault As EPDM.Interop.epdm.IEdmVault11 = v_iedmFile.Vault
                    iedmWorkflow = Tools.GetWorkflowByID(iedmVault, iWorkflowID)
                    If Not iedmWorkflow Is Nothing Then
                        r_ssResult = iedmWorkflow.Name
                    End If
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = ""
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Local path of the vault root, read from the vault of the file or folder.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldVaultRootPath
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.VaultRootPath
                Name = "I#vaultrootpath"
                Label = "chemin local de la racine du coffre"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    _riedmVault = v_iedmFile.Vault
                    r_ssResult = _riedmVault.RootFolderPath
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    _riedmVault = v_iedmFolder.Vault
                    r_ssResult = _riedmVault.RootFolderPath
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Extension without the dot, so part.SLDPRT gives SLDPRT; the path is taken from the
        ''' folder the file was opened from. Folders give "" with True.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldFileExtension
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.FileExtension
                Name = "I#fileextension"
                Label = "extension du fichier (sans le point)"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = System.IO.Path.GetExtension(v_iedmFile.GetLocalPath(v_iedmParentFolder.ID)).Replace(".", "")
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                r_ssResult = ""
                Return True
            End Function
        End Class

        ''' <summary>
        ''' File name without its extension, or the folder's name.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldName
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Name
                Name = "I#name"
                Label = "nom du dossier ou nom du fichier sans extension"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = System.IO.Path.GetFileNameWithoutExtension(v_iedmFile.GetLocalPath(v_iedmParentFolder.ID))
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFolder.Name
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Parent directory relative to the vault root: the root path and the separator after it
        ''' are cut, so with root R a file at R\A\B\x.prt gives A\B. For a file directly in the
        ''' root, the start index passes the end, Substring throws, and the result is "" with False.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldRelativeDirectory
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.RelativeDirectory
                Name = "I#relativedirectory"
                Label = "chemin du dossier père relatif à la racine du coffre"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    _riedmVault = v_iedmFile.Vault
                    r_ssResult = System.IO.Path.GetDirectoryName(v_iedmFile.GetLocalPath(v_iedmParentFolder.ID)).Substring(_riedmVault.RootFolderPath.Length + 1)
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    _riedmVault = v_iedmFolder.Vault
                    r_ssResult = v_iedmFolder.LocalPath.Substring(_riedmVault.RootFolderPath.Length + 1)
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Name of the file's current workflow state; folders give "".
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldState
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.State
                Name = "I#State"
                Label = "état du document"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFile.CurrentState.Name.ToString()
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = ""
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Current version number of the file, as text; folders give "".
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldVersion
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.Version
                Name = "I#Version"
                Label = "version du document"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFile.CurrentVersion.ToString()
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = ""
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' File name with its extension, or the folder's name.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldFileName
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.FileName
                Name = "I#filename"
                Label = "nom du dossier ou nom du fichier avec extension"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = System.IO.Path.GetFileName(v_iedmFile.GetLocalPath(v_iedmParentFolder.ID))
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFolder.Name
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Full local path of the file's directory, or the folder's own local path.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldAbsoluteDirectory
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.AbsoluteDirectory
                Name = "I#absolutedirectory"
                Label = "chemin local complet du dossier père"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = System.IO.Path.GetDirectoryName(v_iedmFile.GetLocalPath(v_iedmParentFolder.ID))
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    r_ssResult = v_iedmFolder.LocalPath
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Login name of the user logged into the vault, obtained through the vault cast to its
        ''' user manager interface.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldConnectedUser
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.ConnectedUser
                Name = "I#ConnectedUser"
                Label = "Utilisateur connecté"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser5 = CType(v_iedmFile.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser()
                    r_ssResult = iedmUser.Name
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser5 = CType(v_iedmFolder.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser()
                    r_ssResult = iedmUser.Name
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Full name of the logged-in user; this needs the newer user interface, and a failed cast
        ''' ends as "" with False.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldFullConnectedUser
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.ConnectedUser
                Name = "I#FullConnectedUser"
                Label = "Nom complet de l'utilisateur connecté"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser6 = CType(CType(v_iedmFile.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser(), EPDM.Interop.epdm.IEdmUser6)
                    r_ssResult = iedmUser.FullName
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser6 = CType(CType(v_iedmFolder.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser(), EPDM.Interop.epdm.IEdmUser6)
                    r_ssResult = iedmUser.FullName
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' User data text of the logged-in user, read through the same cast as the full name.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldDataConnectedUser
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.ConnectedUser
                Name = "I#DataConnectedUser"
                Label = "Donnée de l'utilisateur connecté"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser6 = CType(CType(v_iedmFile.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser(), EPDM.Interop.epdm.IEdmUser6)
                    r_ssResult = iedmUser.UserData
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser6 = CType(CType(v_iedmFolder.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser(), EPDM.Interop.epdm.IEdmUser6)
                    r_ssResult = iedmUser.UserData
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Initials of the logged-in user; the folder overload reads them through late binding on
        ''' an Object.
        ''' </summary>
        <Serializable()>
        Public Class InternalFieldInitConnectedUser
            Inherits InternalField

            Public Sub New()
                Id = eInternalField.InitConnectedUser
                Name = "I#InitConnectedUser"
                Label = "Initiale de l'Utilisateur connecté"
                CanBeTested = True
            End Sub

            Public Overrides Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim iedmUser As EPDM.Interop.epdm.IEdmUser6 = CType(CType(v_iedmFile.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser(), EPDM.Interop.epdm.IEdmUser6)
                    r_ssResult = iedmUser.Initials
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function

            Public Overrides Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
                Try
                    Dim oUser As Object = CType(v_iedmFolder.Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser()
                    r_ssResult = oUser.Initials
                    Return True
                Catch ex As Exception
                    r_ssResult = ""
                    Return False
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Base description of a field. ToString shows Label when it is set and Name otherwise, so
        ''' the readable label appears when present.
        ''' </summary>
        <Serializable()>
        Public Class Field
            Public Id As eInternalField = eInternalField.None
            Public Name As String = ""
            Public Label As String = ""
            ''' <summary>
            ''' Defaults to True here; each internal field sets it again in its own constructor.
            ''' </summary>
            Public CanBeTested As Boolean

            Public Sub New()
                CanBeTested = True
            End Sub

            Public Sub New(rssName As String)
                Name = rssName
                CanBeTested = True
            End Sub

            Public Overrides Function ToString() As String
                If Label <> "" Then
                    Return Label
                End If
                Return Name
            End Function
        End Class

        ''' <summary>
        ''' A field computed at run time, with one overload for a file in a folder and one for a
        ''' folder. Most subclasses return True with the value on success and "" with False on
        ''' failure.
        ''' </summary>
        <Serializable()>
        Public MustInherit Class InternalField
            Inherits Field

            ''' <summary>
            ''' Scratch slot that some subclasses fill with the vault of the object they compute.
            ''' </summary>
            Protected _riedmVault As EPDM.Interop.epdm.IEdmVault11
            ''' <summary>
            ''' Configuration name for the Configuration field, "" until InitConfiguration is
            ''' called.
            ''' </summary>
            Protected _ssConfigurationName As String = ""

            Public MustOverride Function Compute(v_iedmFile As EPDM.Interop.epdm.IEdmFile5, v_iedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean
            Public MustOverride Function Compute(v_iedmFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef r_ssResult As String) As Boolean

            Protected Sub New()
                _ssConfigurationName = ""
            End Sub

            Public Sub InitConfiguration(v_ssConfigurationName As String)
                _ssConfigurationName = v_ssConfigurationName
            End Sub

            ''' <summary>
            ''' Maps a name to a new instance. Enum.Parse ignores case and also accepts numeric
            ''' text, so year, YEAR and 9 all give the year field, while an unknown name yields None
            ''' and then Nothing.
            ''' </summary>
            Public Shared Function GetInternalField(v_ssValue As String) As InternalField
                Return GetInternalField(GetEnumValueFromString(v_ssValue))
            End Function

            ''' <summary>
            ''' Returns a fresh instance on every call, so settings such as InitConfiguration never
            ''' carry over between tokens; None or any unlisted value gives Nothing.
            ''' </summary>
            Public Shared Function GetInternalField(eifValue As eInternalField) As InternalField
                Try
                    Select Case eifValue
                        Case eInternalField.AbsoluteDirectory
                            Return New InternalFieldAbsoluteDirectory()
                        Case eInternalField.DayDigits
                            Return New InternalFieldDayDigits()
                        Case eInternalField.DayLetters
                            Return New InternalFieldDayLetters()
                        Case eInternalField.FileExtension
                            Return New InternalFieldFileExtension()
                        Case eInternalField.Hours
                            Return New InternalFieldHours()
                        Case eInternalField.Minutes
                            Return New InternalFieldMinutes()
                        Case eInternalField.MonthDigits
                            Return New InternalFieldMonthDigits()
                        Case eInternalField.MonthLetters
                            Return New InternalFieldMonthLetters()
                        Case eInternalField.Name
                            Return New InternalFieldName()
                        Case eInternalField.RelativeDirectory
                            Return New InternalFieldRelativeDirectory()
                        Case eInternalField.Secondes
                            Return New InternalFieldSecondes()
                        Case eInternalField.Timestamp
                            Return New InternalFieldTimestamp()
                        Case eInternalField.TransitionName
                            Return New InternalFieldTransitionName()
                        Case eInternalField.VaultRootPath
                            Return New InternalFieldVaultRootPath()
                        Case eInternalField.WorkflowName
                            Return New InternalFieldWorkflowName()
                        Case eInternalField.Year
                            Return New InternalFieldYear()
                        Case eInternalField.State
                            Return New InternalFieldState()
                        Case eInternalField.Version
                            Return New InternalFieldVersion()
                        Case eInternalField.ConnectedUser
                            Return New InternalFieldConnectedUser()
                        Case eInternalField.FileName
                            Return New InternalFieldFileName()
                        Case eInternalField.TodayDate
                            ' Passes DateTime.MinValue so that the date field uses the current
                            ' day.
                            Return New InternalFieldDate(DateTime.MinValue)
                        Case eInternalField.pdmweid
                            Return New InternalFieldPdmweid()
                        Case eInternalField.DataConnectedUser
                            Return New InternalFieldDataConnectedUser()
                        Case eInternalField.FullConnectedUser
                            Return New InternalFieldFullConnectedUser()
                        Case eInternalField.InitConnectedUser
                            Return New InternalFieldInitConnectedUser()
                        Case eInternalField.DestinationStateName
                            Return New InternalFieldDestinationName()
                        Case eInternalField.SourceStateName
                            Return New InternalFieldSourceStateName()
                        Case eInternalField.UserStartChangeState
                            Return New InternalFieldUserStartChangeState()
                        Case eInternalField.Configuration
                            Return New InternalFieldConfiguration()
                        Case eInternalField.CountDrawings
                            Return New InternalFieldCountDrawing()
                        Case eInternalField.IDdirectory
                            Return New InternalIDDirectory()
                        Case Else
                            Return Nothing
                    End Select
                Catch
                    Return Nothing
                End Try
            End Function

            ''' <summary>
            ''' Any parse failure returns None instead of throwing.
            ''' </summary>
            Public Shared Function GetEnumValueFromString(v_ssValue As String) As eInternalField
                Try
                    Return CType([Enum].Parse(GetType(eInternalField), v_ssValue, True), eInternalField)
                Catch ex As Exception
                    Return eInternalField.None
                End Try
            End Function
        End Class

#End Region 'Champs internes

    End Class
End Namespace
