' Provides geometry helpers over the SolidWorks API for edges, faces, vectors and sketch segments.
' Edge lengths, point distances, face angles and tessellation return plain numbers or point
' collections, with -1 or Nothing signalling failure after the error is written to the log through
' GetRDStandard. The sketch-chaining helpers work together: GetAttachedSegment finds a
' neighbouring line or arc through IsSelected and IsSamePoint and, when the neighbour runs the
' wrong way, calls InverseSegment, which deletes and recreates it in the document.
' GetSketchSegmentName and GetSegmentByName share one naming scheme, so a name produced by the
' first can be looked up by the second.
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swpublished
Imports System.Runtime.InteropServices

Namespace myPDMSWManager.myPDMSolidWorks
''' <summary>
''' Functions for Solidmodel-Topology
''' </summary>
''' <remarks></remarks>
Public Class Topology

    ''' <summary>
    ''' Get the length of an edge
    ''' </summary>
    ''' <param name="swEdge"></param>
    ''' <param name="blTangent"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLengthEdge(ByRef swEdge As Edge, Optional ByVal blTangent As Boolean = False) As Double
        Try
            Dim dbLengthEdge As Double = 0
            Dim swCurve As Curve
            Dim vCurvePars As Double()
            swCurve = swEdge.GetCurve
            ' Entries 6 and 7 of the curve parameter array are passed to GetLength2 as the
            ' parameter range, so only the part of the underlying curve bounded by the edge is
            ' measured.
            vCurvePars = swEdge.GetCurveParams2
            'Get Length
            dbLengthEdge = swCurve.GetLength2(vCurvePars(6), vCurvePars(7))
            ' With blTangent, each edge returned by GetTangentEdges adds its own length the same
            ' way; e.g. a 10 mm edge with returned edges of 5 mm and 15 mm gives 30 mm.
            If blTangent = True Then
                'Tangente Edges
                Dim swChildEdges As Array
                swChildEdges = swEdge.GetTangentEdges
                ' A Nothing result means there are no tangent edges, leaving the single-edge
                ' length.
                If swChildEdges IsNot Nothing Then
                    For Each swChildEdge As Edge In swChildEdges
                        swCurve = swChildEdge.GetCurve
                        vCurvePars = swChildEdge.GetCurveParams2
                        'Get Length
                        dbLengthEdge = dbLengthEdge + swCurve.GetLength2(vCurvePars(6), vCurvePars(7))
                    Next
                End If
            End If
            GetLengthEdge = dbLengthEdge

        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            ' A real length is never negative, so callers can test for -1 to detect failure.
            GetLengthEdge = -1
        End Try
    End Function


    Public Function GetDistanceBetweenTwoPoints(ByRef dbPoint1() As Double, ByRef dbPoint2() As Double) As Double
        Try
            ' Euclidean distance in 3D; both arrays need at least three entries and any extra
            ' entries are ignored. E.g. (0,0,0) and (3,4,0) give 5.
            Return Math.Sqrt((dbPoint1(0) - dbPoint2(0)) ^ 2 + (dbPoint1(1) - dbPoint2(1)) ^ 2 + (dbPoint1(2) - dbPoint2(2)) ^ 2)
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            ' Failure, such as an array shorter than three, returns -1, which no real distance can
            ' equal.
            Return -1
        End Try
    End Function

    Public Function GetOriginMathTransform(ByRef swApp As SldWorks) As MathTransform
        Try
            Dim swMathUtil As MathUtility = swApp.GetMathUtility
            ' Sixteen entries in the layout CreateTransform expects: nine for the three axis
            ' directions, three for translation, one for scale and three more left at 0.
            Dim dbOrigin(15) As Double


            'Translation
            dbOrigin(0) = 1 'Ux
            dbOrigin(1) = 0 'Ux
            dbOrigin(2) = 0 'Ux
            dbOrigin(3) = 0 'Vx
            dbOrigin(4) = 1 'Vx
            dbOrigin(5) = 0 'Vx
            dbOrigin(6) = 0 'Wx
            dbOrigin(7) = 0 'Wx
            dbOrigin(8) = 1 'Wx
            dbOrigin(9) = 0 'Translationx
            dbOrigin(10) = 0 'Translationx
            dbOrigin(11) = 0 'Translationx
            'Scale
            dbOrigin(12) = 1
            dbOrigin(13) = 0
            dbOrigin(14) = 0
            dbOrigin(15) = 0
            ' The unit axes, zero translation and scale of 1 give a transform that maps every
            ' point onto itself, i.e. the model origin with its default axes.
            Return swMathUtil.CreateTransform(dbOrigin)

        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            ' Callers must check for Nothing before applying the transform.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Get Angle between two Faces with different positions (not a tangent)
    ''' </summary>
    ''' <param name="swMathUtility"></param>
    ''' <param name="swFirstFace"></param>
    ''' <param name="swSecondFace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAngleBetweenTwoFace(ByRef swMathUtility As MathUtility, ByRef swFirstFace As Face2, ByRef swSecondFace As Face2) As Double
        Try
            'Test if both faces is flat
            If CType(swFirstFace.GetSurface(), Surface).Identity <> swSurfaceTypes_e.PLANE_TYPE Then
                ' -1 lies outside the 0 to π range of Acos, so it cannot be mistaken for a real
                ' angle.
                Return -1
            End If
            If CType(swSecondFace.GetSurface(), Surface).Identity <> swSurfaceTypes_e.PLANE_TYPE Then
                Return -1
            End If
            'Get Normal Axis
            Dim swVectorFirstFace As MathVector
            Dim swVectorSecondFace As MathVector

            ' A planar face has a single normal, so Face2.Normal stands for the whole face; both
            ' normals are wrapped as MathVector to use Dot.
            Dim dbNuvecFace As Double() = swFirstFace.Normal
            Dim dbNuvecSecondFace As Double() = swSecondFace.Normal
            swVectorFirstFace = swMathUtility.CreateVector(dbNuvecFace)
            swVectorSecondFace = swMathUtility.CreateVector(dbNuvecSecondFace)

            ' Acos of the dot product gives the angle in radians; e.g. normals (0,0,1) and (1,0,0)
            ' give dot 0 and π/2 ≈ 1.5708, identical normals give 0, and parallel faces facing
            ' opposite ways give π, because normals rather than face orientation are compared.
            Return Math.Acos(swVectorFirstFace.Dot(swVectorSecondFace))
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            ' Errors and non-planar faces both return -1.
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' Return the inverse vector from swVector
    ''' </summary>
    ''' <param name="swMathUtility"></param>
    ''' <param name="swVector"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InverseVector(ByRef swMathUtility As MathUtility, swVector As MathVector) As MathVector
        Try

            ' Only the first three components are read and negated, so the result keeps its length
            ' and points the opposite way; e.g. (1,-2,0) becomes (-1,2,0).
            Dim dbArrayData As Double() = swVector.ArrayData
            Dim dbArrayDataIverse As Double() = {-dbArrayData(0), -dbArrayData(1), -dbArrayData(2)}

            Return swMathUtility.CreateVector(dbArrayDataIverse)
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            ' Nothing on failure, e.g. when ArrayData holds fewer than three values.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds an ordered collection of 3-element point arrays along a sketch segment: the curve is
    ''' tessellated between the segment's own end points, then any gap between consecutive points
    ''' wider than dbPrecision is filled with evenly spaced extra points, so no two neighbours end
    ''' up farther apart than dbPrecision.
    ''' </summary>
    Public Function GetTessPoints(ByVal swSegment As SketchSegment, ByVal dbPrecision As Double) As Microsoft.VisualBasic.Collection
        Dim swCurve As Curve
        Dim swSketchStartPoint As SketchPoint = Nothing
        Dim swSketchEndPoint As SketchPoint = Nothing

        Try
            swCurve = swSegment.GetCurve()
            Dim dbSketchStartPoint() As Double
            Dim dbSketchEndPoint() As Double

            Dim res As Double()
            Dim tessPtsColl As Microsoft.VisualBasic.Collection

            Dim point As Double()
            Dim lastPoint As Double()
            Dim distance As Double, destX As Double, destY As Double, destZ As Double
            Dim Ax As Double
            Dim Ay As Double
            Dim Az As Double
            Dim nbPoints As Integer
            Dim i As Integer


            ' GetTessPts needs explicit start and end positions; lines, arcs, ellipses and
            ' parabolas expose them directly, while a spline uses its first and last defining
            ' points.
            Select Case swSegment.GetType
                Case swSketchSegments_e.swSketchLINE
                    Dim swSketchLine As SketchLine
                    swSketchLine = swSegment
                    swSketchStartPoint = swSketchLine.GetStartPoint2
                    swSketchEndPoint = swSketchLine.GetEndPoint2

                Case swSketchSegments_e.swSketchARC
                    Dim swSketchArc As SketchArc
                    swSketchArc = swSegment
                    swSketchStartPoint = swSketchArc.GetStartPoint2
                    swSketchEndPoint = swSketchArc.GetEndPoint2

                Case swSketchSegments_e.swSketchSPLINE
                    Dim swSketchSpline As SketchSpline
                    swSketchSpline = swSegment
                    Dim SketchPoints() As Object
                    SketchPoints = swSketchSpline.GetPoints2
                    swSketchStartPoint = SketchPoints(0)
                    swSketchEndPoint = SketchPoints(SketchPoints.Length - 1)

                Case swSketchSegments_e.swSketchELLIPSE
                    Dim swSketchEllipse As SketchEllipse
                    swSketchEllipse = swSegment
                    swSketchStartPoint = swSketchEllipse.GetStartPoint2
                    swSketchEndPoint = swSketchEllipse.GetEndPoint2

                Case swSketchSegments_e.swSketchPARABOLA
                    Dim swSketchParabola As SketchParabola
                    swSketchParabola = swSegment
                    swSketchStartPoint = swSketchParabola.GetStartPoint2
                    swSketchEndPoint = swSketchParabola.GetEndPoint2
            End Select

            ' Any other segment type, such as text, leaves both points Nothing, so reading X here
            ' throws and the method logs the error and returns Nothing.
            dbSketchStartPoint = {swSketchStartPoint.X, swSketchStartPoint.Y, swSketchStartPoint.Z}
            dbSketchEndPoint = {swSketchEndPoint.X, swSketchEndPoint.Y, swSketchEndPoint.Z}
            ' The result is a flat array of coordinates, three per point, computed at chord and
            ' length tolerances of 1E-07.
            res = swCurve.GetTessPts(1E-07, 1E-07, dbSketchStartPoint, dbSketchEndPoint)
            ' VB Collection, indexed from 1; items are added without keys, so repeated points are
            ' allowed.
            tessPtsColl = New Microsoft.VisualBasic.Collection

            'Create Array for lastLoop
            lastPoint = New Double() {}

            ' Steps through the flat array one triple at a time; the res.Length - 3 bound keeps
            ' the last triple within the array.
            For PointCounter As Integer = 0 To res.Length - 3 Step 3
                point = New Double() {res(PointCounter), res(PointCounter + 1), res(PointCounter + 2)}

                'Test if Point already exist
                If tessPtsColl.Count > 0 Then
                    'Get Distance between p1_1 and p_1
                    Ax = point(0) - lastPoint(0)
                    Ay = point(1) - lastPoint(1)
                    Az = point(2) - lastPoint(2)
                    distance = Math.Sqrt((Ax ^ 2 + Ay ^ 2 + Az ^ 2))
                    If distance > dbPrecision Then
                        ' Worked example: distance 0.25 with dbPrecision 0.1 gives CInt(2.5) = 2
                        ' under banker's rounding, so nbPoints is 3 and two points are inserted at
                        ' 1/3 and 2/3 of the gap, about 0.083 apart. Since nbPoints is always at
                        ' least distance/dbPrecision + 0.5, the spacing stays below dbPrecision.
                        nbPoints = CInt(distance / dbPrecision) + 1
                        For i = 1 To nbPoints - 1
                            ' Intermediate points are interpolated linearly from lastPoint; the
                            ' tessellation point itself is added after this loop, which is why i
                            ' stops at nbPoints - 1.
                            destX = lastPoint(0) + (Ax / nbPoints * i)
                            destY = lastPoint(1) + (Ay / nbPoints * i)
                            destZ = lastPoint(2) + (Az / nbPoints * i)
                            tessPtsColl.Add(New Double() {destX, destY, destZ}, Nothing, Nothing, Nothing)
                        Next
                    End If
                End If
                'Add Point to the Collection
                tessPtsColl.Add(point, Nothing, Nothing, Nothing)
                ' lastPoint tracks the latest tessellation point, not an inserted one, so each gap
                ' is measured between consecutive points from GetTessPts.
                lastPoint = point
            Next

            Return tessPtsColl

        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    Public Function GetSketchSegmentName(ByVal swSketchSegment As SketchSegment) As String
        If swSketchSegment Is Nothing Then Return ""
        ' GetID returns an integer array whose second entry supplies the number appended to the
        ' type label; e.g. a line with ID (3, 12) is named Line12.
        Dim stNummer As String = CType(swSketchSegment.GetID, Integer())(1)
        Select Case swSketchSegment.GetType
            Case swSketchSegments_e.swSketchARC
                Return "Arc" & stNummer
            Case swSketchSegments_e.swSketchELLIPSE
                Return "Ellipse" & stNummer
            Case swSketchSegments_e.swSketchLINE
                Return "Line" & stNummer
            Case swSketchSegments_e.swSketchPARABOLA
                Return "Parabola" & stNummer
            Case swSketchSegments_e.swSketchSPLINE
                ' Spline names start with lowercase spline, so a lookup through GetSegmentByName
                ' has to use that spelling.
                Return "spline" & stNummer
            Case swSketchSegments_e.swSketchTEXT
                Return "Text" & stNummer
            Case Else
                ' Every unlisted type gets the generic Segment label.
                Return "Segment" & stNummer
        End Select
    End Function

    ''' <summary>
    ''' Get the Segment attached to swThisSketchSegment
    ''' blUp: Get the Segment attached to the UP point of the sketchsegment?
    ''' </summary>
    ''' <param name="swDoc"></param>
    ''' <param name="swThisSketchSegment"></param>
    ''' <param name="blUp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAttachedSegment(ByRef swDoc As ModelDoc2, ByRef swThisSketchSegment As SketchSegment, ByVal blUp As Boolean) As SketchSegment
        Dim swAllSketchSegments As Array
        ' Candidates are all segments of the same sketch; this call sits outside the Try, so an
        ' exception here reaches the caller instead of the log.
        swAllSketchSegments = swThisSketchSegment.GetSketch.GetSketchSegments()
        Try
            Dim swTempSketchSegment As SketchSegment
            Dim swSketchLine As SketchLine
            Dim swArcSeg As SketchArc
            Dim swStart As SketchPoint
            Dim swEnd As SketchPoint

            Dim swTempSeg As SketchPoint
            ' blUp picks this segment's end point, otherwise its start point; only lines and arcs
            ' are handled, and any other type returns Nothing.
            Select Case swThisSketchSegment.GetType
                Case swSketchSegments_e.swSketchLINE
                    swSketchLine = swThisSketchSegment
                    If blUp = True Then
                        swTempSeg = swSketchLine.GetEndPoint2
                    Else
                        swTempSeg = swSketchLine.GetStartPoint2
                    End If

                Case swSketchSegments_e.swSketchARC
                    swArcSeg = swThisSketchSegment
                    If blUp = True Then
                        swTempSeg = swArcSeg.GetEndPoint2
                    Else
                        swTempSeg = swArcSeg.GetStartPoint2
                    End If
                Case Else
                    swTempSeg = Nothing
            End Select
            If swTempSeg Is Nothing Then Return Nothing

            ' The first matching segment in sketch order wins; segments in the current selection
            ' and the given segment itself are skipped, so a caller can exclude segments by
            ' selecting them.
            For Each swTempSketchSegment In swAllSketchSegments
                If Not IsSelected(swDoc, swTempSketchSegment) Then
                    Select Case swTempSketchSegment.GetType
                        Case swSketchSegments_e.swSketchLINE
                            swSketchLine = swTempSketchSegment
                            swStart = swSketchLine.GetStartPoint2
                            swEnd = swSketchLine.GetEndPoint2
                        Case swSketchSegments_e.swSketchARC
                            swArcSeg = swTempSketchSegment
                            swStart = swArcSeg.GetStartPoint2
                            swEnd = swArcSeg.GetEndPoint2
                        Case Else
                            swStart = Nothing
                            swEnd = Nothing
                    End Select

                    If Not swTempSketchSegment Is swThisSketchSegment Then
                        ' The returned neighbour always continues in the chain's direction: going
                        ' up, a neighbour starting at the shared point fits as is, while one
                        ' ending there is reversed through InverseSegment, which deletes and
                        ' recreates it; going down, the roles swap. E.g. with blUp and this line
                        ' ending at (1,0), a line from (1,0) to (2,0) is returned unchanged and a
                        ' line from (2,0) to (1,0) is rebuilt from (1,0) to (2,0).
                        If blUp Then
                            If IsSamePoint(swTempSeg, swStart) Then
                                Return swTempSketchSegment
                            ElseIf IsSamePoint(swTempSeg, swEnd) Then
                                Return InverseSegment(swDoc, swTempSketchSegment)
                            End If
                        Else
                            If IsSamePoint(swTempSeg, swStart) Then
                                Return InverseSegment(swDoc, swTempSketchSegment)
                            ElseIf IsSamePoint(swTempSeg, swEnd) Then
                                Return swTempSketchSegment
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

        ' Nothing when no segment shares the point or an error occurred.
        Return Nothing
    End Function

    Public Function IsSelected(ByRef swDoc As ModelDoc2, ByVal swSketchSegment As SketchSegment) As Boolean
        Try
            Dim swSketch As Sketch
            swSketch = swSketchSegment.GetSketch

            Dim swSelMgr As SelectionMgr
            swSelMgr = swDoc.SelectionManager

            Dim iLoop As Integer
            Dim iTotSels As Integer
            iTotSels = swSelMgr.GetSelectedObjectCount2(0)
            If iTotSels = 0 Then Return False

            Dim swCurrentSegment As Object
            ' Selection indices start at 1, hence the loop bounds; each selected object is
            ' compared with the segment by reference.
            For iLoop = 1 To iTotSels
                swCurrentSegment = swSelMgr.GetSelectedObject6(iLoop, 0)
                If swCurrentSegment Is swSketchSegment Then Return True
            Next
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return False
    End Function

    Public Function IsSamePoint(ByVal swSketchPoint1 As SketchPoint, ByVal swSketchPoint2 As SketchPoint) As Boolean
        Dim blIsSamePoint As Boolean
        Try
            blIsSamePoint = True
            ' A missing point never matches, which lets callers pass the Nothing end points of
            ' unsupported segment types.
            If swSketchPoint1 Is Nothing Or swSketchPoint2 Is Nothing Then
                Return False
            End If
            ' Points match when X and Y agree after rounding to 4 decimals; Z is not compared.
            ' E.g. X values 0.12344 and 0.12341 both round to 0.1234 and match, while 0.12346
            ' rounds to 0.1235 and does not.
            If Math.Round(swSketchPoint1.X, 4) <> Math.Round(swSketchPoint2.X, 4) Then blIsSamePoint = False
            If Math.Round(swSketchPoint1.Y, 4) <> Math.Round(swSketchPoint2.Y, 4) Then blIsSamePoint = False
            Return blIsSamePoint
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Inverse the Start and End point of the SketchSegment
    ''' </summary>
    ''' <param name="swDoc"></param>
    ''' <param name="swSketchSegment"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InverseSegment(ByRef swDoc As ModelDoc2, ByRef swSketchSegment As SketchSegment) As SketchSegment
        Try
            ' Construction geometry is left alone and yields Nothing, which GetAttachedSegment
            ' then hands back to its own caller.
            If swSketchSegment.ConstructionGeometry Then Return Nothing
            Dim swSkMgr As SketchManager
            Dim swSketch As Sketch

            swSkMgr = swDoc.SketchManager
            swSketch = swSketchSegment.GetSketch
            Dim blConstructionGeometry As Boolean = swSketchSegment.ConstructionGeometry
            Dim swStart As SketchPoint = Nothing
            Dim swEnd As SketchPoint = Nothing
            Dim swCenter As SketchPoint = Nothing
            Dim dbStart(2) As Double
            Dim dbEnd(2) As Double
            Dim dbCenter(2) As Double

            Select Case swSketchSegment.GetType
                Case swSketchSegments_e.swSketchARC
                    Dim swSegment As SketchArc
                    Dim intClockWise As Short
                    swSegment = swSketchSegment
                    ' The rotation direction is saved before deletion so the recreated arc can
                    ' take the opposite one.
                    intClockWise = swSegment.GetRotationDir


                    swStart = swSegment.GetStartPoint2
                    swEnd = swSegment.GetEndPoint2
                    swCenter = swSegment.GetCenterPoint2

                    dbStart(0) = swStart.X
                    dbStart(1) = swStart.Y
                    dbStart(2) = swStart.Z

                    dbEnd(0) = swEnd.X
                    dbEnd(1) = swEnd.Y
                    dbEnd(2) = swEnd.Z

                    dbCenter(0) = swCenter.X
                    dbCenter(1) = swCenter.Y
                    dbCenter(2) = swCenter.Z

                    ' Select(False) replaces the current selection, so EditDelete removes only
                    ' this segment.
                    swSketchSegment.Select(False)
                    swDoc.EditDelete()



                    ' Swapping start and end alone would trace the complementary arc; flipping the
                    ' direction (1 becomes -1, any other value 1) keeps the same curve, only
                    ' traversed the other way.
                    If intClockWise = 1 Then
                        intClockWise = -1
                    Else
                        intClockWise = 1
                    End If
                    ' The new arc is stored in the ByRef parameter, so the caller's variable now
                    ' refers to the recreated segment.
                    swSketchSegment = swDoc.CreateArc2(dbCenter(0), dbCenter(1), dbCenter(2), dbEnd(0), dbEnd(1), dbEnd(2), dbStart(0), dbStart(1), dbStart(2), intClockWise)
                ' For ellipses, parabolas and splines only the end points are read; no geometry is
                ' recreated and the same segment is returned unchanged.
                Case swSketchSegments_e.swSketchELLIPSE
                    Dim swSegment As SketchEllipse
                    swSegment = swSketchSegment
                    swStart = swSegment.GetStartPoint2
                    swEnd = swSegment.GetEndPoint2

                Case swSketchSegments_e.swSketchLINE
                    Dim swSegment As SketchLine
                    swSegment = swSketchSegment
                    swStart = swSegment.GetStartPoint2
                    swEnd = swSegment.GetEndPoint2

                    dbStart(0) = swStart.X
                    dbStart(1) = swStart.Y
                    dbStart(2) = swStart.Z

                    dbEnd(0) = swEnd.X
                    dbEnd(1) = swEnd.Y
                    dbEnd(2) = swEnd.Z

                    swSketchSegment.Select(False)
                    swDoc.EditDelete()

                    ' The line is recreated from the old end point to the old start point, again
                    ' replacing the caller's reference.
                    swSketchSegment = swDoc.CreateLine2(dbEnd(0), dbEnd(1), dbEnd(2), dbStart(0), dbStart(1), dbStart(2))
                Case swSketchSegments_e.swSketchPARABOLA
                    Dim swSegment As SketchParabola
                    swSegment = swSketchSegment
                    swStart = swSegment.GetStartPoint2
                    swEnd = swSegment.GetEndPoint2
                Case swSketchSegments_e.swSketchSPLINE
                    Dim swSegment As SketchSpline
                    swSegment = swSketchSegment
                    Dim swPoints() As Object
                    swPoints = swSegment.GetPoints2
                    swStart = swPoints(LBound(swPoints))
                    swEnd = swPoints(UBound(swPoints))
                Case Else
                    Return Nothing
            End Select

            ' The construction flag read before deletion is applied to the resulting segment.
            swSketchSegment.ConstructionGeometry = blConstructionGeometry

            Return swSketchSegment

        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function

    Public Function GetSegmentByName(ByRef swSketch As Sketch, ByVal stSketchSegment As String) As SketchSegment

        Try
            ' Linear scan in sketch order returning the first segment whose GetSketchSegmentName
            ' result equals the given name; Nothing if none matches or an error occurs.
            For Each swSketchSegment As SketchSegment In CType(swSketch.GetSketchSegments, Array)
                If GetSketchSegmentName(swSketchSegment) = stSketchSegment Then
                    Return swSketchSegment
                End If
            Next
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function

    Public Function GetEndPoints(ByRef swSketchSegment As SketchSegment) As Array
        ' Two-slot result: index 0 holds the start point, index 1 the end point.
        Dim swEndPoints(1) As SketchPoint

        Try
            ' Ellipses, text and any other unlisted type leave both slots Nothing; after an error
            ' the slots filled so far are returned rather than Nothing.
            Select Case swSketchSegment.GetType
                Case swSketchSegments_e.swSketchLINE
                    Dim swSketchLine As SketchLine = swSketchSegment
                    swEndPoints(0) = swSketchLine.GetStartPoint2
                    swEndPoints(1) = swSketchLine.GetEndPoint2

                Case swSketchSegments_e.swSketchARC
                    Dim swSketchArc As SketchArc = swSketchSegment
                    swEndPoints(0) = swSketchArc.GetStartPoint2
                    swEndPoints(1) = swSketchArc.GetEndPoint2

                Case swSketchSegments_e.swSketchPARABOLA
                    Dim swSketchParabola As SketchParabola = swSketchSegment
                    swEndPoints(0) = swSketchParabola.GetStartPoint2
                    swEndPoints(1) = swSketchParabola.GetEndPoint2

                Case swSketchSegments_e.swSketchSPLINE
                    Dim swSketchSpline As SketchSpline = swSketchSegment
                    Dim SketchPoints() As Object
                    SketchPoints = swSketchSpline.GetPoints2
                    ' A spline's first and last defining points serve as its end points.
                    swEndPoints(0) = SketchPoints(0)
                    swEndPoints(1) = SketchPoints(SketchPoints.Length - 1)
            End Select
        Catch ex As Exception
            GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return swEndPoints
    End Function

End Class
End Namespace
