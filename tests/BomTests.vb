''' <summary>Job J11: the assembly's BOM, exported structured and parts only.</summary>
Public Class BomTests
    Inherits FormTest

    <Fact>
    Public Sub StuecklisteExportieren_WritesBothViewsSummingAPartUsedAtTwoLevels()
        Dim started = Environment.CurrentDirectory
        Environment.CurrentDirectory = Folder
        Try
            Open("baugruppe.iam")
            Click("stuecklisteexportierenbt")
            ' Path returns these rooted names unchanged, because IO.Path.Combine keeps a rooted
            ' second path. U-10's components are numbered 2.1 and 2.2 under it.
            Assert.Equal({"Item" & vbTab & "Part Number" & vbTab & "QTY", "1" & vbTab & "P-100" & vbTab & "2", "2" & vbTab & "U-10" & vbTab & "1",
                          "2.1" & vbTab & "S-20" & vbTab & "4", "2.2" & vbTab & "P-100" & vbTab & "1"},
                         IO.File.ReadAllLines(Path("C:\temp\BOM-StructuredAllLevels.xls")))
            ' P-100 is 2 at the top plus 1 × 1 inside U-10, which gives 3; U-10 itself gets no
            ' row.
            Assert.Equal({"Item" & vbTab & "Part Number" & vbTab & "QTY", "1" & vbTab & "P-100" & vbTab & "3", "2" & vbTab & "S-20" & vbTab & "4"},
                         IO.File.ReadAllLines(Path("C:\temp\BOM-PartsOnly.xls")))
        Finally
            Environment.CurrentDirectory = started
        End Try
    End Sub
End Class
