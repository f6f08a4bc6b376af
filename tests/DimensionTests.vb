''' <summary>Jobs J8 to J10: centring, aligning and creating drawing dimensions.</summary>
Public Class DimensionTests
    Inherits FormTest

    ''' <summary>
    ''' The active document is closed first because Documents.Open reuses an open document's XML as
    ''' it is in memory, so only a reload sees the selection just written to the file.
    ''' </summary>
    Private Sub OpenDrawingSelecting(ByVal ParamArray ids As String())
        If Session.ActiveDocument IsNot Nothing Then Session.ActiveDocument.Close()
        SelectInFile("platte.idw", ids)
        Open("platte.idw")
    End Sub

    Private Function Dimensions() As List(Of XElement)
        Return Saved().Element("sheet").Elements("dimension").ToList()
    End Function

    Private Shared Function Text(ByVal dimension As XElement) As Double()
        Return {CDbl(dimension.Attribute("xt")), CDbl(dimension.Attribute("yt"))}
    End Function

    <Fact>
    Public Sub Zentrieren_MovesLinearAndAngularTextsToTheirMiddleOnly()
        Open("platte.idw")
        Click("bt_bemzentrieren")
        Dim d = Dimensions()
        Assert.Equal({11.0, 8.0}, Text(d(0)))
        Dim aligned = Text(d(1)) ' between (18, 10) and (20, 18): onto the perpendicular bisector
        ' The perpendicular bisector runs through the midpoint (19, 14) across the direction (2,
        ' 8), so the text's offset from the midpoint must have a zero dot product with (2, 8). The
        ' 9 is the number of decimal places compared.
        Assert.Equal(0, (aligned(0) - 19) * 2 + (aligned(1) - 14) * 8, 9)
        Dim angular = Text(d(2)) ' right angle at (18, 10): onto its bisector, as far from the vertex as before
        ' A text √90 from the vertex lies on the 45° bisector, √45 along each axis.
        Assert.Equal(18 + Math.Sqrt(45), angular(0), 9)
        Assert.Equal(10 + Math.Sqrt(45), angular(1), 9)
        Assert.Equal({3.0, 6.0}, Text(d(3)))
    End Sub

    <Fact>
    Public Sub Ausrichten_GivesTheSelectedTextsTheFirstOnesYOnJaAndXOnNein()
        Open("platte.idw")
        Assert.Single(Click("bt_ausrichtenbem", DialogResult.Yes))
        ' The y goes from 1 in the sample (see the next test) to the first selected text's 8.
        Assert.Equal({21.0, 8.0}, Text(Dimensions()(2)))
        Click("bt_ausrichtenbem", DialogResult.No)
        Dim d = Dimensions()
        ' The x changes to 6 and the y of 8 set by the Yes run stays, so each answer moves one
        ' coordinate only.
        Assert.Equal({6.0, 8.0}, Text(d(2)))
        Assert.Equal({22.0, 11.0}, Text(d(1)))
    End Sub

    <Fact>
    Public Sub Ausrichten_WithFewerThanTwoDimensionsSelected_SaysSoAndMovesNothing()
        OpenDrawingSelecting("k1", "m3")
        Assert.Equal({"Sie müssen mindesten zwei Bemaßungen auswählen."}, Click("bt_ausrichtenbem", DialogResult.Yes))
        Assert.Equal({21.0, 1.0}, Text(Dimensions()(2)))
    End Sub

    <Fact>
    Public Sub Erzeugen_DimensionsTheSelectedEdgeAboveForHorizontalLeftOtherwise()
        Open("platte.idw")
        Click("bt_bemerzeugen")
        Dim added = Dimensions().Last()
        ' Each binding is the edge's id followed by the intent's name, as GeometryIntent builds
        ' it.
        Assert.Equal({"kAlignedDimensionType", "k1 kStartPointIntent", "k1 kEndPointIntent"}, {added.@type, added.@on1, added.@on2})
        Assert.Equal({4.0, 23.0}, Text(added))
        ' Dimensions() has already saved the first added dimension to the file, so the reloaded
        ' drawing keeps it. Last() still finds the new one because AddLinear appends.
        OpenDrawingSelecting("k2")
        Click("bt_bemerzeugen")
        added = Dimensions().Last()
        Assert.Equal({"kVerticalDimensionType", "k2 kStartPointIntent", "k2 kEndPointIntent"}, {added.@type, added.@on1, added.@on2})
        Assert.Equal({-1.0, 10.0}, Text(added))
    End Sub

    <Fact>
    Public Sub Erzeugen_WithNothingOrACurvedEdgeSelected_OnlySaysSo()
        OpenDrawingSelecting()
        Assert.Equal({"Bitte wählen sie eine oder mehrere lineare Objektkanten aus."}, Click("bt_bemerzeugen"))
        OpenDrawingSelecting("k3")
        Assert.Equal({"Es sind nur lineare Objektkanten erlaubt."}, Click("bt_bemerzeugen"))
        ' The sample's four dimensions are all still there, so neither click added one.
        Assert.Equal(4, Dimensions().Count)
    End Sub
End Class
