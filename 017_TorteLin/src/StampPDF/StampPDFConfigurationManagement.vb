' Holds the saved settings of the PDF stamp action and a generic manager that exposes them. The
' manager's constructor creates a fresh settings object of type T, so the defaults from the
' settings constructor apply until the LoadSaveConverter base replaces them. Configuration reads
' and writes that same object.
Namespace StampPDF

    <Serializable()>
    Friend Class StampPDFConfigurationManagement(Of T As {New, StampPDFConfigData})
        Inherits myPDMStandard2013.Talsaro.ePDMCore.Library.LoadSaveConverter(Of T)

        Public Sub New()
            _cdConfiguration = Activator.CreateInstance(Of T)()
        End Sub

        Public Property Configuration As StampPDFConfigData
            Get
                Return _cdConfiguration
            End Get
            Set(ByVal value As StampPDFConfigData)
                ' The assigned value must be a T, or the cast throws InvalidCastException.
                _cdConfiguration = CType(value, T)
            End Set
        End Property
    End Class

    <Serializable()>
    Friend Class StampPDFConfigData

        Public Sub New()
            Me.FindPDF = True
            Me.UsedPicture = False
            Me.Text = "myPDMtools"
            ' Text between two pipe characters is a token that StampPDFservices resolves per file
            ' through a field converter before the path is used.
            Me.PathPDF = "|I#absolutedirectory|\PDF"
            Me.NamePDF = "|I#name|"
            Me.InsertImagePosition = enmPosition.Center
            Me.InsertImageRotate = -45
            Me.InsertImageTop = 100
            Me.InsertImageLeft = 100
            ' Percentage; the services divide it by 100 before handing it to the PDF manager.
            Me.Transparency = 25
        End Sub

        Public Property FindPDF As Boolean
        Public Property NamePDF As String
        Public Property PathPDF As String

        Public Property PictureCalculateName As String
        Public Property PictureFileID As Integer
        Public Property PictureFolderID As Integer
        Public Property UsedPicture As Boolean
        Public Property Text As String


        Public Property FontText As Font
        Public Property FontColor As Color
        Public Property FontColorBrush As Color

        Public Property InsertImagePosition As enmPosition
        Public Property InsertImageTop As Integer
        Public Property InsertImageLeft As Integer
        Public Property InsertImageRotate As Integer

        Public Property Transparency As Integer
    End Class
    ''' <summary>Where the stamp goes on the page.</summary>
    <Serializable()> Friend Enum enmPosition
        OrigineSheet
        Center
        RightDown
        RightUp
        LeftUP
    End Enum

End Namespace
