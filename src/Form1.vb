Imports Inventor

Public Class Form1

    Dim oInventorApp As Inventor.Application
    Dim oIVAssembly As Inventor.AssemblyDocument
    Dim oIVDraw As Inventor.DrawingDocument
    Dim oIVPart As Inventor.PartDocument
    Dim oIVDoc As Inventor.Document

    Private WithEvents IVEvent As Inventor.ApplicationEvents


    ''' <summary>
    ''' GetActiveObject attaches to an Inventor instance that is already running. It throws if none
    ''' is registered.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Erhält ein vorhandenes Programm und übergebt die referenz an Variable
        oInventorApp = InventorHolen()

        'For Programm Events
        'Setzt einen Event an der Apllication 
        IVEvent = oInventorApp.ApplicationEvents


    End Sub

    ''' <summary>
    ''' Attaches to the running Inventor. Where GetActiveObject is not implemented (Mono), CreateObject
    ''' makes the class registered under the ProgId instead.
    ''' </summary>
    Private Function InventorHolen() As Inventor.Application
        Try
            Return System.Runtime.InteropServices.Marshal.GetActiveObject("Inventor.Application")
        Catch ex As NotImplementedException
            Return CreateObject("Inventor.Application")
        End Try
    End Function

    Private Sub beendenbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles beendenbt.Click
        'Schließt das Programm
        Close()
    End Sub

    ''' <summary>
    ''' The active document must be a part, because it is assigned to a PartDocument variable before
    ''' being closed.
    ''' </summary>
    Private Sub ivsteuernbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ivsteuernbt.Click
        'Holt das aktive Programm
        oInventorApp = InventorHolen()

        'Übergibt das Aktive Dokument an Variable vom Typ PartDokument 
        oIVPart = oInventorApp.ActiveDocument

        'Schließt das Bauteil
        oIVPart.Close()
    End Sub

    ''' <summary>
    ''' Applies massstabtb.Text as it stands to the views of the active sheet only. Other sheets
    ''' keep their scale.
    ''' </summary>
    Private Sub zeichnungaendernbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zeichnungaendernbt.Click
        'Holt Aktive Zeichnung 
        oIVDraw = oInventorApp.ActiveDocument

        '-----------------
        'For Schleife für alle Ansichten
        For i As Integer = 1 To oIVDraw.ActiveSheet.DrawingViews.Count

            ''Bei den Teilansichten bleibt der Massstab der Ansciht erhalten, 
            'deshalb wird hier abgefragt, ob es sich um eine Teilasnsicht handelt.
            If oIVDraw.ActiveSheet.DrawingViews.Item(i).ScaleFromBase = False Then

                'Setzt den Massstab der Ansicht.
                oIVDraw.ActiveSheet.DrawingViews.Item(i).ScaleString = massstabtb.Text

                MessageBox.Show(oIVDraw.ActiveSheet.DrawingViews.Item(i).ViewType.ToString)

            End If

        Next

    End Sub

    ''' <summary>
    ''' The active drawing's referenced part must be opened, read and closed in that order, because
    ''' oIVPropread always reads whatever document is active.
    ''' </summary>
    Private Sub massstabberechnenbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles massstabberechnenbt.Click
        '--------------------
        'Maßstabsaänderung überprüfen
        Dim Maßstab As Double
        Dim oRefFile As Inventor.ReferencedFileDescriptor
        Dim btextName As String
        'Adresse des verbundeneden Bauteiles
        btextName = ""

        oIVDoc = oInventorApp.ActiveDocument

        ' Only the path of the last referenced file is kept. A drawing that references several
        ' files is therefore scaled from the last one.
        For Each oRefFile In oIVDoc.ReferencedFileDescriptors
            btextName = oRefFile.FullFileName
        Next

        'Bauteil öffnen
        oInventorApp.Documents.Open(btextName, True)
        oIVDoc = oInventorApp.ActiveDocument

        '----------------------
        'Gruppe 1 = Summary, 2 = Document Summary, 3 = Design Tracking, 4 = Custom (User Defined Properties)
        Dim bauteilbreite As String
        ' Group 4 is the user-defined properties. True makes the value come back as digits with a
        ' decimal comma.
        bauteilbreite = oIVPropread(4, ivparnametb.Text, True)
        oIVDoc.Save()
        oIVDoc.Close()

        'Eigenschaft fehlt oder hat keinen Zahlenwert
        If bauteilbreite = "" Then
            MessageBox.Show("Das Bauteil hat keine Eigenschaft """ & ivparnametb.Text & """ mit Zahlenwert.", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Aus Spalte bauteilbreite Maßstab bilden 
        Maßstab = (CType(bauteilbreite, Double)) / (breiteansichttb.Text)

        If massstabrundencb.Checked = True Then
            Maßstab = Math.Floor(Maßstab)
        End If

        Dim text As New ControlTextUpdater(massstabtb)
        text.ReplaceText("1:" & (Maßstab.ToString))

    End Sub

    ''' <summary>
    ''' Reads one property of the document that is active in Inventor at call time. propgroup 1 to 4
    ''' selects the property set by its internal Name. The property is matched by DisplayName and
    ''' the first match wins. If no property matches, or its value cannot be read, the result is an
    ''' empty string.
    ''' </summary>
    Function oIVPropread(ByVal propgroup As Integer, ByVal propname As String, ByVal Zahl As Boolean) As String


        'Rückgabewert
        Dim PropWert As String
        'Für Propertie-Objekt, Propertie-Groupen
        Dim oProp As Inventor.Property
        Dim oPropSet As Inventor.PropertySet
        Dim ppgroup As String = ""

        'Auflistung der Groupen
        Select Case propgroup
            Case 1
                ppgroup = "Inventor Summary Information"
            Case 2
                ppgroup = "Inventor Document Summary Information"
            Case 3
                ppgroup = "Design Tracking Properties"
            Case 4
                ppgroup = "Inventor User Defined Properties"
            Case Else
                'Do Nothing
        End Select


        'Rückgabe als String
        Dim propwertsymbol As String = ""
        Dim proprowstr As String = ""

        'PropWert ist Rückgabewert, proprowstr für Anfangswert
        proprowstr = ""


        oIVDoc = oInventorApp.ActiveDocument

        'Erstellt Schleife zum Auslesen des Parameterwertes
        For Each oPropSet In oIVDoc.PropertySets
            If oPropSet.Name = ppgroup Then
                For Each oProp In oPropSet
                    If oProp.DisplayName = propname Then
                        ' A value that cannot be turned into text leaves proprowstr empty rather
                        ' than raising an error.
                        Try
                            proprowstr = oProp.Value.ToString
                        Catch exProp As Exception
                        End Try
                        ' This leaves only the property loop. The remaining property sets are
                        ' still scanned.
                        Exit For
                    End If
                Next
            End If
        Next

        PropWert = ""
        'Prüft auf ZahlenWerte, Rückgabe als Expression und nicht als Text
        If Zahl = True Then
            For proprow = 0 To (Len(proprowstr)) - 1
                propwertsymbol = proprowstr.Chars(proprow)
                If propwertsymbol = "0" _
                    Or propwertsymbol = "1" _
                    Or propwertsymbol = "2" _
                    Or propwertsymbol = "3" _
                    Or propwertsymbol = "4" _
                    Or propwertsymbol = "5" _
                    Or propwertsymbol = "6" _
                    Or propwertsymbol = "7" _
                    Or propwertsymbol = "8" _
                    Or propwertsymbol = "9" _
                    Or propwertsymbol = "," Then
                    PropWert = PropWert & proprowstr.Chars(proprow)
                ElseIf propwertsymbol = "." Then
                    PropWert = PropWert & ","
                Else
                    'Do nothing
                End If
            Next
        Else
            PropWert = proprowstr
        End If

        Return PropWert
    End Function

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Close()
    End Sub

    ''' <summary>
    ''' Lists every property set of the active document as a ListView group with its properties.
    ''' </summary>
    Private Sub alleipropauslesenbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alleipropauslesenbt.Click
        'Variablen

        Dim countItems, countGroup As Integer

        Dim Item As Inventor.Property
        Dim propSet As Inventor.PropertySet

        Dim propWert As String = ""

        countItems = 0
        countGroup = 0

        oIVDoc = oInventorApp.ActiveDocument
        proplistview.Items.Clear() : proplistview.Groups.Clear()


        'If aktivDokumment Is Close
        'Then close PropertysInfo 
        If oInventorApp.ActiveDocumentType = DocumentTypeEnum.kNoDocument Then

            MessageBox.Show("Kein Dokument in Inventor geladen.", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else

            ' Any error in the loop is swallowed here, so EndUpdate below always runs and the list
            ' is not left frozen.
            Try

                'Hier werden die iProps nach Prop(Groups) durchsucht und eingetragen
                proplistview.BeginUpdate()
                For Each propSet In oIVDoc.PropertySets

                    'Vordefinition der Groupe  
                    Dim lvg As New ListViewGroup(propSet.DisplayName, propSet.DisplayName)

                    'Groupen zuweißen
                    proplistview.Groups.Add(lvg)

                    For Each Item In propSet
                        ' A property whose value cannot be listed is skipped and does not advance
                        ' countItems.
                        Try
                            Dim lvi As New ListViewItem(Item.DisplayName, countItems)
                            lvi.SubItems.Add(Item.Name)
                            lvi.SubItems.Add(Item.Value)

                            ' Group indexes only line up because the groups were cleared first and
                            ' countGroup advances once per Groups.Add.
                            lvi.Group = proplistview.Groups.Item(countGroup)
                            proplistview.Items.Add(lvi)
                            countItems += 1
                        Catch exProp As Exception
                        End Try
                    Next
                    'Itempos.Zähler
                    countGroup += 1
                Next

            Catch ex As System.Exception
            End Try


            proplistview.EndUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Centres the text of linear and angular general dimensions on the active sheet only. Other
    ''' dimension types are left as they are.
    ''' </summary>
    Private Sub bt_bemzentrieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_bemzentrieren.Click
        oIVDraw = oInventorApp.ActiveDocument

        Dim oDrawSheet As Inventor.Sheet
        Dim oBemMasstext As Inventor.DrawingDimension

        oDrawSheet = oIVDraw.ActiveSheet

        'Alle linearen Beamssungen durchlaufen und Text zentrieren
        For Each oBemMasstext In oDrawSheet.DrawingDimensions
            If TypeOf oBemMasstext Is LinearGeneralDimension Or TypeOf oBemMasstext Is AngularGeneralDimension Then
                oBemMasstext.CenterText()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Aligns the text of the selected drawing dimensions to the first one in selection order.
    ''' Answering Yes gives all of them the first text's Y, and No gives them its X. Selected items
    ''' that are not dimensions are ignored.
    ''' </summary>
    Private Sub bt_ausrichtenbem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ausrichtenbem.Click

        Dim oDrawDoc As Inventor.DrawingDocument
        Dim oSST As Inventor.SelectSet
        'Hier ist Weltkoord gemeint
        Dim bemOriginAllignFixCord As Double

        Dim oBemOrigin As Inventor.Point2d

        oDrawDoc = oInventorApp.ActiveDocument
        oSST = oDrawDoc.SelectSet

        'Collections sind leichter zu handhaben als SelectSets
        Dim coll As New Microsoft.VisualBasic.Collection

        Dim j As Long
        'Die Auswahl wird nach Bemaßungen durchsucht.
        'Bemaßungen in Skizzen sind mit diesem Befehl nicht zu finden
        For j = 1 To oSST.Count
            If TypeOf oSST.Item(j) Is Inventor.DrawingDimension Then

                coll.Add(oSST.Item(j))
            End If
        Next j

        ' Aligning needs a reference plus at least one other dimension.
        If coll.Count < 2 Then
            MsgBox("Sie müssen mindesten zwei Bemaßungen auswählen.")
            Exit Sub
        End If
        '-----------------------------
        'Bestimmung ob Horizontal oder Vertikal
        Dim x As Boolean
        Dim ii As Long

        Dim Bemaßung As Inventor.DrawingDimension

        'Achse festlegen
        If MsgBox("Möchten sie die Bemaßung Horizontal ausrichten? (Bei Nein wird sie Vertikal ausgerichtet.)", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Align Dimensions") = MsgBoxResult.Yes Then
            x = True
        Else
            x = False
        End If

        For ii = 1 To coll.Count

            '1. Durchgang
            Bemaßung = coll.Item(ii)
            If ii = 1 Then
                'Koordinate der ersten Bemaßung als Bezug für alle anderen
                If x = True Then
                    bemOriginAllignFixCord = Bemaßung.Text.Origin.Y
                Else
                    bemOriginAllignFixCord = Bemaßung.Text.Origin.X
                End If
                '2 bis END Durchgang
            Else
                oBemOrigin = Bemaßung.Text.Origin
                'x- oder y-Komponente des Bemaßungtext setzen
                If x = True Then
                    ' Only one coordinate is replaced, so each text keeps its position along the
                    ' alignment line.
                    oBemOrigin.Y = bemOriginAllignFixCord

                Else
                    oBemOrigin.X = bemOriginAllignFixCord

                End If

                Bemaßung.Text.Origin = oBemOrigin
            End If
        Next ii
    End Sub




    ''' <summary>
    ''' Dimensions only the first selected item, which must be a drawing curve segment. The
    ''' dimension is bound to the curve's start and end points through geometry intents, so it
    ''' follows the edge.
    ''' </summary>
    Private Sub bt_bemerzeugen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_bemerzeugen.Click

        'Zunächst wird das aktive Dokument ausgelesen
        'In unserem Fall soll das eine Zeichnung sein.
        'Andere Objekte werden hier nicht unterstützt.
        oIVDraw = oInventorApp.ActiveDocument

        'Aktives Blatt der Zeichnung
        Dim oDrawSheet As Inventor.Sheet
        oDrawSheet = oIVDraw.ActiveSheet

        'Abfangen, wenn keine Objekte ausgewählt wurden
        If oIVDraw.SelectSet.Count <= 0 Then
            MessageBox.Show("Bitte wählen sie eine oder mehrere lineare Objektkanten aus.")

        Else
            'Auflösen der Objektkante um eine Start- und Endposition der Kante zu erhalten.
            Dim oselecobj As Inventor.DrawingCurveSegment

            'Für die Bindung der Bemaßungen an die selektierte Kante werden als Geometrie: Intents gebraucht
            Dim oBemGeoIntentSTP, oBemGeoIntentENP As Inventor.GeometryIntent

            'Zunächst soll das Programm nur das erste oder einzige Objekt bemaßen
            oselecobj = oIVDraw.SelectSet.Item(1)

            Dim oCurve As Inventor.DrawingCurve
            oCurve = oselecobj.Parent

            'Filterung nach Objektkantentypen.........lineare Kanten
            If oCurve.CurveType <> Inventor.CurveTypeEnum.kLineSegmentCurve Then
                MsgBox("Es sind nur lineare Objektkanten erlaubt.")
            Else
                'Start- und Endpunkt der Kante als Geometry-Intents
                oBemGeoIntentSTP = oDrawSheet.CreateGeometryIntent(oCurve, Inventor.PointIntentEnum.kStartPointIntent)
                oBemGeoIntentENP = oDrawSheet.CreateGeometryIntent(oCurve, Inventor.PointIntentEnum.kEndPointIntent)

                '-----------------------------------
                'Ansicht zu ausgewählter Kante ermitteln
                Dim oDraView As Inventor.DrawingView

                oDraView = oCurve.Parent

                '-----------------------------
                'Prüfen ob es einen Origin Indikator gibt
                If oDraView.HasOriginIndicator = False Then

                End If

                '------------------------------

                Dim oDim As Inventor.OrdinateDimensions
                oDim = oDrawSheet.DrawingDimensions.OrdinateDimensions

                Dim oDimType As Inventor.DimensionTypeEnum

                Dim ovectorKante As Inventor.Vector2d

                Dim oBemPoStart As Inventor.Point2d
                Dim oBemPoEnd As Inventor.Point2d

                'Vektor Linie
                ' Linien können in 2D nur parallel zum Urspung sein oder einen Winkel von x zu 90 Grad haben.
                ovectorKante = oInventorApp.TransientGeometry.CreateVector2d(1.0, 0.0)

                'Unterscheidung der Art der Bemaßug (horiz.,vert.)
                If oCurve.StartPoint.VectorTo(oCurve.EndPoint).IsParallelTo(ovectorKante, 0.0) = True Then

                    'Wenn es sich um eine horizontale Bemaßung handelt
                    'Dann gehe zum oberen Rand der Ansicht und messe senkrecht von da
                    oDimType = Inventor.DimensionTypeEnum.kAlignedDimensionType

                    ' This is 5 sheet units above the top edge of the view. Inventor API sheet
                    ' coordinates are in centimetres.
                    oBemPoStart = oInventorApp.TransientGeometry.CreatePoint2d(oCurve.StartPoint.X, oDraView.Top + 5)
                    oBemPoEnd = oInventorApp.TransientGeometry.CreatePoint2d(oCurve.EndPoint.X, oDraView.Top + 5)

                Else
                    'linker Rand der Ansicht wird angesteuert, und Punktkoordinaten werden an Y angepasst
                    ' d.h. vom linken Rand an wird der Abstand zur Geometire gemessen.
                    oDimType = Inventor.DimensionTypeEnum.kVerticalDimensionType

                    ' This is 5 sheet units left of the view's left edge, which keeps the
                    ' dimension outside the view.
                    oBemPoStart = oInventorApp.TransientGeometry.CreatePoint2d(oDraView.Left - 5, oCurve.StartPoint.Y)
                    oBemPoEnd = oInventorApp.TransientGeometry.CreatePoint2d(oDraView.Left - 5, oCurve.EndPoint.Y)

                End If


                'Bemaßung erzeugen
                Dim oBem As Inventor.GeneralDimensions
                oBem = oDrawSheet.DrawingDimensions.GeneralDimensions

                Dim oDimension As Inventor.DrawingDimension

                'Bemaßung erzeugen
                'Als 2. und 3. Parameter werden die Geometry-Intents für Start und Ende angegeben
                oDimension = oBem.AddLinear(oBemPoStart, oBemGeoIntentSTP, oBemGeoIntentENP, oDimType, True)

            End If
        End If


    End Sub

    Private Sub stuecklisteexportierenbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stuecklisteexportierenbt.Click

        oIVAssembly = oInventorApp.ActiveDocument

        Dim oBom As Inventor.BOM
        Dim oStrBom As Inventor.BOMView
        Dim oPartBom As Inventor.BOMView


        oBom = oIVAssembly.ComponentDefinition.BOM


        For i = 1 To oBom.BOMViews.Count
            MessageBox.Show(oBom.BOMViews.Item(i).ToString)
        Next


        'Wenn aktuell ausgeklappt...
        oBom.StructuredViewEnabled = True
        oStrBom = oBom.BOMViews.Item("Structured")
        oStrBom.Export("C:\temp\BOM-StructuredAllLevels.xls", FileFormatEnum.kMicrosoftExcelFormat)

        'Wenn aktuell eingeklappt...
        oBom.PartsOnlyViewEnabled = True
        oPartBom = oBom.BOMViews.Item("Parts Only")
        oPartBom.Export("C:\temp\BOM-PartsOnly.xls", Inventor.FileFormatEnum.kMicrosoftExcelFormat)

    End Sub

    Public Sub IVEvent_OnOpenDocument(ByVal DocumentObject _
            As Inventor.Document, ByVal FullDocumentName As String, _
            ByVal BeforeOrAfter As Inventor.EventTimingEnum, _
            ByVal Context As Inventor.NameValueMap, ByRef HandlingCode _
            As Inventor.HandlingCodeEnum) Handles IVEvent.OnOpenDocument

        ' Show the context key/value pairs.
        For X As Long = 1 To Context.Count
            Debug.Print("Context: ", Context.Name(X), Context.Value _
                (Context.Name(X)))
        Next

        'Prüfen ob das Dokument vor oder nach dem Öffnen gemeldet wird
        Select Case BeforeOrAfter
            Case EventTimingEnum.kAfter
                Debug.Print(" Timing: After")
                'Prüfen ob das aktive Dokument eine Zeichnung ist(Zeichnung und Detail generieren Datei überschreibt den wert .ScaleString
                If oInventorApp.ActiveDocumentType = DocumentTypeEnum.kDrawingDocumentObject Then

                    If cbzeichnungaktualisieren.Checked = True Then
                        'Maßstab aus der iProperty neu berechnen
                        massstabberechnenbt_Click(massstabberechnenbt, EventArgs.Empty)

                        'Maßstab der Zeichnung ändern
                        zeichnungaendernbt_Click(zeichnungaendernbt, EventArgs.Empty)
                    End If

                End If
            Case EventTimingEnum.kBefore
                Debug.Print(" Timing: Before")
            Case Else
                Debug.Print(" Timing: Aborted")
        End Select

    End Sub
End Class
