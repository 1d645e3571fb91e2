' Builds the user control's designer-made components and keeps one OLE DB connection field.
Imports System.Data.OleDb
Imports System.Windows.Threading
Imports PDMReport.myPDMReportStdWrapper

Partial Public Class ucAddQuery2
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Created unopened, with no connection string set in this constructor file.
    ''' </summary>
    Dim oConnection As New OleDbConnection

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
