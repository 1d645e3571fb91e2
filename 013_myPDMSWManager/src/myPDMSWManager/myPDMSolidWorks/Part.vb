' Recolours SolidWorks parts, detects sheet metal parts and refreshes flat pattern features. The
' refresh starts by collecting each flat pattern feature together with its suppression state in
' the active configuration. It then suppresses them all, cycles each one through unsuppressed and
' back to suppressed, and finally restores each to its recorded state. The collected list is the
' only state these steps share, so they must run in that order. Every method catches its own
' exceptions, logs them through GetRDStandard(0).myCAD_WriteErrInLog, and returns False, Nothing
' or simply stops instead of rethrowing.
Imports myPDMStandard2013

Namespace myPDMSWManager.myPDMSolidWorks
Public Class Part


    Public Function ChangePartColor(ByVal swPartDoc As Global.SolidWorks.Interop.sldworks.PartDoc, Optional ByVal btRed As Byte = 0, Optional ByVal btGreen As Byte = 0, Optional ByVal btBlue As Byte = 0, Optional oColor As Object = Nothing) As Boolean


        Try
            ' The current values are read first so that every entry after index 2 is written back
            ' unchanged.
            Dim dblColors() As Double = CType(swPartDoc.MaterialPropertyValues, Double())

            ' Byte channels are scaled to the 0 to 1 range the array uses, for example 255 gives
            ' 1.0 and 128 gives about 0.502.
            Dim RedColor As Double = btRed / 255
            Dim GreenColor As Double = btGreen / 255
            Dim blueColor As Double = btBlue / 255

            ' A non-Nothing oColor overrides all three byte arguments; a value that is not a Color
            ' makes CType throw, which is logged and returns False.
            If oColor IsNot Nothing Then
                Dim objColor As Color = CType(oColor, Color)
                RedColor = objColor.R / 255
                GreenColor = objColor.G / 255
                blueColor = objColor.B / 255
            End If

            dblColors(0) = RedColor
            dblColors(1) = GreenColor
            dblColors(2) = blueColor
            swPartDoc.MaterialPropertyValues = dblColors
            Return True

        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try


    End Function

    Public Function IsSheetMetal(swDoc As Global.SolidWorks.Interop.sldworks.ModelDoc2) As Boolean
        Try
            ' Any bend state other than none counts as sheet metal; if the call throws, the error
            ' is logged and execution falls through to return False.
            Return swDoc.GetBendState <> Global.SolidWorks.Interop.swconst.swSMBendState_e.swSMBendStateNone
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
        Return False
    End Function

    Public Sub UpdateCutListProperties(swDoc As Global.SolidWorks.Interop.sldworks.ModelDoc2)
        Try

            ' up date  flat pattern
            Dim clFlatDummy As ArrayList = GetAllFlatPatternInColl(swDoc)
            ' The collector returns Nothing after an error and an empty list when no flat pattern
            ' was found; either way no feature is touched.
            If clFlatDummy Is Nothing Then Exit Sub
            If clFlatDummy.Count = 0 Then Exit Sub
            ' Suppression states are recorded before any change, so the reset step can restore
            ' them after the suppress and cycle steps. An error inside one step is logged there,
            ' and the next step still runs.
            SuppressAllFlatPattern(clFlatDummy)
            UpateAllFlatPattern(clFlatDummy)
            ResetAllFlatPattern(clFlatDummy)

            Exit Sub

        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' One entry per flat pattern feature; only element 0 of blSuppress is read, by
    ''' ResetAllFlatPattern.
    ''' </summary>
    Private Structure ListFlatPattern
        Public swFeature As Global.SolidWorks.Interop.sldworks.Feature
        Public blSuppress() As Boolean
    End Structure

    Private Function GetAllFlatPatternInColl(swmodel As Global.SolidWorks.Interop.sldworks.ModelDoc2) As ArrayList
        Dim FeatureArray As ArrayList = New ArrayList

        Try
            Dim swFeat As Global.SolidWorks.Interop.sldworks.Feature

            Dim clFlatDummy As ListFlatPattern

            ' FeatureByPositionReverse counts from the end of the feature tree, so the scan runs
            ' backwards. It stops at OriginProfileFeature and never reaches the features before
            ' it.
            For I As Integer = 0 To swmodel.GetFeatureCount - 1
                swFeat = CType(swmodel.FeatureByPositionReverse(I), Global.SolidWorks.Interop.sldworks.Feature)
                If swFeat.GetTypeName2 = "OriginProfileFeature" Then Exit For
                If swFeat.GetTypeName2 = "FlatPattern" Then
                    ' clFlatDummy is reused on every pass, but Add boxes a copy of the structure,
                    ' so each list item keeps its own feature and state.
                    clFlatDummy.blSuppress = CType(swFeat.IsSuppressed2(Global.SolidWorks.Interop.swconst.swInConfigurationOpts_e.swThisConfiguration, Nothing), Boolean())
                    clFlatDummy.swFeature = swFeat
                    FeatureArray.Add(clFlatDummy)
                End If

            Next

            Return FeatureArray
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try

    End Function

    Private Sub SuppressAllFlatPattern(clFlat As ArrayList)
        Try
            Dim currentFeature As ListFlatPattern
            For Each obj As Object In clFlat
                ' Unboxing yields a copy of the structure, but swFeature still refers to the same
                ' feature, so the suppression call acts on the document.
                currentFeature = DirectCast(obj, ListFlatPattern)
                currentFeature.swFeature.SetSuppression2(CInt(Global.SolidWorks.Interop.swconst.swFeatureSuppressionAction_e.swSuppressFeature), CInt(Global.SolidWorks.Interop.swconst.swInConfigurationOpts_e.swThisConfiguration), Nothing)
            Next

        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub
    Private Sub UpateAllFlatPattern(clFlat As ArrayList)
        Try
            Dim currentFeature As ListFlatPattern
            For Each obj As Object In clFlat
                currentFeature = DirectCast(obj, ListFlatPattern)
                With currentFeature.swFeature
                    ' Each feature is unsuppressed and then suppressed again, leaving all of them
                    ' suppressed for ResetAllFlatPattern.
                    .SetSuppression2(CInt(Global.SolidWorks.Interop.swconst.swFeatureSuppressionAction_e.swUnSuppressFeature), CInt(Global.SolidWorks.Interop.swconst.swInConfigurationOpts_e.swThisConfiguration), Nothing)
                    .SetSuppression2(CInt(Global.SolidWorks.Interop.swconst.swFeatureSuppressionAction_e.swSuppressFeature), CInt(Global.SolidWorks.Interop.swconst.swInConfigurationOpts_e.swThisConfiguration), Nothing)
                End With
            Next

        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub
    Private Sub ResetAllFlatPattern(clFlat As ArrayList)
        Try
            Dim currentFeature As ListFlatPattern
            Dim swFeat As Global.SolidWorks.Interop.sldworks.Feature

            For Each obj As Object In clFlat
                currentFeature = DirectCast(obj, ListFlatPattern)
                swFeat = currentFeature.swFeature
                ' False means the feature was unsuppressed when it was collected, so it is
                ' unsuppressed again. An empty or Nothing array throws, which is logged and skips
                ' the remaining features.
                If currentFeature.blSuppress(0) = False Then
                    swFeat.SetSuppression2(CInt(Global.SolidWorks.Interop.swconst.swFeatureSuppressionAction_e.swUnSuppressFeature), CInt(Global.SolidWorks.Interop.swconst.swInConfigurationOpts_e.swThisConfiguration), Nothing)
                Else
                    swFeat.SetSuppression2(CInt(Global.SolidWorks.Interop.swconst.swFeatureSuppressionAction_e.swSuppressFeature), CInt(Global.SolidWorks.Interop.swconst.swInConfigurationOpts_e.swThisConfiguration), Nothing)
                End If
            Next
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub
End Class
End Namespace
