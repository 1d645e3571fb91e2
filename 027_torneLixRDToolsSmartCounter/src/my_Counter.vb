' Entity Framework code-first entities for a counter and its child records. The DataAnnotations
' mark keys, required fields and foreign keys. my_Counter is the parent, keyed by the string sID.
' my_CounterAutoValue, my_HigthCounter and my_RangeCounter each point back to it through a
' my_CounterRefId string that holds the parent's sID. The parent reaches them through three
' navigation collections.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity

Public Class my_Counter

    Public Sub New()
    End Sub
    ''' <summary>
    ''' sID is the primary key and is required. Each child's my_CounterRefId stores this value.
    ''' </summary>
    <Key()>
    <Required()>
    Public Property sID As String
    Public Property stName As String
    Public Property enType As Integer
    Public Property stFormat As String
    Public Property stCustomList As String
    Public Property stStepCounter As String
    Public Property stStartCounter As String
    Public Property stValueCounter As String
    Public Property stEndCounter As String
    Public Property enAuto As Integer
    Public Property stAutoName As String
    Public Property blmodify As Boolean
    ''' <summary>
    ''' A new counter starts with ";" as its list separator unless a value is assigned.
    ''' </summary>
    Public Property stSeparatorList As String = ";"
    Public Property blLinkFileList As Boolean
    Public Property blRangeCounter As Boolean
    Public Property stRangeUser As String
    Public Property stRangeNbr As String
    Public Property stRangeComment As String
    Public Property dtRangeDate As Date


    ''' <summary>
    ''' The collections start as empty HashSets, so items can be added to a new counter without a
    ''' null check. Overridable lets Entity Framework override these properties in proxy subclasses.
    ''' </summary>
    Public Overridable Property lstAutoCounter As ICollection(Of my_CounterAutoValue) = New HashSet(Of my_CounterAutoValue)
    Public Overridable Property lstHigthCounter As ICollection(Of my_HigthCounter) = New HashSet(Of my_HigthCounter)
    Public Overridable Property lstRangeCounter As ICollection(Of my_RangeCounter) = New HashSet(Of my_RangeCounter)
End Class


<Serializable()>
Public Class my_CounterAutoValue

    <Key()>
    <Required()>
    Public Property Id As Integer

    Public Property Name As String
    Public Property Value As String
    Public Property my_CounterRefId As String
    ''' <summary>
    ''' ForeignKey names my_CounterRefId, so that string holds the owning counter's sID.
    ''' </summary>
    <ForeignKey("my_CounterRefId")>
    Public Property my_Counter As my_Counter

End Class


<Serializable()>
Public Class my_HigthCounter
    Inherits my_Counter
    Public Property Id As String
    Public Property Level As Integer

    Public Property my_CounterRefId As String

    <ForeignKey("my_CounterRefId")>
    Public Property my_Counter As my_Counter
End Class

Public Class my_RangeCounter
    <Key()>
    <Required()>
    Public Property Id As Integer
    Public Property Name As String
    Public Property CounterAuto As Integer
    Public Property CounterName As String
    Public Property Nbr As Integer
    Public Property StartValue As String
    ''' <summary>
    ''' The values are stored as one string, not as a collection.
    ''' </summary>
    Public Property lstValues As String
    Public Property User As String
    Public Property Comment As String
    Public Property CreateDate As DateTime

    Public Property my_CounterRefId As String
    <ForeignKey("my_CounterRefId")>
    Public Property my_Counter As my_Counter
End Class
