' Reads and recolors the components of a SolidWorks assembly and measures how deep its tree goes.
' The private recursive TraverseComponent walks the active configuration's component tree from its
' root. It collects components and raises a ByRef level counter to the deepest level reached, and
' both GetComponentsInCollection and GetAssemblyLevelCount build on it. ChangeAssemblyColor takes
' the top-level components from GetComponentsInCollection, recolors each part model through the
' Part object given to the constructor, then recolors the component itself with
' ChangeComponentColor. Each public method catches its own exceptions, logs them through
' GetRDStandard(0) and returns a failure value instead of throwing.
Imports SldWorks = SolidWorks.Interop.sldworks
Imports System.Drawing
Imports myPDMSWManager.myPDMSolidWorks.mySolidWorks.Definitions

Namespace myPDMSWManager.myPDMSolidWorks
Public Class Assembly
    ''' <summary>
    ''' Part helper handed in by the caller and used to recolor part models; if it is Nothing,
    ''' ChangeAssemblyColor fails at the first part and returns False.
    ''' </summary>
    Private mcPart As Part
    Public Sub New(ByVal oPart As Part)
        MyBase.New()
        mcPart = oPart
    End Sub
    Public Function ChangeAssemblyColor(ByVal swAssemblyDoc As SldWorks.AssemblyDoc, Optional ByVal btRed As Byte = 0,
                                        Optional ByVal btGreen As Byte = 0, Optional ByVal btBlue As Byte = 0,
                                        Optional ByVal blSubLevel As Boolean = False, Optional ByVal oColor As Object = Nothing) As Boolean
        '-----------------------------------
        'Purpose: change the assembly color
        '-----------------------------------
        Try
            '1.top level component objects collection
            Dim clComponents As Collection = GetComponentsInCollection(swAssemblyDoc, False)
            '2.change the color of each part component
            For Each swComponent As SldWorks.Component2 In clComponents
                ' A component that gives no model document returns Nothing here and is skipped.
                Dim swChildModel As SldWorks.ModelDoc2 = swComponent.GetModelDoc
                If swChildModel IsNot Nothing Then
                    ' Only part models are recolored; subassemblies and any other document type
                    ' fall through the Select unchanged.
                    Select Case swChildModel.GetType
                        Case SwDocumentTypes_e.swDocPART
                            mcPart.ChangePartColor(swChildModel, btRed, btGreen, btBlue, oColor)
                            '3.set component color
                            ChangeComponentColor(swComponent, btRed, btGreen, btBlue, oColor)
                    End Select
                End If
            Next
            Return True
        Catch ex As Exception
            ' A failure ends the loop early; components already recolored keep their new color.
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err(), Nothing)
            Return False
        End Try
    End Function
    Public Function GetComponentsInCollection(ByVal swAssemblyDoc As SldWorks.ModelDoc2, ByVal blSubLevel As Boolean) As Collection
        '------------------------------------------------------------------------
        'Purpose: return the collection of components at level 1 or all others
        '------------------------------------------------------------------------
        Dim clComponents As New Collection
        Try
            ' Non-assembly documents give Nothing, which callers must check for; an exception
            ' while walking gives the components gathered so far.
            If swAssemblyDoc.GetType <> SwDocumentTypes_e.swDocASSEMBLY Then
                Return Nothing
            End If
            ' Only the active configuration's component tree is walked.
            Dim swComponent As SldWorks.Component2 = CType(swAssemblyDoc.GetActiveConfiguration, SldWorks.Configuration).GetRootComponent
            '1.filter level 1 components
            TraverseComponent(swComponent, clComponents, blSubLevel, 1)
            '2.result in collection
            Return clComponents
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err(), Nothing)
        End Try
        Return clComponents
    End Function
    Public Function GetAssemblyLevelCount(ByVal swAssemblyDoc As SldWorks.ModelDoc2) As Integer
        '------------------------------------------
        'Purpose: return the assembly level count
        '------------------------------------------
        Try
            ' -1 marks both a non-assembly document and a failure.
            If swAssemblyDoc.GetType <> SwDocumentTypes_e.swDocASSEMBLY Then Return -1
            Dim swComponent As SldWorks.Component2 = CType(swAssemblyDoc.GetActiveConfiguration, SldWorks.Configuration).GetRootComponent
            '1.traverse all components
            Dim inLevelCount As Integer = 1
            Dim clComponents As New Collection
            ' The collection is filled only as a side effect; the result is the counter, which the
            ' walk raises to one more than the deepest component level. Example: a root holding a
            ' subassembly of parts raises it to 3 and returns 2, an assembly of parts only returns
            ' 1, and a root with no children leaves 1 and returns 0.
            TraverseComponent(swComponent, clComponents, True, inLevelCount)
            '2.return level count
            Return inLevelCount - 1
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err(), Nothing)
            Return -1
        End Try
    End Function
    Public Function ChangeComponentColor(ByVal swComponent As SldWorks.Component2, Optional ByVal btRed As Byte = 0,
                                         Optional ByVal btGreen As Byte = 0, Optional ByVal btBlue As Byte = 0,
                                         Optional ByVal oColor As Object = Nothing) As Boolean
        '--------------------------------
        'Purpose: Change component color
        '--------------------------------
        Try
            ' The array is read first so every entry beyond the first three keeps its current
            ' value when written back.
            Dim vMatProp As Double() = swComponent.MaterialPropertyValues
            '1.define color
            Dim dbRed As Double = btRed / 255
            ' Each byte is scaled to the 0 to 1 range the array uses, e.g. 128 gives about 0.502
            ' and 255 gives 1.0.
            Dim dbGreen As Double = btGreen / 255
            Dim dbBlue As Double = btBlue / 255
            ' A non-Nothing oColor overrides all three byte arguments; it must convert to
            ' System.Drawing.Color or the cast throws and the method returns False.
            If oColor IsNot Nothing Then
                Dim clr As Color = oColor
                dbRed = clr.R / 255
                dbGreen = clr.G / 255
                dbBlue = clr.B / 255
            End If
            '2.set color
            vMatProp(0) = dbRed
            vMatProp(1) = dbGreen
            vMatProp(2) = dbBlue
            ' Writing the whole array back through the property is what applies the color to the
            ' component.
            swComponent.MaterialPropertyValues = vMatProp
            Return True
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err(), Nothing)
        End Try
        Return False
    End Function
    Public Function GetVirtualComponentsCount(ByRef swThisDoc As SldWorks.ModelDoc2, Optional ByVal TopOnly As Boolean = True) As Integer
        '------------------------------------------
        'Purpose: return the virtual components count
        '------------------------------------------
        Try
            If swThisDoc.GetType <> SwDocumentTypes_e.swDocASSEMBLY Then Return -1
            ' TopOnly True counts only first-level components; False asks GetComponents for
            ' components at every level.
            Dim aryComponents As Array = CType(swThisDoc, SldWorks.AssemblyDoc).GetComponents(TopOnly)
            Dim inTotalVirtuals As Integer = 0
            For Each swComponent As SldWorks.Component2 In aryComponents
                If swComponent.IsVirtual = True Then
                    inTotalVirtuals = inTotalVirtuals + 1
                End If
            Next
            Return inTotalVirtuals
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err(), Nothing)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Appends the children of swComponent to clComponents depth-first, each child before its own
    ''' descendants. Children are visited only when blSubLevel is True or at level 1, so with False
    ''' only first-level components are added. inLevel is ByRef so each call passes back the deepest
    ''' child level it reached, which GetAssemblyLevelCount reads.
    ''' </summary>
    Private Sub TraverseComponent(ByRef swComponent As SldWorks.Component2, ByRef clComponents As Collection, ByVal blSubLevel As Boolean, ByRef inLevel As Integer)
        '--------------------------------------------------------------
        'purpose: recursive function sort components in topLevel or all
        '--------------------------------------------------------------
        Dim Children As Array = CType(swComponent.GetChildren, Array)
        Dim swChildComp As SldWorks.Component2
        Dim inCurrentLevel As Integer = inLevel
        For Each swChildComp In Children
            If blSubLevel = True Or inCurrentLevel = 1 Then
                clComponents.Add(swChildComp)
                Dim inChildLevel As Integer = inCurrentLevel + 1
                TraverseComponent(swChildComp, clComponents, blSubLevel, inChildLevel)
                ' Keeps the maximum across siblings, so a shallow later child cannot lower the
                ' depth found under an earlier one.
                If inChildLevel > inLevel Then inLevel = inChildLevel
            End If
        Next swChildComp
    End Sub
End Class
End Namespace
