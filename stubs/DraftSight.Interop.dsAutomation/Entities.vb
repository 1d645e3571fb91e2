' Stand-in for the 2D CAD program's drawing entities: each is an element of the drawing's XML
' text file (<Entity type="Line" color="r,g,b" text="" x="" y="" z=""/> inside a sheet), with
' the colour and text the project's code reads and sets.
Imports System.Xml.Linq

Namespace DraftSight.Interop.dsAutomation

    Public Enum dsObjectType_e
        dsAttributeDefinitionType
        dsAttributeInstanceType
        dsBlockInstanceType
        dsCircleType
        dsCircleArcType
        dsEllipseArcType
        dsEmbeddedObjectType
        dsFaceType
        dsGeneralDimensionType
        dsHatchType
        dsInfiniteLineType
        dsLayerType
        dsLeaderType
        dsLineType
        dsNoteType
        dsPointType
        dsPolyFaceMeshType
        dsPolyLineType
        dsPolyLine3DType
        dsPolygonMeshType
        dsRayType
        dsRegionType
        dsRichLineType
        dsRichLineStyleType
        dsShapeType
        dsSimpleNoteType
        dsSolidType
        dsSolidBackgroundType
        dsSplineType
        dsTableType
        dsToleranceType
        dsTraceType
        dsViewportType
    End Enum

    Public Interface IAttributeDefinition
        Property Color As Color
    End Interface

    Public Interface IAttributeInstance
        Property Color As Color
    End Interface

    Public Interface IBlockInstance
        Property Color As Color
    End Interface

    Public Interface ICircle
        Property Color As Color
    End Interface

    Public Interface ICircleArc
        Property Color As Color
    End Interface

    Public Interface IEllipseArc
        Property Color As Color
    End Interface

    Public Interface IEmbeddedObject
        Property Color As Color
    End Interface

    Public Interface IFace
        Property Color As Color
    End Interface

    Public Interface IGeneralDimension
        Property Color As Color
    End Interface

    Public Interface IHatch
        Property Color As Color
    End Interface

    Public Interface IInfiniteLine
        Property Color As Color
    End Interface

    Public Interface ILayer
        Property Color As Color
    End Interface

    Public Interface ILeader
        Property Color As Color
    End Interface

    Public Interface ILine
        Property Color As Color
    End Interface

    Public Interface INote
        Property Color As Color
        ReadOnly Property Text As String
        Sub GetPosition(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
    End Interface

    Public Interface IPoint
        Property Color As Color
    End Interface

    Public Interface IPolyFaceMesh
        Property Color As Color
    End Interface

    Public Interface IPolyLine
        Property Color As Color
    End Interface

    Public Interface IPolyLine3D
        Property Color As Color
    End Interface

    Public Interface IPolygonMesh
        Property Color As Color
    End Interface

    Public Interface IRay
        Property Color As Color
    End Interface

    Public Interface IRegion
        Property Color As Color
    End Interface

    Public Interface IRichLine
        Property Color As Color
    End Interface

    Public Interface IRichLineStyle
        Property Color As Color
    End Interface

    Public Interface IShape
        Property Color As Color
    End Interface

    Public Interface ISimpleNote
        Property Color As Color
        ReadOnly Property Contents As String
        Sub GetPosition(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
    End Interface

    Public Interface ISolid
        Property Color As Color
    End Interface

    Public Interface ISolidBackground
        Property Color As Color
    End Interface

    Public Interface ISpline
        Property Color As Color
    End Interface

    Public Interface ITable
        Property Color As Color
    End Interface

    Public Interface ITolerance
        Property Color As Color
    End Interface

    Public Interface ITrace
        Property Color As Color
    End Interface

    Public Interface IViewport
        Property Color As Color
    End Interface

    Public Class Color
        Public Property Red As Integer
        Public Property Green As Integer
        Public Property Blue As Integer

        Public Sub SetRGBColor(Red As Integer, Green As Integer, Blue As Integer)
            Me.Red = Red : Me.Green = Green : Me.Blue = Blue
        End Sub
    End Class

    ''' <summary>One entity of a sheet; it answers to the interface of its type.</summary>
    Friend Class Entity
        Implements IAttributeDefinition, IAttributeInstance, IBlockInstance, ICircle, ICircleArc, IEllipseArc, IEmbeddedObject, IFace, IGeneralDimension, IHatch, IInfiniteLine, ILayer, ILeader, ILine, INote, IPoint, IPolyFaceMesh, IPolyLine, IPolyLine3D, IPolygonMesh, IRay, IRegion, IRichLine, IRichLineStyle, IShape, ISimpleNote, ISolid, ISolidBackground, ISpline, ITable, ITolerance, ITrace, IViewport
        Friend ReadOnly Element As XElement

        Friend Sub New(element As XElement)
            Me.Element = element
        End Sub

        Friend ReadOnly Property Type As dsObjectType_e
            Get
                Dim t As dsObjectType_e
                [Enum].TryParse("ds" & CStr(Element.Attribute("type")) & "Type", True, t)
                Return t
            End Get
        End Property

        Public Property Color As Color Implements IAttributeDefinition.Color, IAttributeInstance.Color, IBlockInstance.Color, ICircle.Color, ICircleArc.Color, IEllipseArc.Color, IEmbeddedObject.Color, IFace.Color, IGeneralDimension.Color, IHatch.Color, IInfiniteLine.Color, ILayer.Color, ILeader.Color, ILine.Color, INote.Color, IPoint.Color, IPolyFaceMesh.Color, IPolyLine.Color, IPolyLine3D.Color, IPolygonMesh.Color, IRay.Color, IRegion.Color, IRichLine.Color, IRichLineStyle.Color, IShape.Color, ISimpleNote.Color, ISolid.Color, ISolidBackground.Color, ISpline.Color, ITable.Color, ITolerance.Color, ITrace.Color, IViewport.Color
            Get
                Dim p = If(CStr(Element.Attribute("color")), "0,0,0").Split(","c)
                Dim c As New Color()
                c.SetRGBColor(CInt(p(0)), CInt(p(1)), CInt(p(2)))
                Return c
            End Get
            Set(value As Color)
                Element.SetAttributeValue("color", value.Red & "," & value.Green & "," & value.Blue)
            End Set
        End Property

        Public ReadOnly Property Text As String Implements INote.Text, ISimpleNote.Contents
            Get
                Return If(CStr(Element.Attribute("text")), "")
            End Get
        End Property

        Public Sub GetPosition(ByRef X As Double, ByRef Y As Double, ByRef Z As Double) Implements INote.GetPosition, ISimpleNote.GetPosition
            X = CadDocumentFile.Number(Element, "x") : Y = CadDocumentFile.Number(Element, "y") : Z = CadDocumentFile.Number(Element, "z")
        End Sub
    End Class

End Namespace
