' Stand-in for Inventor (a CAD system that this machine lacks): an assembly's bill of materials.
' An assembly file names its component files, each with a quantity: <reference file="…" quantity="2"/>.
' A component's part number is its "Part Number" property in "Design Tracking Properties".

Public Enum FileFormatEnum
    kMicrosoftExcelFormat
End Enum

Public Class AssemblyComponentDefinition
    Friend Sub New(ByVal doc As AssemblyDocument)
        BOM = New BOM(doc)
    End Sub

    Public ReadOnly Property BOM As BOM
End Class

''' <summary>The views "Structured" and "Parts Only"; a view is in BOMViews once it is enabled.</summary>
Public Class BOM
    Private ReadOnly Doc As AssemblyDocument

    Friend Sub New(ByVal doc As AssemblyDocument)
        Me.Doc = doc
    End Sub

    Public Property StructuredViewEnabled As Boolean
        Get
            Return Doc.Xml.Root.@structuredview = "true"
        End Get
        Set(ByVal value As Boolean)
            Doc.Xml.Root.SetAttributeValue("structuredview", value)
        End Set
    End Property

    Public Property PartsOnlyViewEnabled As Boolean
        Get
            Return Doc.Xml.Root.@partsonlyview = "true"
        End Get
        Set(ByVal value As Boolean)
            Doc.Xml.Root.SetAttributeValue("partsonlyview", value)
        End Set
    End Property

    Public ReadOnly Property BOMViews As BOMViews
        Get
            Dim names As New List(Of String)
            If StructuredViewEnabled Then names.Add("Structured")
            If PartsOnlyViewEnabled Then names.Add("Parts Only")
            Return New BOMViews(names.Select(Function(n) New BOMView(Doc, n)))
        End Get
    End Property
End Class

Public Class BOMViews
    Inherits ItemList(Of BOMView)

    Friend Sub New(ByVal items As IEnumerable(Of BOMView))
        MyBase.New(items)
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal Name As String) As BOMView
        Get
            Return Items.First(Function(v) v.Name = Name)
        End Get
    End Property
End Class

Public Class BOMView
    Private ReadOnly Doc As Document

    Friend Sub New(ByVal doc As Document, ByVal name As String)
        Me.Doc = doc
        Me.Name = name
    End Sub

    Public ReadOnly Property Name As String

    ''' <summary>
    ''' Writes the view as a tab-separated table with a header row, the stand-in's form of an Excel sheet.
    ''' Structured: every component at every level, numbered 1, 2, 2.1, …, with its quantity in its parent.
    ''' Parts Only: each part once, its quantities multiplied up through the sub-assemblies and summed.
    ''' </summary>
    Public Sub Export(ByVal FileName As String, ByVal FileFormat As FileFormatEnum)
        Dim rows As New List(Of String) From {"Item" & vbTab & "Part Number" & vbTab & "QTY"}
        If Name = "Structured" Then
            AddStructured(rows, Doc, "")
        Else
            Dim quantities As New Dictionary(Of String, Integer)
            AddParts(quantities, Doc, 1)
            For Each part In quantities
                rows.Add(rows.Count & vbTab & part.Key & vbTab & part.Value)
            Next
        End If
        IO.File.WriteAllLines(FileName, rows)
    End Sub

    Private Shared Sub AddStructured(ByVal rows As List(Of String), ByVal assembly As Document, ByVal prefix As String)
        Dim number = 0
        For Each reference In assembly.Xml.Root.Elements("reference")
            number += 1
            Dim component = Load(assembly, reference)
            rows.Add(prefix & number & vbTab & PartNumber(component) & vbTab & reference.@quantity)
            If TypeOf component Is AssemblyDocument Then AddStructured(rows, component, prefix & number & ".")
        Next
    End Sub

    Private Shared Sub AddParts(ByVal quantities As Dictionary(Of String, Integer), ByVal assembly As Document, ByVal factor As Integer)
        For Each reference In assembly.Xml.Root.Elements("reference")
            Dim component = Load(assembly, reference)
            Dim quantity = factor * CInt(reference.@quantity)
            If TypeOf component Is AssemblyDocument Then
                AddParts(quantities, component, quantity)
            Else
                Dim key = PartNumber(component)
                quantities(key) = If(quantities.ContainsKey(key), quantities(key), 0) + quantity
            End If
        Next
    End Sub

    Private Shared Function Load(ByVal assembly As Document, ByVal reference As XElement) As Document
        Return Document.Load(New ReferencedFileDescriptor(reference, assembly).FullFileName)
    End Function

    Private Shared Function PartNumber(ByVal component As Document) As String
        Return component.PropertySets.First(Function(s) s.Name = "Design Tracking Properties").First(Function(p) p.Name = "Part Number").Value
    End Function
End Class
