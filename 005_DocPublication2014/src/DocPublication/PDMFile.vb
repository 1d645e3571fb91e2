' Reads and writes EPDM vault variable values directly in the vault database through OleDb, with
' each value keyed by document ID, configuration, variable ID and revision. PdmVariable turns a
' variable name into its numeric ID when it is constructed. PDMFile then combines that ID with its
' file's ID to query or write the variablevalue table. Both classes use one caller-supplied
' connection. Only GetVariableValue opens it when it is closed, so the connection must already be
' open before a PdmVariable is built or SetVariableValue runs.
Imports EPDM.Interop.epdm
Imports System.Data.OleDb

Namespace DocPublication
Public Class PDMFile

#Region "Private Members"

    ''' <summary>
    '''  internal storage for the currently selected EPDM file
    ''' </summary>
    Private _riedmpdmFile As IEdmFile5

    ''' <summary>
    '''  internal storage for the parent folder of the currently selected EPDM file
    ''' </summary>
    Private _riedmpdmParentFolder As IEdmFolder5

    ''' <summary>
    ''' Shared with the caller and with PdmVariable; nothing here closes or disposes it.
    ''' </summary>
    Private _Connection As OleDb.OleDbConnection

#End Region

    ''' <summary>
    ''' Returns the valuetext of the matching row, or an empty string when no row matches.
    ''' </summary>
    Function GetVariableValue(PDMVariable As PdmVariable, Configurations As String, Revision As String) As String
        Dim dtrVariableValue As OleDb.OleDbDataReader = Nothing
        Dim sSqlRequest As String
        Dim sVariableValue As String = ""

        ' Opens the connection on demand; the connection stays open afterwards for later calls.
        If _Connection.State <> System.Data.ConnectionState.Open Then
            _Connection.Open()
        End If


        sSqlRequest = "select valuetext from variablevalue"
        ' The file ID and variable ID are concatenated as numbers, while configuration and
        ' revision go in as parameters.
        sSqlRequest = sSqlRequest & " where documentid = " & _riedmpdmFile.ID.ToString
        sSqlRequest = sSqlRequest & " and Configurationid = ?"
        sSqlRequest = sSqlRequest & " and variableID = " & PDMVariable.VariableId.ToString
        sSqlRequest = sSqlRequest & " and revisionno = ?"


        Dim ocmComand As OleDbCommand
        ocmComand = _Connection.CreateCommand
        ocmComand.CommandText = sSqlRequest
        ' OleDb binds "?" placeholders by position, so configuration must be added before revision
        ' to match the query text.
        ocmComand.Parameters.AddWithValue("?", Configurations.ToString)
        ocmComand.Parameters.AddWithValue("?", Revision.ToString)
        dtrVariableValue = ocmComand.ExecuteReader

        If dtrVariableValue.HasRows Then
            ' If several rows match, the last one read wins.
            While dtrVariableValue.Read
                ' DirectCast does not convert DBNull, so a null valuetext raises an exception here
                ' instead of returning an empty string.
                sVariableValue = DirectCast(dtrVariableValue.GetValue(dtrVariableValue.GetOrdinal("valuetext")), String)
            End While
        End If
        ' Closing the reader releases the connection for the next command.
        dtrVariableValue.Close()
        Return sVariableValue
    End Function

    ''' <summary>
    ''' Looks up an existing row for the same key, then either updates it or inserts one. The method
    ''' returns True whenever it finishes, and failures surface as exceptions.
    ''' </summary>
    Function SetVariableValue(PDMVariable As PdmVariable, Configuration As String, Revision As String, VarValue As String) As Boolean
        Dim dtrVariableValue As OleDb.OleDbDataReader = Nothing
        Dim sSqlRequest As String
        Dim sVariableValue As String = ""
        Dim ocmComand As OleDbCommand
        sSqlRequest = "select valuetext from variablevalue"
        sSqlRequest = sSqlRequest & " where documentid = " & _riedmpdmFile.ID.ToString
        sSqlRequest = sSqlRequest & " and Configurationid = ?"
        sSqlRequest = sSqlRequest & " and variableID = " & PDMVariable.VariableId.ToString
        sSqlRequest = sSqlRequest & " and revisionno = ?"

        ocmComand = _Connection.CreateCommand
        ocmComand.CommandText = sSqlRequest
        ocmComand.Parameters.AddWithValue("?", Configuration.ToString)
        ocmComand.Parameters.AddWithValue("?", Revision.ToString)
        dtrVariableValue = ocmComand.ExecuteReader

        ' Whether a row exists decides between the update and insert branches.
        If dtrVariableValue.HasRows Then
            'update
            sSqlRequest = "Update variablevalue set valuetext='" & VarValue.Replace("'", "''") & "', valuecache='" & VarValue.Replace("'", "''") & "'"
            sSqlRequest = sSqlRequest & " where documentid = " & _riedmpdmFile.ID.ToString
            ' Unlike the lookup, configuration and revision are written unquoted, so they must be
            ' numeric text here.
            sSqlRequest = sSqlRequest & " and Configurationid = " & Configuration.ToString
            sSqlRequest = sSqlRequest & " and variableID = " & PDMVariable.VariableId.ToString
            sSqlRequest = sSqlRequest & " and revisionno = " & Revision.ToString

        Else
            ' create
            sSqlRequest = "insert into variablevalue"
            sSqlRequest = sSqlRequest & " (variableID, documentid, projectid, revisionno,configurationid, valuetext,"
            sSqlRequest = sSqlRequest & " valueint, valuefloat, valuedate, valuecache, Islongtext)"
            sSqlRequest = sSqlRequest & " values"
            sSqlRequest = sSqlRequest & " (" & PDMVariable.VariableId.ToString & "," & _riedmpdmFile.ID.ToString & ","
            ' projectID
            sSqlRequest = sSqlRequest & "2," & Revision.ToString & ","
            sSqlRequest = sSqlRequest & Configuration.ToString & ",'" & VarValue.Replace("'", "''") & "',"
            ' The numeric and date columns are left null, and Islongtext is set to 0.
            sSqlRequest = sSqlRequest & "null,null,null,'" & VarValue.Replace("'", "''") & "',0)"
        End If
        ' The reader is closed before the write command runs on the same connection.
        dtrVariableValue.Close()
        ocmComand = _Connection.CreateCommand
        ocmComand.CommandText = sSqlRequest
        ocmComand.ExecuteNonQuery()
        Return True
    End Function

    ''' <summary>
    ''' Only stores references; no database work happens until a method is called.
    ''' </summary>
    Sub New(riedmpdmFile As IEdmFile5, riedmpdmParentFolder As IEdmFolder5, Connection As System.Data.OleDb.OleDbConnection)
        _riedmpdmFile = riedmpdmFile
        _riedmpdmParentFolder = riedmpdmParentFolder
        _Connection = Connection
    End Sub

End Class


Public Class PdmVariable
    Dim _VariableId As Integer
    Dim _VariableName As String
    Private _Connection As OleDb.OleDbConnection
    ''' <summary>
    ''' Resolves the variable ID immediately. If the name matches no row, VariableId stays 0.
    ''' </summary>
    Public Sub New(VariableName As String, Connection As System.Data.OleDb.OleDbConnection)
        Dim dtrVariable As OleDb.OleDbDataReader = Nothing
        _VariableName = VariableName
        _Connection = Connection
        Dim sSqlRequest As String
        sSqlRequest = "select variableID from Variable"
        sSqlRequest = sSqlRequest & " where variableName = ?"

        Dim objCommande As OleDb.OleDbCommand = _Connection.CreateCommand
        objCommande.CommandText = sSqlRequest
        objCommande.Parameters.AddWithValue("?", _VariableName.ToString)
        dtrVariable = objCommande.ExecuteReader

        If dtrVariable.HasRows Then
            While dtrVariable.Read
                ' The Object returned by the reader is implicitly converted to Integer, and the
                ' last matching row wins.
                _VariableId = dtrVariable.GetValue(dtrVariable.GetOrdinal("variableID"))
            End While
        End If
        dtrVariable.Close()
    End Sub

    Public ReadOnly Property VariableId() As Integer
        Get
            Return _VariableId
        End Get
    End Property

    Public ReadOnly Property VariableName() As String
        Get
            Return _VariableName
        End Get
    End Property
End Class
End Namespace
