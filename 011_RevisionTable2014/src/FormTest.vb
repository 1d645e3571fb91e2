' Test form whose button reads the active SolidWorks document and passes it, with a three-entry
' change list, to the revision table's AddRevisionInDraw.
Option Explicit On
Option Infer On

Imports SldWorks = SolidWorks.Interop.sldworks
Imports SwConst = SolidWorks.Interop.swconst
Imports myPDMSWManager.myPDMSolidWorks
Imports myPDMSWManager.myPDMSolidWorks.Application

Public Class FormTest
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    
		Dim mclRevisionTable As New RevisionTable.clRevisionTable(Nothing, New myPDMStandard2013.Standard("VELNONOR2014", -1, "RevisionTable 2013"), Nothing, "", "", "")
		Dim mcSolidWorks As New myPDMSWManager.myPDMSolidWorks.SolidWorks("VELNONOR2014", Nothing, "")
		Dim mcSwApp As SldWorks.SldWorks
		Dim mcModel As SldWorks.ModelDoc2


		Dim changes As New List(Of String)
		mcSolidWorks.mcSolidWorks.GetSolidWorks(mcSwApp, e_swVersion.swV_Undefined, SwConst.swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, True, Nothing)
		' ActiveDoc is Nothing when no document is open, and that Nothing goes straight on to
		' AddRevisionInDraw.
		mcModel = CType(mcSwApp.ActiveDoc, SldWorks.ModelDoc2)
		' Option Strict is not on, so DateTime.Now is implicitly turned into a current-culture
		' string.
		changes.Add(DateTime.Now)
		changes.Add("1")
		changes.Add("a")

		mclRevisionTable.AddRevisionInDraw(mcModel, changes)

	End Sub

  Private Sub FormTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    
  End Sub
End Class
