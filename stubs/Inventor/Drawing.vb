' Stand-in for Inventor (a CAD system that this machine lacks): drawings, their sheets, views, edges,
' dimensions and the selection. Positions are sheet centimetres, stored in the drawing's XML.

Public Enum DrawingViewTypeEnum
    kStandardDrawingViewType
    kProjectedDrawingViewType
    kDetailDrawingViewType
End Enum

Public Enum CurveTypeEnum
    kLineSegmentCurve
    kCircularArcCurve
End Enum

Public Enum PointIntentEnum
    kStartPointIntent
    kEndPointIntent
End Enum

Public Enum DimensionTypeEnum
    kHorizontalDimensionType
    kVerticalDimensionType
    kAlignedDimensionType
End Enum

Public Class DrawingDocument
    Inherits Document

    Friend Sub New(ByVal xml As XDocument, ByVal path As String)
        MyBase.New(xml, path, DocumentTypeEnum.kDrawingDocumentObject)
    End Sub

    Public ReadOnly Property ActiveSheet As Sheet
        Get
            Return New Sheet(Xml.Root.Element("sheet"))
        End Get
    End Property

    ''' <summary>What the drawing file marks as selected (selected="true"), in file order.</summary>
    Public ReadOnly Property SelectSet As SelectSet
        Get
            Return New SelectSet(Xml.Root.Descendants().Where(Function(e) e.@selected = "true").Select(AddressOf Selected))
        End Get
    End Property

    Private Shared Function Selected(ByVal el As XElement) As Object
        If el.Name = "curve" Then Return New DrawingCurveSegment(New DrawingCurve(el))
        Return DrawingDimension.Wrap(el)
    End Function
End Class

Public Class SelectSet
    Inherits ItemList(Of Object)

    Friend Sub New(ByVal items As IEnumerable(Of Object))
        MyBase.New(items)
    End Sub
End Class

Friend Module SheetXml
    Function GetPoint(ByVal el As XElement, ByVal suffix As String) As Point2d
        Return New Point2d With {.X = CDbl(el.Attribute("x" & suffix)), .Y = CDbl(el.Attribute("y" & suffix))}
    End Function

    Sub SetPoint(ByVal el As XElement, ByVal suffix As String, ByVal point As Point2d)
        el.SetAttributeValue("x" & suffix, point.X)
        el.SetAttributeValue("y" & suffix, point.Y)
    End Sub
End Module

Public Class Sheet
    Private ReadOnly El As XElement

    Friend Sub New(ByVal el As XElement)
        Me.El = el
    End Sub

    Public ReadOnly Property DrawingViews As DrawingViews
        Get
            Return New DrawingViews(El.Elements("view").Select(Function(e) New DrawingView(e)))
        End Get
    End Property

    Public ReadOnly Property DrawingDimensions As DrawingDimensions
        Get
            Return New DrawingDimensions(El)
        End Get
    End Property

    Public Function CreateGeometryIntent(ByVal Geometry As DrawingCurve, ByVal Intent As PointIntentEnum) As GeometryIntent
        Return New GeometryIntent(Geometry, Intent)
    End Function
End Class

Public Class DrawingViews
    Inherits ItemList(Of DrawingView)

    Friend Sub New(ByVal items As IEnumerable(Of DrawingView))
        MyBase.New(items)
    End Sub
End Class

Public Class DrawingView
    Private ReadOnly El As XElement

    Friend Sub New(ByVal el As XElement)
        Me.El = el
    End Sub

    Public ReadOnly Property ViewType As DrawingViewTypeEnum
        Get
            Return [Enum].Parse(GetType(DrawingViewTypeEnum), El.@type)
        End Get
    End Property

    Public Property ScaleString As String
        Get
            Return El.@scale
        End Get
        Set(ByVal value As String)
            El.@scale = value
        End Set
    End Property

    ''' <summary>True for a view that takes its scale from its base view.</summary>
    Public ReadOnly Property ScaleFromBase As Boolean
        Get
            Return El.@scalefrombase = "true"
        End Get
    End Property

    Public ReadOnly Property HasOriginIndicator As Boolean
        Get
            Return El.@originindicator = "true"
        End Get
    End Property

    Public ReadOnly Property Left As Double
        Get
            Return CDbl(El.Attribute("left"))
        End Get
    End Property

    Public ReadOnly Property Top As Double
        Get
            Return CDbl(El.Attribute("top"))
        End Get
    End Property
End Class

''' <summary>An edge of a view, from (x1, y1) to (x2, y2).</summary>
Public Class DrawingCurve
    Friend ReadOnly El As XElement

    Friend Sub New(ByVal el As XElement)
        Me.El = el
    End Sub

    Public ReadOnly Property CurveType As CurveTypeEnum
        Get
            Return [Enum].Parse(GetType(CurveTypeEnum), El.@type)
        End Get
    End Property

    Public ReadOnly Property StartPoint As Point2d
        Get
            Return GetPoint(El, "1")
        End Get
    End Property

    Public ReadOnly Property EndPoint As Point2d
        Get
            Return GetPoint(El, "2")
        End Get
    End Property

    Public ReadOnly Property Parent As DrawingView
        Get
            Return New DrawingView(El.Parent)
        End Get
    End Property
End Class

Public Class DrawingCurveSegment
    Friend Sub New(ByVal parent As DrawingCurve)
        Me.Parent = parent
    End Sub

    Public ReadOnly Property Parent As DrawingCurve
End Class

''' <summary>One end of an edge, to which a dimension is bound.</summary>
Public Class GeometryIntent
    Friend ReadOnly Point As Point2d
    Friend ReadOnly Binding As String

    Friend Sub New(ByVal curve As DrawingCurve, ByVal intent As PointIntentEnum)
        Point = If(intent = PointIntentEnum.kStartPointIntent, curve.StartPoint, curve.EndPoint)
        Binding = curve.El.@id & " " & intent.ToString()
    End Sub
End Class

''' <summary>The dimensions of a sheet, in file order.</summary>
Public Class DrawingDimensions
    Inherits ItemList(Of DrawingDimension)
    Private ReadOnly SheetEl As XElement

    Friend Sub New(ByVal sheetEl As XElement)
        MyBase.New(sheetEl.Elements("dimension").Select(AddressOf DrawingDimension.Wrap))
        Me.SheetEl = sheetEl
    End Sub

    Public ReadOnly Property GeneralDimensions As GeneralDimensions
        Get
            Return New GeneralDimensions(SheetEl)
        End Get
    End Property

    Public ReadOnly Property OrdinateDimensions As OrdinateDimensions
        Get
            Return New OrdinateDimensions()
        End Get
    End Property
End Class

Public Class OrdinateDimensions
End Class

Public Class GeneralDimensions
    Private ReadOnly SheetEl As XElement

    Friend Sub New(ByVal sheetEl As XElement)
        Me.SheetEl = sheetEl
    End Sub

    ''' <summary>Adds a linear dimension of the given kind between the two intents' points, its text at TextOrigin.</summary>
    Public Function AddLinear(ByVal TextOrigin As Point2d, ByVal IntentOne As GeometryIntent, ByVal IntentTwo As GeometryIntent,
                              Optional ByVal DimensionType As DimensionTypeEnum = DimensionTypeEnum.kAlignedDimensionType,
                              Optional ByVal Flag As Boolean = True) As LinearGeneralDimension
        Dim el As New XElement("dimension", New XAttribute("kind", "linear"), New XAttribute("type", DimensionType.ToString()),
                               New XAttribute("on1", IntentOne.Binding), New XAttribute("on2", IntentTwo.Binding))
        SetPoint(el, "1", IntentOne.Point)
        SetPoint(el, "2", IntentTwo.Point)
        SetPoint(el, "t", TextOrigin)
        SheetEl.Add(el)
        Return New LinearGeneralDimension(el)
    End Function
End Class

''' <summary>A dimension of a kind the stand-in does not measure (e.g. ordinate): its text stays where it is.</summary>
Public Class DrawingDimension
    Protected ReadOnly El As XElement

    Friend Sub New(ByVal el As XElement)
        Me.El = el
    End Sub

    Friend Shared Function Wrap(ByVal el As XElement) As DrawingDimension
        Select Case el.@kind
            Case "linear"
                Return New LinearGeneralDimension(el)
            Case "angular"
                Return New AngularGeneralDimension(el)
        End Select
        Return New DrawingDimension(el)
    End Function

    Public ReadOnly Property Text As DimensionText
        Get
            Return New DimensionText(El)
        End Get
    End Property

    Public Overridable Sub CenterText()
    End Sub
End Class

Public Class DimensionText
    Private ReadOnly El As XElement

    Friend Sub New(ByVal el As XElement)
        Me.El = el
    End Sub

    Public Property Origin As Point2d
        Get
            Return GetPoint(El, "t")
        End Get
        Set(ByVal value As Point2d)
            SetPoint(El, "t", value)
        End Set
    End Property
End Class

''' <summary>Measures from (x1, y1) to (x2, y2): horizontally, vertically or along the line between them.</summary>
Public Class LinearGeneralDimension
    Inherits DrawingDimension

    Friend Sub New(ByVal el As XElement)
        MyBase.New(el)
    End Sub

    ''' <summary>Moves the text to the middle of the two points along what the dimension measures.</summary>
    Public Overrides Sub CenterText()
        Dim a = GetPoint(El, "1"), b = GetPoint(El, "2"), t = Text.Origin
        Select Case El.@type
            Case DimensionTypeEnum.kHorizontalDimensionType.ToString()
                t.X = (a.X + b.X) / 2
            Case DimensionTypeEnum.kVerticalDimensionType.ToString()
                t.Y = (a.Y + b.Y) / 2
            Case Else
                ' Aligned: onto the perpendicular bisector of the two points, at the same distance from their line.
                Dim dx = b.X - a.X, dy = b.Y - a.Y
                Dim along = ((t.X - (a.X + b.X) / 2) * dx + (t.Y - (a.Y + b.Y) / 2) * dy) / (dx * dx + dy * dy)
                t.X -= along * dx
                t.Y -= along * dy
        End Select
        Text.Origin = t
    End Sub
End Class

''' <summary>Measures the angle at vertex (xc, yc) between the arms through (x1, y1) and (x2, y2).</summary>
Public Class AngularGeneralDimension
    Inherits DrawingDimension

    Friend Sub New(ByVal el As XElement)
        MyBase.New(el)
    End Sub

    ''' <summary>Moves the text onto the bisector of the angle, at the same distance from the vertex.</summary>
    Public Overrides Sub CenterText()
        Dim c = GetPoint(El, "c"), a = GetPoint(El, "1"), b = GetPoint(El, "2"), t = Text.Origin
        Dim la = Math.Sqrt((a.X - c.X) ^ 2 + (a.Y - c.Y) ^ 2), lb = Math.Sqrt((b.X - c.X) ^ 2 + (b.Y - c.Y) ^ 2)
        Dim ux = (a.X - c.X) / la + (b.X - c.X) / lb, uy = (a.Y - c.Y) / la + (b.Y - c.Y) / lb
        Dim scale = Math.Sqrt((t.X - c.X) ^ 2 + (t.Y - c.Y) ^ 2) / Math.Sqrt(ux * ux + uy * uy)
        Text.Origin = New Point2d With {.X = c.X + ux * scale, .Y = c.Y + uy * scale}
    End Sub
End Class
