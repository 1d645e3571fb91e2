' Looks up features in a SolidWorks model by type name or by feature name, and turns a feature
' error code into a fixed English message. Both lookups walk the feature list from the end through
' FeatureByPositionReverse, so when several features match, the one nearest the end of the tree is
' returned. Lookup failures are logged through myCAD_WriteErrInLog and yield Nothing.
Namespace myPDMSWManager.myPDMSolidWorks
Public Class Feature

    ''' <summary>
    ''' Returns the feature whose GetTypeName equals strType, or Nothing when none matches or the
    ''' walk throws.
    ''' </summary>
    Public Function GetFeatureByType(ByVal swDocLoc As Global.SolidWorks.Interop.sldworks.ModelDoc2, ByVal strType As String) As Global.SolidWorks.Interop.sldworks.Feature

        Dim swFeat As Global.SolidWorks.Interop.sldworks.Feature, iLoop As Integer
        Try

            ' Visits GetFeatureCount positions, 0 to count - 1.
            For iLoop = 0 To swDocLoc.GetFeatureCount - 1

                ' In the SolidWorks API, position 0 of FeatureByPositionReverse is the last
                ' feature in the model, so the loop moves backwards through the tree.
                swFeat = swDocLoc.FeatureByPositionReverse(iLoop)

                ' The first match ends the loop, so for two features of the same type, the later
                ' one in the tree comes back.
                If swFeat.GetTypeName = strType Then Return swFeat

            Next

            Return Nothing
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Name-based twin of GetFeatureByType, with the same reverse order. Where names repeat, it
    ''' returns the match nearest the end of the tree.
    ''' </summary>
    Public Function GetFeatureByName(ByVal swDocLoc As Global.SolidWorks.Interop.sldworks.ModelDoc2, ByVal stName As String) As Global.SolidWorks.Interop.sldworks.Feature

        Dim swFeat As Global.SolidWorks.Interop.sldworks.Feature, iLoop As Integer
        Try
            For iLoop = 0 To swDocLoc.GetFeatureCount - 1
                swFeat = swDocLoc.FeatureByPositionReverse(iLoop)
                ' The match is a direct string comparison; a name that differs in any character,
                ' or only in case under binary comparison, is not found.
                If swFeat.Name = stName Then Return swFeat
            Next
            Return Nothing
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Maps a swFeatureError_e value to a readable English message. Every case returns, so a string
    ''' always comes back.
    ''' </summary>
    Public Function GetErrorFeature(ByVal inFeatureError As Global.SolidWorks.Interop.swconst.swFeatureError_e, Optional stLanguage As String = "en") As String


        ' Each listed enum member returns its own message. swFeatureErrorNone returns "Feature
        ' Error None" rather than an empty string, so callers cannot test the result for emptiness
        ' to detect success.
        Select Case inFeatureError

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionBadGeometricConditions
                Return "Feature Error Extrusion Bad Geometric Conditions"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionBossContourInvalid
                Return "Feature Error Extrusion Boss Contour Invalid"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionBossContourOpenAndClosed
                Return "Feature Error Extrusion Boss Contour Open And Closed"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionCutContourInvalid
                Return "Feature Error Extrusion Cut Contour Invalid"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionCutContourOpenAndClosed
                Return "Feature Error Extrusion Cut Contour Open And Closed"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionDisjoint
                Return "Feature Error Extrusion Disjoint"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionNoEndFound
                Return "Feature Error Extrusion No End Found"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorExtrusionOpenCutContourInvalid
                Return "Feature Error Extrusion Open Cut Contour Invalid"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFeatureDeprecated
                Return "Feature Error Feature Deprecated"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFeatureObsolete
                Return "Feature Error Feature Obsolete"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletCannotExtend
                Return "Feature Error Fillet Cannot Extend"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletInvalidRadius
                Return "Feature eError Fillet Invalid Radius"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletModelGeometry
                Return "Feature Error Fillet Model Geometry"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletNoEdge
                Return "Feature Error Fillet No Edge"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletNoFace
                Return "Feature Error Fillet No Face"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletNoLoop
                Return "Feature Error Fillet No Loop"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletRadiusEliminateElement
                Return "Feature Error Fillet Radius Eliminate Element"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletRadiusTooBig
                Return "Feature Error Fillet Radius Too Big"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletRadiusTooBig2
                Return "Feature Error Fillet Radius Too Big2"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorFilletRadiusTooSmall
                Return "Feature Error Fillet Radius Too Small"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateBroken
                Return "Feature Error Mate Broken"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateDanglingGeometry
                Return "Feature Error Mate Dangling Geometry"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateEntityFailed
                Return "Feature Error Mate Entity Failed"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateEntityNotLinear
                Return "Feature Error Mate Entity Not Linear"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateFailedCreatingSurface
                Return "Feature Error Mate Failed Creating Surface"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateIlldefined
                Return "Feature Error Mate Ill defined"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateInvalidEdge
                Return "Feature Error Mate Invalid Edge"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateInvalidFace
                Return "Feature Error Mate Invalid Face"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateOverdefined
                Return "Feature Error Mate Overdefined"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorMateUnknownTangent
                Return "Feature Error Mate Unknown Tangent"

            Case Global.SolidWorks.Interop.swconst.swFeatureError_e.swFeatureErrorNone
                Return "Feature Error None"

            ' Any error code not listed above, including newer enum members, falls here.
            Case Else
                Return "Feature Error Unknown"

        End Select

    End Function

End Class
End Namespace
