''' <summary>Jobs J1 to J7: start, close, iProperties, closing a part, the drawing's scale.</summary>
Public Class ScaleTests
    Inherits FormTest

    ''' <summary>
    ''' Reads the view elements under the sheet of the drawing as saved, so the scale assertions
    ''' check what was written rather than the form's state.
    ''' </summary>
    Private Function Views() As IEnumerable(Of XElement)
        Return Saved().Element("sheet").Elements("view")
    End Function

    <Fact>
    Public Sub Start_AttachesToTheRunningSession()
        ' Before any click, the form must already carry its caption; the group headers are then
        ' checked in their order: summary, project, custom.
        Assert.Equal("IV steuern", Form.Text)
        Open("platte.ipt")
        Click("alleipropauslesenbt")
        Assert.Equal({"Übersicht", "Projekt", "Benutzerdefiniert"}, Ctl(Of ListView)("proplistview").Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header))
    End Sub

    <Fact>
    Public Sub Beenden_ButtonAndMenuCloseTheProgram()
        Click("beendenbt")
        Assert.True(Form.IsDisposed)
        Dim other As New ivsteuern.Form1
        other.Show()
        ' The first item of the first top-level menu must close the form just as the button does,
        ' so a fresh form is needed because the first one is already disposed.
        CType(other.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems(0).PerformClick()
        Assert.True(other.IsDisposed)
    End Sub

    <Fact>
    Public Sub Auslesen_ListsOnlyTheActiveDocumentsPropertiesInTheirGroups()
        Open("platte.ipt")
        Click("alleipropauslesenbt")
        ' The part's properties were read first, so a single item afterwards shows the list is
        ' cleared and refilled for the drawing alone.
        Open("platte.idw")
        Click("alleipropauslesenbt")
        Dim item = Ctl(Of ListView)("proplistview").Items.Cast(Of ListViewItem).Single()
        Assert.Equal({"Titel", "Title", "Zeichnung Platte"}, item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        Assert.Equal("Übersicht", item.Group.Header)
    End Sub

    <Fact>
    Public Sub Auslesen_WithoutDocument_ShowsTheErrorBox()
        ' Click returns the texts of the message boxes raised during the click; with nothing open
        ' exactly one error box is expected.
        Assert.Equal({"Kein Dokument in Inventor geladen."}, Click("alleipropauslesenbt"))
    End Sub

    <Fact>
    Public Sub BauteilSchliessen_ClosesTheActivePart()
        Open("platte.idw")
        Open("platte.ipt")
        Click("ivsteuernbt")
        Assert.Equal(Path("platte.idw"), Session.ActiveDocument.FullFileName)
    End Sub

    <Fact>
    Public Sub MassstabBerechnen_DividesThePartsWidthByTheViewsAndClosesThePart()
        Open("platte.idw")
        ' The scale box is emptied first, so "1:5" can only come from the calculation, not from
        ' leftover text.
        Ctl(Of TextBox)("massstabtb").Text = ""
        Click("massstabberechnenbt")
        Assert.Equal("1:5", Ctl(Of TextBox)("massstabtb").Text)
        Assert.Equal(Path("platte.idw"), Session.ActiveDocument.FullFileName)
        Assert.True(IO.File.ReadAllText(Path("platte.ipt")).StartsWith("<?xml"), "the part was saved")
        Ctl(Of TextBox)("ivparnametb").Text = "laenge"
        ' Naming a property the part lacks must raise the error box and leave the previous scale
        ' untouched.
        Assert.Equal({"Das Bauteil hat keine Eigenschaft ""laenge"" mit Zahlenwert."}, Click("massstabberechnenbt"))
        Assert.Equal("1:5", Ctl(Of TextBox)("massstabtb").Text)
    End Sub

    <Fact>
    Public Sub MassstabBerechnen_FloorsOnlyWhenAbrundenIsTicked()
        Open("platte.idw")
        Ctl(Of TextBox)("breiteansichttb").Text = "150"
        Click("massstabberechnenbt")
        ' The part width is 700 mm (see the property test below), so 700 / 150 gives 4,666…; the
        ' comma shows the result is formatted with a German-style decimal separator.
        Assert.Equal("1:4,66666666666667", Ctl(Of TextBox)("massstabtb").Text)
        Ctl(Of CheckBox)("massstabrundencb").Checked = True
        Click("massstabberechnenbt")
        Assert.Equal("1:4", Ctl(Of TextBox)("massstabtb").Text)
    End Sub

    <Fact>
    Public Sub PropRead_PicksTheSetByGroupAndTheFirstMatchingDisplayName()
        Dim xml = XDocument.Load(Path("platte.ipt"))
        ' A later property whose display name is also "breite" is appended, so "700 mm" proves the
        ' first match wins; set 1 has no such property and yields an empty string.
        xml.Root.Elements("propertyset").Last().Add(<property name="breite2" displayname="breite" value="1 m"/>)
        xml.Save(Path("platte.ipt"))
        Open("platte.ipt")
        Assert.Equal("700 mm", Form.oIVPropread(4, "breite", False))
        Assert.Equal("", Form.oIVPropread(1, "breite", False))
        Assert.Equal("", Form.oIVPropread(4, "laenge", True))
        ' With the last argument True the number is returned without its unit, and an absent
        ' property still gives an empty string.
        Assert.Equal("350,5", Form.oIVPropread(4, "hoehe", True))
    End Sub

    <Fact>
    Public Sub MassstabAendern_SetsTheScaleOfViewsThatDoNotScaleFromTheirBase()
        Open("platte.idw")
        Ctl(Of TextBox)("massstabtb").Text = "1:10"
        Assert.Equal({"kStandardDrawingViewType"}, Click("zeichnungaendernbt"))
        ' Only the first view takes the new scale; the second keeps "1:2" because it is the one
        ' that scales from its base.
        Assert.Equal({"1:10", "1:2"}, Views().Select(Function(v) v.@scale))
    End Sub

    <Fact>
    Public Sub OpeningADrawing_AdjustsItsScaleOnlyWhenTicked()
        Ctl(Of TextBox)("massstabtb").Text = "1:1"
        ' With the checkbox unticked, opening the drawing leaves the scale box as it was, even
        ' though a dialog is answered.
        Answering(DialogResult.OK, Sub() Open("platte.idw"))
        Assert.Equal("1:1", Ctl(Of TextBox)("massstabtb").Text)
        Ctl(Of CheckBox)("cbzeichnungaktualisieren").Checked = True
        Assert.Equal({"kStandardDrawingViewType"}, Answering(DialogResult.OK, Sub() Open("platte.idw")))
        Assert.Equal("1:5", Ctl(Of TextBox)("massstabtb").Text)
        Assert.Equal({"1:5", "1:2"}, Views().Select(Function(v) v.@scale))
    End Sub
End Class
