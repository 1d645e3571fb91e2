' Two XML-backed counter records. clhigthCounter extends clTypeCounter with an integer Level; each
' constructor passes its arguments to a base constructor first and then sets Level. clRangeCounter
' is a plain record of text fields, a mode value and a creation date. Its XmlNode constructor
' reads the same attribute names that Save writes, so a saved node can be loaded back into an
' equal object.
Imports System.Xml

''' <summary>
''' Adds only Level to the base counter; all other counter data is handled by the base constructors
''' called here.
''' </summary>
Public Class clhigthCounter
    Inherits clTypeCounter
    Private _Level As Integer
    Public Property Level As Integer
        Get
            Return _Level
        End Get
        Set(ByVal value As Integer)
            _Level = value
        End Set
    End Property

    Public Sub New(ByVal olibrary As ClLightLibrary, ByVal _name As String, ByVal _Type As enmTypeCounter, ByVal _StartCounter As String, ByVal _ValueCounter As String, ByVal _StepCounter As String, ByVal _Format As String, ByVal _EndCounter As String, ByVal _List As String, ByVal _Level As Integer)
        MyBase.New(olibrary, _name, _Type, _StartCounter, _ValueCounter, _StepCounter, _Format, _EndCounter, _List)
        Level = _Level
    End Sub
    Public Sub New(ByVal olibrary As ClLightLibrary, ByVal _ValueCounter As String, ByVal _Level As Integer)
        ' Builds a counter from a single value, with the type fixed to enmTypeCounter._Text.
        MyBase.New(olibrary, _ValueCounter, enmTypeCounter._Text)
        Level = _Level
    End Sub

    Public Sub New(ByVal olibrary As ClLightLibrary, oxmlNode As XmlNode)
        MyBase.New(olibrary, oxmlNode, clTypeCounter.enmVersion.Counter)

        ' Level is set only when the node exists and carries a Level attribute; otherwise it keeps
        ' its default of 0.
        If (Not oxmlNode Is Nothing AndAlso Not oxmlNode.Attributes("Level") Is Nothing) Then
            ' The attribute text is converted implicitly to Integer, so "3" gives 3 and
            ' non-numeric text throws during construction.
            Level = oxmlNode.Attributes("Level").InnerText
        End If

    End Sub

    Public Sub New(ByVal olibrary As ClLightLibrary, ByVal _Level As Integer, my_Counter As my_Counter, EFServicesNew As EF_ServicesNew)
        ' The base constructor takes these arguments in a different order from this constructor's
        ' parameters.
        MyBase.New(my_Counter, EFServicesNew, olibrary)
        Level = _Level
    End Sub


    ''' <summary>
    ''' Level is not assigned here and stays 0.
    ''' </summary>
    Public Sub New(ByVal olibrary As ClLightLibrary)
        MyBase.New(olibrary)

    End Sub
End Class

''' <summary>
''' Holds one RangeCounter element as text properties plus a mode and a date; Save writes it out and
''' the XmlNode constructor reads it back.
''' </summary>
Public Class clRangeCounter
    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Private _Number As String
    Public Property Number() As String
        Get
            Return _Number
        End Get
        Set(ByVal value As String)
            _Number = value
        End Set
    End Property
    Private _StartValue As String
    Public Property StartValue() As String
        Get
            Return _StartValue
        End Get
        Set(ByVal value As String)
            _StartValue = value
        End Set
    End Property
    Private _lstValues As String
    Public Property lstValues() As String
        Get
            Return _lstValues
        End Get
        Set(ByVal value As String)
            _lstValues = value
        End Set
    End Property

    Private _User As String
    Public Property User() As String
        Get
            Return _User
        End Get
        Set(ByVal value As String)
            _User = value
        End Set
    End Property

    Private _Comment As String
    Public Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal value As String)
            _Comment = value
        End Set
    End Property

    Private _CounterAuto As clTypeCounter.enmAuto
    Public Property CounterAuto As clTypeCounter.enmAuto
        Get
            Return _CounterAuto
        End Get
        Set(ByVal value As clTypeCounter.enmAuto)
            _CounterAuto = value
        End Set
    End Property

    Private _CounterName As String
    Public Property CounterName As String
        Get
            Return _CounterName
        End Get
        Set(ByVal value As String)
            _CounterName = value
        End Set
    End Property


    Private _CreationDate As Date
    Public Property CreationDate As Date
        Get
            Return _CreationDate
        End Get
        Set(value As Date)
            _CreationDate = value
        End Set
    End Property

    ''' <summary>
    ''' Every attribute except CreationDate must be present; a missing one makes Attributes(name)
    ''' return Nothing and the InnerText access throws.
    ''' </summary>
    Public Sub New(ByVal onode As XmlNode)
        Name = onode.Attributes("Name").InnerText
        ' The attribute text converts implicitly to the enum, which matches the numeric text that
        ' Save writes.
        CounterAuto = onode.Attributes("CounterAuto").InnerText
        CounterName = onode.Attributes("CounterName").InnerText
        Number = onode.Attributes("Number").InnerText
        StartValue = onode.Attributes("StartValue").InnerText
        ' The list is stored under the attribute name "Custom", the same name Save uses.
        lstValues = onode.Attributes("Custom").InnerText
        User = onode.Attributes("User").InnerText
        Comment = onode.Attributes("Comment").InnerText
        Try
            ' A missing CreationDate attribute or text that cannot be parsed is caught, so older
            ' or edited nodes still load.
            CreationDate = onode.Attributes("CreationDate").InnerText
        Catch ex As Exception
            ' Falls back to a fixed default date instead of failing.
            CreationDate = "01/01/1900"
        End Try

    End Sub

    ''' <summary>
    ''' Builds one RangeCounter element from the current properties and returns it without adding it
    ''' to the document. The caller must append it somewhere.
    ''' </summary>
    Public Function Save(ByVal XmlDoc As XmlDocument) As XmlNode

        ' The empty namespace keeps the element unqualified, matching the plain attribute lookups
        ' in the XmlNode constructor.
        Dim NdRangeCounter As XmlNode = XmlDoc.CreateNode(XmlNodeType.Element, "RangeCounter", "")

        Dim myatt As XmlAttribute
        myatt = XmlDoc.CreateAttribute("Name")
        myatt.Value = Name
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("CounterAuto")
        ' The enum is converted implicitly to text as its numeric value; for example, a member
        ' whose value is 1 is written as "1".
        myatt.Value = CounterAuto
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("CounterName")
        myatt.Value = CounterName
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("Number")
        myatt.Value = Number
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("StartValue")
        myatt.Value = StartValue
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("Custom")
        myatt.Value = lstValues
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("User")
        myatt.Value = User
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("Comment")
        myatt.Value = Comment
        NdRangeCounter.Attributes.Append(myatt)
        myatt = Nothing

        myatt = XmlDoc.CreateAttribute("CreationDate")
        ' Only the short date is written, so the time of day is lost. The text is formatted with
        ' the current culture and parsed back the same way when loaded.
        myatt.Value = CreationDate.ToShortDateString
        NdRangeCounter.Attributes.Append(myatt)

        Return NdRangeCounter

    End Function

    ''' <summary>
    ''' Sets all nine properties directly, with no checks, for records that do not come from XML.
    ''' </summary>
    Public Sub New(ByVal _Name As String, ByVal _CounterAuto As clTypeCounter.enmAuto, ByVal _CounterName As String, ByVal _Number As String, ByVal _StartValue As String,
                    ByVal _lstValues As String, ByVal _User As String, ByVal _Comment As String, ByVal _CreationDate As Date)

        Name = _Name
        Number = _Number
        StartValue = _StartValue
        lstValues = _lstValues
        User = _User
        Comment = _Comment
        CounterAuto = _CounterAuto
        CounterName = _CounterName
        CreationDate = _CreationDate

    End Sub


End Class
