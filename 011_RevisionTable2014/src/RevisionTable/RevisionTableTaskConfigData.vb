' Holds a revision-table task's settings as serializable public fields with defaults, along with
' the enums that type some of those fields.
Namespace RevisionTable
<Serializable()>
Public Class RevisionTableTaskConfigData

#Region "Declaration"

    <Serializable()>
    Enum eTypeRevision
        Add
        Update
    End Enum

    <Serializable()>
    Enum eHeaderPos
        ''' <summary>
        ''' The values are set explicitly, so each member keeps its number whatever order the
        ''' members are listed in.
        ''' </summary>
        swTableHeader_Bottom = 2
        swTableHeader_Top = 1
    End Enum

    Enum eInsertLine
        swTableLine_AtEnd = 2
        swTableLine_AtBegin = 1
    End Enum

    Public glProperties As New List(Of String)

    Public HeaderPosition As eHeaderPos = eHeaderPos.swTableHeader_Top
    ''' <summary>
    ''' This field has no initializer, so it holds 0, the enum's underlying default, until it is
    ''' assigned.
    ''' </summary>
    Public InsertLines As eInsertLine
    Public TypeRevision As eTypeRevision = eTypeRevision.Add

    Public IsMaxRowNumber As Boolean = False
    Public MaxRowNumber As Integer = 5
    Public IsRowHeight As Boolean = False
    Public RowHeight As Double = 0.005

    Public AddCommandMenu As Boolean
    Public AddRevisionTable As Boolean
    Public NumberSheetToAdd As String = "1"
    Public OneTableByModel As Boolean = True
    Public PathTableModel As String
    Public AnchorTable As Integer = 4
    Public NameCommandMenu As String = ""

    Public VersionSWUsed As String
    Public ReplaceVersion As Boolean
    Public ForceIndependent As Boolean

#End Region

End Class
End Namespace
