<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.beendenbt = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ivsteuernbt = New System.Windows.Forms.Button()
        Me.stuecklisteexportierenbt = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.bt_bemerzeugen = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbzeichnungaktualisieren = New System.Windows.Forms.CheckBox()
        Me.zeichnungaendernbt = New System.Windows.Forms.Button()
        Me.massstabrundencb = New System.Windows.Forms.CheckBox()
        Me.breiteansichttb = New System.Windows.Forms.TextBox()
        Me.massstabtb = New System.Windows.Forms.TextBox()
        Me.ivparnametb = New System.Windows.Forms.TextBox()
        Me.massstabberechnenbt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bt_ausrichtenbem = New System.Windows.Forms.Button()
        Me.bt_bemzentrieren = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.alleipropauslesenbt = New System.Windows.Forms.Button()
        Me.proplistview = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.MenuStrip1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'beendenbt
        '
        Me.beendenbt.Location = New System.Drawing.Point(508, 454)
        Me.beendenbt.Name = "beendenbt"
        Me.beendenbt.Size = New System.Drawing.Size(70, 23)
        Me.beendenbt.TabIndex = 1
        Me.beendenbt.Text = "Beenden"
        Me.beendenbt.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 497)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(621, 22)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(621, 24)
        Me.MenuStrip1.TabIndex = 13
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.DateiToolStripMenuItem.Text = "Programm"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ivsteuernbt)
        Me.TabPage3.Controls.Add(Me.stuecklisteexportierenbt)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(589, 368)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Bauteil"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ivsteuernbt
        '
        Me.ivsteuernbt.Location = New System.Drawing.Point(22, 20)
        Me.ivsteuernbt.Name = "ivsteuernbt"
        Me.ivsteuernbt.Size = New System.Drawing.Size(178, 25)
        Me.ivsteuernbt.TabIndex = 0
        Me.ivsteuernbt.Text = "Bauteil schließen"
        Me.ivsteuernbt.UseVisualStyleBackColor = True
        '
        'stuecklisteexportierenbt
        '
        Me.stuecklisteexportierenbt.Location = New System.Drawing.Point(22, 51)
        Me.stuecklisteexportierenbt.Name = "stuecklisteexportierenbt"
        Me.stuecklisteexportierenbt.Size = New System.Drawing.Size(178, 25)
        Me.stuecklisteexportierenbt.TabIndex = 1
        Me.stuecklisteexportierenbt.Text = "Stückliste exportieren"
        Me.stuecklisteexportierenbt.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.bt_bemerzeugen)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.bt_ausrichtenbem)
        Me.TabPage2.Controls.Add(Me.bt_bemzentrieren)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(589, 368)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Zeichnung"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'bt_bemerzeugen
        '
        Me.bt_bemerzeugen.Location = New System.Drawing.Point(27, 291)
        Me.bt_bemerzeugen.Name = "bt_bemerzeugen"
        Me.bt_bemerzeugen.Size = New System.Drawing.Size(220, 23)
        Me.bt_bemerzeugen.TabIndex = 15
        Me.bt_bemerzeugen.Text = "Bemaßung erzeugen"
        Me.bt_bemerzeugen.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbzeichnungaktualisieren)
        Me.GroupBox1.Controls.Add(Me.zeichnungaendernbt)
        Me.GroupBox1.Controls.Add(Me.massstabrundencb)
        Me.GroupBox1.Controls.Add(Me.breiteansichttb)
        Me.GroupBox1.Controls.Add(Me.massstabtb)
        Me.GroupBox1.Controls.Add(Me.ivparnametb)
        Me.GroupBox1.Controls.Add(Me.massstabberechnenbt)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(261, 221)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Masstab ändern"
        '
        'cbzeichnungaktualisieren
        '
        Me.cbzeichnungaktualisieren.AutoSize = True
        Me.cbzeichnungaktualisieren.Location = New System.Drawing.Point(21, 133)
        Me.cbzeichnungaktualisieren.Name = "cbzeichnungaktualisieren"
        Me.cbzeichnungaktualisieren.Size = New System.Drawing.Size(217, 17)
        Me.cbzeichnungaktualisieren.TabIndex = 13
        Me.cbzeichnungaktualisieren.Text = "nach dem Öffnen automatisch anpassen"
        Me.cbzeichnungaktualisieren.UseVisualStyleBackColor = True
        '
        'zeichnungaendernbt
        '
        Me.zeichnungaendernbt.AutoSize = True
        Me.zeichnungaendernbt.Location = New System.Drawing.Point(21, 185)
        Me.zeichnungaendernbt.Name = "zeichnungaendernbt"
        Me.zeichnungaendernbt.Size = New System.Drawing.Size(220, 23)
        Me.zeichnungaendernbt.TabIndex = 2
        Me.zeichnungaendernbt.Text = "Zeichnung Maßstab ändern"
        Me.zeichnungaendernbt.UseVisualStyleBackColor = True
        '
        'massstabrundencb
        '
        Me.massstabrundencb.AutoSize = True
        Me.massstabrundencb.Location = New System.Drawing.Point(21, 110)
        Me.massstabrundencb.Name = "massstabrundencb"
        Me.massstabrundencb.Size = New System.Drawing.Size(120, 17)
        Me.massstabrundencb.TabIndex = 11
        Me.massstabrundencb.Text = "Ergebniss abrunden"
        Me.massstabrundencb.UseVisualStyleBackColor = True
        '
        'breiteansichttb
        '
        Me.breiteansichttb.Location = New System.Drawing.Point(124, 84)
        Me.breiteansichttb.Name = "breiteansichttb"
        Me.breiteansichttb.Size = New System.Drawing.Size(117, 20)
        Me.breiteansichttb.TabIndex = 7
        Me.breiteansichttb.Text = "140"
        Me.breiteansichttb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'massstabtb
        '
        Me.massstabtb.Location = New System.Drawing.Point(21, 84)
        Me.massstabtb.Name = "massstabtb"
        Me.massstabtb.Size = New System.Drawing.Size(79, 20)
        Me.massstabtb.TabIndex = 3
        Me.massstabtb.Text = "1:5"
        Me.massstabtb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ivparnametb
        '
        Me.ivparnametb.Location = New System.Drawing.Point(21, 45)
        Me.ivparnametb.Name = "ivparnametb"
        Me.ivparnametb.Size = New System.Drawing.Size(100, 20)
        Me.ivparnametb.TabIndex = 9
        Me.ivparnametb.Text = "breite"
        '
        'massstabberechnenbt
        '
        Me.massstabberechnenbt.AutoSize = True
        Me.massstabberechnenbt.Location = New System.Drawing.Point(21, 156)
        Me.massstabberechnenbt.Name = "massstabberechnenbt"
        Me.massstabberechnenbt.Size = New System.Drawing.Size(220, 23)
        Me.massstabberechnenbt.TabIndex = 5
        Me.massstabberechnenbt.Text = "Maßstab aus IV Prop neu berechnen"
        Me.massstabberechnenbt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(121, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Breite der Ansicht in mm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Name iPropertie IV"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Maßstab"
        '
        'bt_ausrichtenbem
        '
        Me.bt_ausrichtenbem.Location = New System.Drawing.Point(27, 262)
        Me.bt_ausrichtenbem.Name = "bt_ausrichtenbem"
        Me.bt_ausrichtenbem.Size = New System.Drawing.Size(220, 23)
        Me.bt_ausrichtenbem.TabIndex = 13
        Me.bt_ausrichtenbem.Text = "Bemaßung ausrichten"
        Me.bt_ausrichtenbem.UseVisualStyleBackColor = True
        '
        'bt_bemzentrieren
        '
        Me.bt_bemzentrieren.Location = New System.Drawing.Point(27, 233)
        Me.bt_bemzentrieren.Name = "bt_bemzentrieren"
        Me.bt_bemzentrieren.Size = New System.Drawing.Size(220, 23)
        Me.bt_bemzentrieren.TabIndex = 14
        Me.bt_bemzentrieren.Text = "Bemaßungstext zentrieren"
        Me.bt_bemzentrieren.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.alleipropauslesenbt)
        Me.TabPage1.Controls.Add(Me.proplistview)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(589, 368)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "iProperties"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'alleipropauslesenbt
        '
        Me.alleipropauslesenbt.Location = New System.Drawing.Point(519, 6)
        Me.alleipropauslesenbt.Name = "alleipropauslesenbt"
        Me.alleipropauslesenbt.Size = New System.Drawing.Size(64, 23)
        Me.alleipropauslesenbt.TabIndex = 1
        Me.alleipropauslesenbt.Text = "Auslesen"
        Me.alleipropauslesenbt.UseVisualStyleBackColor = True
        '
        'proplistview
        '
        Me.proplistview.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.proplistview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.proplistview.GridLines = True
        Me.proplistview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.proplistview.Location = New System.Drawing.Point(3, 6)
        Me.proplistview.Name = "proplistview"
        Me.proplistview.Size = New System.Drawing.Size(501, 318)
        Me.proplistview.TabIndex = 0
        Me.proplistview.UseCompatibleStateImageBehavior = False
        Me.proplistview.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Parameter"
        Me.ColumnHeader1.Width = 140
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "interner Name"
        Me.ColumnHeader2.Width = 140
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Wert"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 200
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(597, 394)
        Me.TabControl1.TabIndex = 11
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(621, 519)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.beendenbt)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IV steuern"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents beendenbt As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ivsteuernbt As System.Windows.Forms.Button
    Friend WithEvents stuecklisteexportierenbt As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents bt_bemerzeugen As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbzeichnungaktualisieren As System.Windows.Forms.CheckBox
    Friend WithEvents zeichnungaendernbt As System.Windows.Forms.Button
    Friend WithEvents massstabrundencb As System.Windows.Forms.CheckBox
    Friend WithEvents breiteansichttb As System.Windows.Forms.TextBox
    Friend WithEvents massstabtb As System.Windows.Forms.TextBox
    Friend WithEvents ivparnametb As System.Windows.Forms.TextBox
    Friend WithEvents massstabberechnenbt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_ausrichtenbem As System.Windows.Forms.Button
    Friend WithEvents bt_bemzentrieren As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents alleipropauslesenbt As System.Windows.Forms.Button
    Friend WithEvents proplistview As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

End Class
