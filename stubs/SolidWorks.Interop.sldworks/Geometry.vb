' Stand-in for the CAD program's geometry objects: sketches drawn in a document (lines and arcs
' held in memory), points, curves, edges, faces and the vector maths the project's code calls.
' The stand-in document has no solid geometry of its own.
Imports SolidWorks.Interop.swconst

Namespace SolidWorks.Interop.sldworks

    Public Class SketchManager
        Friend ReadOnly ActiveSketch As New Sketch()

        Friend Function Add(segment As SketchSegment) As SketchSegment
            segment.Owner = ActiveSketch
            ActiveSketch.Segments.Add(segment)
            segment.Id = ActiveSketch.Segments.Count
            Return segment
        End Function
    End Class

    Public Class Sketch
        Friend ReadOnly Segments As New List(Of SketchSegment)

        Public Function GetSketchSegments() As Object
            Return Segments.ToArray()
        End Function
    End Class

    Public Class SketchPoint
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double

        Friend Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub
    End Class

    Public MustInherit Class SketchSegment
        Friend Owner As Sketch
        Friend Id As Integer
        Protected ReadOnly Kind As swSketchSegments_e
        Protected ReadOnly StartPoint As SketchPoint
        Protected ReadOnly EndPoint As SketchPoint

        Protected Sub New(kind As swSketchSegments_e, startPoint As SketchPoint, endPoint As SketchPoint)
            Me.Kind = kind
            Me.StartPoint = startPoint
            Me.EndPoint = endPoint
        End Sub

        Public Property ConstructionGeometry As Boolean

        Public Shadows Function [GetType]() As Integer
            Return Kind
        End Function

        Public Function GetSketch() As Sketch
            Return Owner
        End Function

        ''' <summary>{sketch, number}; the number is the one in the segment's name.</summary>
        Public Function GetID() As Object
            Return New Integer() {0, Id}
        End Function

        Public Function [Select](Append As Boolean) As Boolean
            ' Returns True without adding the segment to any selection, unlike SolidWorks, where
            ' Select puts the segment in the document's selection and replaces the earlier
            ' selection when Append is False.
            Return True
        End Function

        Public Function GetCurve() As Curve
            ' Every segment kind gets a straight curve between its start and end points here, so
            ' arcs, ellipses and splines measure as chords. In SolidWorks the curve follows the
            ' segment's actual shape.
            Return New Curve(StartPoint, EndPoint)
        End Function

        Public Function GetStartPoint2() As Object
            Return StartPoint
        End Function

        Public Function GetEndPoint2() As Object
            Return EndPoint
        End Function
    End Class

    Public Class SketchLine
        Inherits SketchSegment

        Friend Sub New(startPoint As SketchPoint, endPoint As SketchPoint)
            MyBase.New(swSketchSegments_e.swSketchLINE, startPoint, endPoint)
        End Sub
    End Class

    Public Class SketchArc
        Inherits SketchSegment
        Private ReadOnly center As SketchPoint
        Private ReadOnly direction As Integer

        Friend Sub New(center As SketchPoint, startPoint As SketchPoint, endPoint As SketchPoint, direction As Integer)
            MyBase.New(swSketchSegments_e.swSketchARC, startPoint, endPoint)
            Me.center = center
            Me.direction = direction
        End Sub

        Public Function GetCenterPoint2() As Object
            Return center
        End Function

        Public Function GetRotationDir() As Integer
            Return direction
        End Function
    End Class

    Public Class SketchEllipse
        Inherits SketchSegment

        Friend Sub New(startPoint As SketchPoint, endPoint As SketchPoint)
            MyBase.New(swSketchSegments_e.swSketchELLIPSE, startPoint, endPoint)
        End Sub
    End Class

    Public Class SketchParabola
        Inherits SketchSegment

        Friend Sub New(startPoint As SketchPoint, endPoint As SketchPoint)
            MyBase.New(swSketchSegments_e.swSketchPARABOLA, startPoint, endPoint)
        End Sub
    End Class

    Public Class SketchSpline
        Inherits SketchSegment
        Private ReadOnly points As SketchPoint()

        Friend Sub New(points As SketchPoint())
            MyBase.New(swSketchSegments_e.swSketchSPLINE, points.First(), points.Last())
            Me.points = points
        End Sub

        Public Function GetPoints2() As Object
            Return points
        End Function
    End Class

    ''' <summary>A straight curve between two points.</summary>
    Public Class Curve
        Private ReadOnly a As SketchPoint
        Private ReadOnly b As SketchPoint

        Friend Sub New(a As SketchPoint, b As SketchPoint)
            Me.a = a
            Me.b = b
        End Sub

        ''' <summary>Length between parameters 0 (start) and 1 (end).</summary>
        Public Function GetLength2(StartParam As Double, EndParam As Double) As Double
            Dim d = Math.Sqrt((b.X - a.X) ^ 2 + (b.Y - a.Y) ^ 2 + (b.Z - a.Z) ^ 2)
            Return d * Math.Abs(EndParam - StartParam)
        End Function

        ''' <summary>The points from Start to End, flat x, y, z.</summary>
        Public Function GetTessPts(ChordTolerance As Double, LengthTolerance As Double, StartPoint As Object, EndPoint As Object) As Object
            Dim s = CType(StartPoint, Double()), e = CType(EndPoint, Double())
            ' Both tolerances are ignored, and only the two given points come back. SolidWorks
            ' instead returns the points of a tessellation along the curve between them.
            Return New Double() {s(0), s(1), s(2), e(0), e(1), e(2)}
        End Function
    End Class

    Public Class Edge
        Private ReadOnly curve As Curve

        Friend Sub New(curve As Curve)
            Me.curve = curve
        End Sub

        Public Function GetCurve() As Object
            Return curve
        End Function

        ''' <summary>{start x, y, z, end x, y, z, start parameter, end parameter, ...}.</summary>
        Public Function GetCurveParams2() As Object
            ' This array is fixed: zero start and end points and parameters 0 to 1, whatever the
            ' edge's curve. SolidWorks fills it from the edge itself.
            Return New Double() {0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0}
        End Function

        Public Function GetTangentEdges() As Object
            Return Nothing
        End Function
    End Class

    Public Class Surface
        Public Property Identity As Integer
    End Class

    Public Class Face2
        Private ReadOnly surface As Surface
        Public ReadOnly Property Normal As Object

        Friend Sub New(surface As Surface, normal As Double())
            Me.surface = surface
            Me.Normal = normal
        End Sub

        Public Function GetSurface() As Object
            Return surface
        End Function
    End Class

    Public Class MathUtility
        Public Function CreateVector(ArrayDataIn As Object) As Object
            Return New MathVector(CType(ArrayDataIn, Double()))
        End Function

        Public Function CreateTransform(ArrayDataIn As Object) As Object
            Return New MathTransform(CType(ArrayDataIn, Double()))
        End Function
    End Class

    Public Class MathVector
        Public Property ArrayData As Object

        Friend Sub New(data As Double())
            ArrayData = data
        End Sub

        Public Function Dot(VectorObjIn As MathVector) As Double
            Dim a = CType(ArrayData, Double()), b = CType(VectorObjIn.ArrayData, Double())
            Return a(0) * b(0) + a(1) * b(1) + a(2) * b(2)
        End Function
    End Class

    Public Class MathTransform
        Public Property ArrayData As Object

        Friend Sub New(data As Double())
            ArrayData = data
        End Sub
    End Class

End Namespace
