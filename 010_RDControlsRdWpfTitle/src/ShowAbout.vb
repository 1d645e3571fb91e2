' Shows an about dialog for a product on its own STA thread while the caller waits. The
' constructor shortens the version. Show runs the dialog, and any exception caught on that thread
' is stored in AboutError and rethrown on the calling thread after Join.
Imports System.Threading
Imports RD.Controls.RdWpfTitle.TT_Global

Public Class ShowAbout


#Region "Membres cachés"

	Private ProductName As String
	Private Version As String
   Private SuiteName As String
   Private AboutError As Exception

#End Region

#Region "Constructeurs & Destructeurs"

   ''' <summary>
   ''' A Nothing _Version throws. The error is logged and rethrown.
   ''' </summary>
   Public Sub New(_ProductName As String, _Version As String, Optional _SuiteName As String = "myPDMtools")
      Try
         Me.ProductName = _ProductName
         Me.SuiteName = _SuiteName

         Dim V() As String = _Version.Split(CType(".", Char))
         Me.Version = V(0)

         If V.Length > 1 Then Me.Version &= "." & V(1)
         If V.Length > 2 Then Me.Version &= "." & V(2)

      Catch ex As Exception
         rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
         Throw ex
      End Try
   End Sub

#End Region

#Region "Procédures"

   ''' <summary>
   ''' The dialog needs an STA thread. Join blocks the caller until the dialog is closed.
   ''' </summary>
   Public Sub Show()
      Dim newThread As New Thread(AddressOf AboutForm)
      newThread.SetApartmentState(ApartmentState.STA)
      ' Clears any error left by an earlier Show, so it isn't rethrown again.
      AboutError = Nothing
      newThread.Start()
      newThread.Join()
      If AboutError IsNot Nothing Then Throw AboutError

   End Sub

   Private Sub AboutForm()
      Try
         Dim _about As New swfAbout With {.ProductName = ProductName, .ProductVersion = Version, .SuiteName = SuiteName}
         _about.ShowDialog()


      Catch ex As Exception
         rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
         ' Passes the failure to Show, which rethrows it on the calling thread.
         AboutError = ex
      End Try
   End Sub

#End Region

End Class
