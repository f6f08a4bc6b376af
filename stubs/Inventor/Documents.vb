' Stand-in for Inventor (a CAD system that this machine lacks): documents and their properties.
' A document file is plain XML with one root element per kind: part, drawing or assembly.
' The classes wrap its elements, so what a job changes is in the XML that Save writes back.

''' <summary>An open document: its file's XML, read when it is opened and written back by Save.</summary>
Public Class Document
    Friend ReadOnly Xml As XDocument

    Protected Sub New(ByVal xml As XDocument, ByVal path As String, ByVal type As DocumentTypeEnum)
        Me.Xml = xml
        FullFileName = path
        DocumentType = type
    End Sub

    Public ReadOnly Property FullFileName As String
    Public ReadOnly Property DocumentType As DocumentTypeEnum

    Friend Shared Function Load(ByVal path As String) As Document
        Dim xml = XDocument.Load(path)
        Select Case xml.Root.Name.LocalName
            Case "part"
                Return New PartDocument(xml, path)
            Case "drawing"
                Return New DrawingDocument(xml, path)
            Case "assembly"
                Return New AssemblyDocument(xml, path)
        End Select
        Throw New IO.InvalidDataException("Keine Inventor-Datei: " & path)
    End Function

    Public ReadOnly Property PropertySets As IEnumerable(Of PropertySet)
        Get
            Return Xml.Root.Elements("propertyset").Select(Function(e) New PropertySet(e)).ToList()
        End Get
    End Property

    ''' <summary>The files this document is made from, resolved beside the document.</summary>
    Public ReadOnly Property ReferencedFileDescriptors As IEnumerable(Of ReferencedFileDescriptor)
        Get
            Return Xml.Root.Elements("reference").Select(Function(e) New ReferencedFileDescriptor(e, Me)).ToList()
        End Get
    End Property

    Public Sub Save()
        Xml.Save(FullFileName)
    End Sub

    ''' <summary>Closes the document unsaved; the document that was active before it becomes active again.</summary>
    Public Sub Close()
        Application.Deactivate(Me)
    End Sub
End Class

Public Class PartDocument
    Inherits Document

    Friend Sub New(ByVal xml As XDocument, ByVal path As String)
        MyBase.New(xml, path, DocumentTypeEnum.kPartDocumentObject)
    End Sub
End Class

Public Class AssemblyDocument
    Inherits Document

    Friend Sub New(ByVal xml As XDocument, ByVal path As String)
        MyBase.New(xml, path, DocumentTypeEnum.kAssemblyDocumentObject)
    End Sub

    Public ReadOnly Property ComponentDefinition As AssemblyComponentDefinition
        Get
            Return New AssemblyComponentDefinition(Me)
        End Get
    End Property
End Class

Public Class PropertySet
    Inherits ItemList(Of [Property])

    Friend Sub New(ByVal el As XElement)
        MyBase.New(el.Elements("property").Select(Function(e) New [Property](e)))
        Name = el.@name
        DisplayName = el.@displayname
    End Sub

    ''' <summary>The internal name, e.g. "Inventor User Defined Properties".</summary>
    Public ReadOnly Property Name As String
    Public ReadOnly Property DisplayName As String
End Class

Public Class [Property]
    Private ReadOnly El As XElement

    Friend Sub New(ByVal el As XElement)
        Me.El = el
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return El.@name
        End Get
    End Property

    Public ReadOnly Property DisplayName As String
        Get
            Return El.@displayname
        End Get
    End Property

    Public ReadOnly Property Value As Object
        Get
            Return El.@value
        End Get
    End Property
End Class

Public Class ReferencedFileDescriptor
    Friend Sub New(ByVal el As XElement, ByVal owner As Document)
        FullFileName = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(owner.FullFileName), el.@file))
    End Sub

    Public ReadOnly Property FullFileName As String
End Class

''' <summary>A list of the stand-in's objects with a 1-based Item, as Inventor's collections have.</summary>
Public Class ItemList(Of T)
    Implements IEnumerable(Of T)
    Protected ReadOnly Items As List(Of T)

    Friend Sub New(ByVal items As IEnumerable(Of T))
        Me.Items = items.ToList()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As T
        Get
            Return Items(Index - 1)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return Items.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class
