' Stand-in for the PDM vault's card variables: definitions (IEdmVariable5), values per file,
' configuration and version (IEdmEnumeratorVariable5..10, IEdmVariableValue6) and the batch
' update (IEdmBatchUpdate2), all kept in the vault's data file. "" and "@" both name the file itself.
Namespace EPDM.Interop.epdm

    Partial Friend Class EdmVariable
        Inherits EdmVaultObject
        Implements IEdmVariable5

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Private ReadOnly Property El As XElement
            Get
                Return _vault.Store.VariableEl(_id)
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return CStr(El.Attribute("name"))
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_Variable
            End Get
        End Property

        Public ReadOnly Property VariableType As EdmVariableType Implements IEdmVariable5.VariableType
            Get
                Return VarType(El)
            End Get
        End Property

        Public ReadOnly Property Flags As Integer Implements IEdmVariable5.Flags
            Get
                Return CInt(If(El.Attribute("flags"), New XAttribute("flags", 0)))
            End Get
        End Property
    End Class

    Friend Module VarValues
        Public Function NormCfg(cfg As String) As String
            If String.IsNullOrEmpty(cfg) Then Return "@"
            Return cfg
        End Function

        ''' <summary>The type a variable is defined with; text when the definition names none.</summary>
        Public Function VarType(def As XElement) As EdmVariableType
            Return CType(CInt(If(def.Attribute("type"), New XAttribute("type", 1))), EdmVariableType)
        End Function

        ''' <summary>The value of a variable of a file in a configuration, as it stood at a version (0: the latest).</summary>
        Public Function Read(fileEl As XElement, name As String, cfg As String, version As Integer) As XElement
            cfg = NormCfg(cfg)
            Return fileEl.Elements("var").Where(Function(v) String.Equals(CStr(v.Attribute("name")), name, StringComparison.OrdinalIgnoreCase) AndAlso
                                                  String.Equals(CStr(v.Attribute("cfg")), cfg, StringComparison.OrdinalIgnoreCase) AndAlso
                                                  (version = 0 OrElse CInt(v.Attribute("ver")) <= version)).
                                          OrderBy(Function(v) CInt(v.Attribute("ver"))).LastOrDefault()
        End Function

        ''' <summary>Stores a value at the file's current version, typed as the variable is defined.</summary>
        Public Sub Write(store As VaultStore, fileEl As XElement, name As String, cfg As String, value As Object)
            cfg = NormCfg(cfg)
            Dim def As XElement = store.VariableElOrNew(name)
            Dim ver As Integer = CInt(fileEl.Attribute("version"))
            Dim text As String = ToText(value, VarType(def))
            Dim v As XElement = fileEl.Elements("var").FirstOrDefault(Function(x) String.Equals(CStr(x.Attribute("name")), CStr(def.Attribute("name")), StringComparison.OrdinalIgnoreCase) AndAlso
                                                                          String.Equals(CStr(x.Attribute("cfg")), cfg, StringComparison.OrdinalIgnoreCase) AndAlso CInt(x.Attribute("ver")) = ver)
            If v Is Nothing Then
                v = New XElement("var", New XAttribute("name", CStr(def.Attribute("name"))), New XAttribute("cfg", cfg), New XAttribute("ver", ver))
                fileEl.Add(v)
            End If
            v.Value = text
        End Sub

        Private Function ToText(value As Object, type As EdmVariableType) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Select Case type
                Case EdmVariableType.EdmVarType_Int
                    Dim l As Long
                    If Long.TryParse(CStr(value), l) Then Return l.ToString(Globalization.CultureInfo.InvariantCulture)
                    Throw New COMException("'" & CStr(value) & "' is not a whole number.", &H80040000 Or 20)
                Case EdmVariableType.EdmVarType_Float
                    Dim d As Double
                    If TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Decimal Then Return Convert.ToDouble(value).ToString(Globalization.CultureInfo.InvariantCulture)
                    If Double.TryParse(CStr(value), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) OrElse Double.TryParse(CStr(value), d) Then Return d.ToString(Globalization.CultureInfo.InvariantCulture)
                    Throw New COMException("'" & CStr(value) & "' is not a number.", &H80040000 Or 20)
                Case EdmVariableType.EdmVarType_Date
                    If TypeOf value Is Date Then Return CDate(value).ToString("s")
                    Return CStr(value)
            End Select
            Return CStr(value)
        End Function

        Public Function FromText(text As String, type As EdmVariableType) As Object
            Select Case type
                Case EdmVariableType.EdmVarType_Int
                    Dim l As Long
                    If Long.TryParse(text, l) Then Return CInt(l)
                Case EdmVariableType.EdmVarType_Float
                    Dim d As Double
                    If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                Case EdmVariableType.EdmVarType_Date
                    Dim dt As Date
                    If Date.TryParse(text, dt) Then Return dt
            End Select
            Return text
        End Function
    End Module

    ''' <summary>The variables of one file; values set are kept until Flush writes them.</summary>
    Partial Friend Class EdmEnumeratorVariable
        Implements IEdmEnumeratorVariable10

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _fileId As Integer
        Private ReadOnly _pending As New List(Of Tuple(Of String, String, Object))

        Public Sub New(vault As EdmVault5, fileId As Integer)
            _vault = vault
            _fileId = fileId
        End Sub

        Private ReadOnly Property FileEl As XElement
            Get
                Dim e As XElement = _vault.Store.FileEl(_fileId)
                If e Is Nothing Then Throw EdmVault5.NotFound("file", _fileId)
                Return e
            End Get
        End Property

        Public Function GetVar(bsVarName As String, bsCfgName As String, ByRef poRetValue As Object) As Boolean Implements IEdmEnumeratorVariable5.GetVar
            For i As Integer = _pending.Count - 1 To 0 Step -1
                If String.Equals(_pending(i).Item1, bsVarName, StringComparison.OrdinalIgnoreCase) AndAlso NormCfg(_pending(i).Item2) = NormCfg(bsCfgName) Then
                    poRetValue = _pending(i).Item3
                    Return True
                End If
            Next
            Dim v As XElement = Read(FileEl, bsVarName, bsCfgName, 0)
            If v Is Nothing Then
                poRetValue = Nothing
                Return False
            End If
            Dim def As XElement = _vault.Store.VariableEl(bsVarName)
            poRetValue = FromText(v.Value, If(def Is Nothing, EdmVariableType.EdmVarType_Text, VarType(def)))
            Return True
        End Function

        ''' <summary>
        ''' bOnlyIfPartOfCard is ignored, so any name is queued and later stored. In PDM, True skips
        ''' variables that are not on the file's card.
        ''' </summary>
        Public Sub SetVar(bsVarName As String, bsCfgName As String, ByRef poValue As Object, Optional bOnlyIfPartOfCard As Boolean = False) Implements IEdmEnumeratorVariable5.SetVar
            _vault.CheckLoggedIn()
            _pending.Add(Tuple.Create(bsVarName, bsCfgName, poValue))
        End Sub

        Public Sub Flush() Implements IEdmEnumeratorVariable5.Flush
            If _pending.Count = 0 Then Return
            Dim e As XElement = FileEl
            For Each p As Tuple(Of String, String, Object) In _pending
                Write(_vault.Store, e, p.Item1, p.Item2, p.Item3)
            Next
            _pending.Clear()
            _vault.Store.Save()
        End Sub

        Public Sub CloseFile(bFlushChanges As Boolean) Implements IEdmEnumeratorVariable5.CloseFile
            If bFlushChanges Then Flush() Else _pending.Clear()
        End Sub

        ''' <summary>Values are always those of the data file here; pending ones are written when asked to.</summary>
        Public Sub StoreValuesFromDatabase(lFolderID As Integer, bFlush As Boolean, Optional poCallback As Object = Nothing) Implements IEdmEnumeratorVariable5.StoreValuesFromDatabase
            If bFlush Then Flush()
        End Sub

        Public Sub GetVersionVars(lVersion As Integer, lFolderID As Integer, ByRef ppoVariables As System.Array, ByRef ppoNames As System.Array, ByRef poConfigData As EdmGetVarData) Implements IEdmEnumeratorVariable5.GetVersionVars
            Dim e As XElement = FileEl
            Dim names As List(Of String) = e.Elements("var").Where(Function(v) lVersion = 0 OrElse CInt(v.Attribute("ver")) <= lVersion).
                Select(Function(v) CStr(v.Attribute("name"))).Distinct(StringComparer.OrdinalIgnoreCase).ToList()
            ppoVariables = names.Select(Function(n) CType(New EdmVariableValue(_vault, e, n, lVersion), IEdmVariableValue6)).ToArray()
            ppoNames = names.ToArray()
            poConfigData = New EdmGetVarData With {.mlVersion = lVersion}
        End Sub
    End Class

    Partial Friend Class EdmVariableValue
        Implements IEdmVariableValue6

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _fileEl As XElement
        Private ReadOnly _name As String
        Private ReadOnly _version As Integer

        Public Sub New(vault As EdmVault5, fileEl As XElement, name As String, version As Integer)
            _vault = vault
            _fileEl = fileEl
            _name = name
            _version = version
        End Sub

        Public ReadOnly Property VariableName As String Implements IEdmVariableValue6.VariableName
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property VariableID As Integer Implements IEdmVariableValue6.VariableID
            Get
                Dim def As XElement = _vault.Store.VariableEl(_name)
                Return If(def Is Nothing, 0, CInt(def.Attribute("id")))
            End Get
        End Property

        Public Function GetValue(bsConfiguration As String) As Object Implements IEdmVariableValue6.GetValue
            Dim v As XElement = Read(_fileEl, _name, bsConfiguration, _version)
            Return If(v Is Nothing, Nothing, CObj(v.Value))
        End Function
    End Class

    ''' <summary>Variable values for many files, written together by CommitUpdate.</summary>
    Partial Friend Class EdmBatchUpdate
        Implements IEdmBatchUpdate2

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _items As New List(Of Tuple(Of Integer, Integer, Object, String, Integer))

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Sub SetVar(lFileID As Integer, lVariableID As Integer, ByRef poValue As Object, bsConfiguration As String, Optional lEdmBatchFlags As Integer = 0) Implements IEdmBatchUpdate2.SetVar
            _items.Add(Tuple.Create(lFileID, lVariableID, poValue, bsConfiguration, lEdmBatchFlags))
        End Sub

        Public Function CommitUpdate(ByRef ppoErrors() As EdmBatchError2, Optional poCallback As Object = Nothing) As Integer Implements IEdmBatchUpdate2.CommitUpdate
            _vault.CheckLoggedIn()
            Dim errors As New List(Of EdmBatchError2)
            Dim st As VaultStore = _vault.Store
            For Each it As Tuple(Of Integer, Integer, Object, String, Integer) In _items
                Dim fileEl As XElement = st.FileEl(it.Item1)
                Dim def As XElement = st.VariableEl(it.Item2)
                If fileEl Is Nothing OrElse def Is Nothing Then
                    errors.Add(New EdmBatchError2 With {.mlFileID = it.Item1, .mlVariableID = it.Item2, .mlErrorCode = &H80040000 Or 5})
                    Continue For
                End If
                Try
                    If (it.Item5 And CInt(EdmBatchFlags.EdmBatch_AllConfigs)) <> 0 Then
                        Dim file As New EdmFile(_vault, it.Item1)
                        Dim cfgs As EdmStrLst5 = file.GetConfigurations()
                        Dim pos As IEdmPos5 = cfgs.GetHeadPosition()
                        While Not pos.IsNull
                            Write(st, fileEl, CStr(def.Attribute("name")), cfgs.GetNext(pos), it.Item3)
                        End While
                    Else
                        Write(st, fileEl, CStr(def.Attribute("name")), it.Item4, it.Item3)
                    End If
                Catch ex As COMException
                    errors.Add(New EdmBatchError2 With {.mlFileID = it.Item1, .mlVariableID = it.Item2, .mlErrorCode = ex.ErrorCode})
                End Try
            Next
            _items.Clear()
            st.Save()
            ppoErrors = errors.ToArray()
            Return errors.Count
        End Function
    End Class

End Namespace
