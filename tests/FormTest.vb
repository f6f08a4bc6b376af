<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does, beside the stand-in Inventor session holding no document, with the
''' sample documents copied to a temporary folder.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable
    Protected ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Protected ReadOnly Session As New Inventor.Application
    Protected ReadOnly Form As New ivsteuern.Form1

    Protected Sub New()
        Do While Session.ActiveDocument IsNot Nothing
            Session.ActiveDocument.Close()
        Loop
        IO.Directory.CreateDirectory(Folder)
        For Each sample In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "samples"))
            IO.File.Copy(sample, IO.Path.Combine(Folder, IO.Path.GetFileName(sample)))
        Next
        Form.Show()
    End Sub

    Protected Function Ctl(Of T As Control)(ByVal name As String) As T
        Return CType(Form.Controls.Find(name, True)(0), T)
    End Function

    Protected Function Path(ByVal name As String) As String
        Return IO.Path.Combine(Folder, name)
    End Function

    ''' <summary>Opens a sample as a user opens it in Inventor.</summary>
    Protected Function Open(ByVal name As String) As Inventor.Document
        Return Session.Documents.Open(Path(name), True)
    End Function

    ''' <summary>Marks exactly the elements with these ids as selected in a sample file.</summary>
    Protected Sub SelectInFile(ByVal name As String, ByVal ParamArray ids As String())
        Dim xml = XDocument.Load(Path(name))
        For Each el In xml.Descendants().Where(Function(e) e.@id IsNot Nothing)
            el.SetAttributeValue("selected", If(ids.Contains(el.@id), "true", Nothing))
        Next
        xml.Save(Path(name))
    End Sub

    ''' <summary>Saves the active document and reads its file back.</summary>
    Protected Function Saved() As XElement
        Session.ActiveDocument.Save()
        Return XDocument.Load(Session.ActiveDocument.FullFileName).Root
    End Function

    ''' <summary>Runs an action while a timer answers every message box it opens; returns the boxes' texts.</summary>
    Protected Function Answering(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(f) f.Modal AndAlso seen.Add(f)).ToList()
                        texts.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                        box.DialogResult = answer
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>Clicks a button of Form1 on its selected tab page, answering its boxes.</summary>
    Protected Function Click(ByVal button As String, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim target = Ctl(Of Button)(button)
        Dim page As Control = target
        Do Until page Is Nothing OrElse TypeOf page Is TabPage
            page = page.Parent
        Loop
        If page IsNot Nothing Then Ctl(Of TabControl)("TabControl1").SelectedTab = page
        Return Answering(answer, AddressOf target.PerformClick)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
        ' The session outlives the form and keeps its event handler: untick so it does nothing more.
        If Form.IsDisposed Then Return
        Ctl(Of CheckBox)("cbzeichnungaktualisieren").Checked = False
        Form.Dispose()
    End Sub
End Class
