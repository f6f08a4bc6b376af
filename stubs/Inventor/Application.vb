' Stand-in for Inventor (a CAD system that this machine lacks): the running session, its events,
' its window and its 2D geometry. Only what ivsteuern calls, working on the documents' XML files.

Public Enum DocumentTypeEnum
    kNoDocument
    kPartDocumentObject
    kAssemblyDocumentObject
    kDrawingDocumentObject
End Enum

Public Enum EventTimingEnum
    kBefore
    kAfter
End Enum

Public Enum HandlingCodeEnum
    kEventNotHandled
End Enum

''' <summary>The running session. Every instance is the same session, so its state is Shared.</summary>
<System.Runtime.InteropServices.ProgId("Inventor.Application")>
Public Class Application
    ' The open documents in the order they became active: the last one is the active document.
    Friend Shared ReadOnly OpenDocuments As New List(Of Document)
    Private Shared ReadOnly Events As New ApplicationEvents
    Private Shared Window As InventorWindow

    Public Sub New()
        If Window Is Nothing Then
            Window = New InventorWindow
            Window.Show()
        End If
    End Sub

    Public ReadOnly Property ActiveDocument As Document
        Get
            Return OpenDocuments.LastOrDefault()
        End Get
    End Property

    Public ReadOnly Property ActiveDocumentType As DocumentTypeEnum
        Get
            If ActiveDocument Is Nothing Then Return DocumentTypeEnum.kNoDocument
            Return ActiveDocument.DocumentType
        End Get
    End Property

    Public ReadOnly Property ApplicationEvents As ApplicationEvents
        Get
            Return Events
        End Get
    End Property

    Public ReadOnly Property Documents As New Documents

    Public ReadOnly Property TransientGeometry As New TransientGeometry

    Friend Shared Sub Activate(ByVal doc As Document, ByVal context As NameValueMap)
        Events.Raise(doc, EventTimingEnum.kBefore, context)
        OpenDocuments.Remove(doc)
        OpenDocuments.Add(doc)
        Window.ShowActive()
        Events.Raise(doc, EventTimingEnum.kAfter, context)
    End Sub

    ''' <summary>
    ''' Closing raises no event in this stub. Inventor's ApplicationEvents raise OnCloseDocument
    ''' before and after a document closes.
    ''' </summary>
    Friend Shared Sub Deactivate(ByVal doc As Document)
        OpenDocuments.Remove(doc)
        Window.ShowActive()
    End Sub
End Class

Public Class Documents
    ''' <summary>Loads a document file, or takes the one already open, and makes it the active document.</summary>
    Public Function Open(ByVal FullFileName As String, Optional ByVal OpenVisible As Boolean = True) As Document
        Dim path = IO.Path.GetFullPath(FullFileName)
        Dim doc = Application.OpenDocuments.FirstOrDefault(Function(d) d.FullFileName = path)
        If doc Is Nothing Then doc = Document.Load(path)
        Dim context As New NameValueMap
        context.Add("OpenVisible", OpenVisible)
        ' Every call makes the document active and raises both events, whatever OpenVisible says.
        ' In Inventor, OpenVisible False opens the document without a window, so it does not
        ' become the active document.
        Application.Activate(doc, context)
        Return doc
    End Function
End Class

Public Class ApplicationEvents
    Public Event OnOpenDocument(ByVal DocumentObject As Document, ByVal FullDocumentName As String, ByVal BeforeOrAfter As EventTimingEnum, ByVal Context As NameValueMap, ByRef HandlingCode As HandlingCodeEnum)

    Friend Sub Raise(ByVal doc As Document, ByVal timing As EventTimingEnum, ByVal context As NameValueMap)
        ' Whatever a handler writes back to HandlingCode is dropped here, so no handler can stop
        ' the activation. In Inventor, a handler at kBefore can set kEventCanceled to cancel the
        ' open.
        Dim code = HandlingCodeEnum.kEventNotHandled
        RaiseEvent OnOpenDocument(doc, doc.FullFileName, timing, context, code)
    End Sub
End Class

Public Class NameValueMap
    Private ReadOnly Entries As New List(Of KeyValuePair(Of String, Object))

    Public ReadOnly Property Count As Integer
        Get
            Return Entries.Count
        End Get
    End Property

    Public Function Name(ByVal Index As Integer) As String
        Return Entries(Index - 1).Key
    End Function

    Public Function Value(ByVal Name As String) As Object
        Return Entries.First(Function(e) e.Key = Name).Value
    End Function

    Friend Sub Add(ByVal name As String, ByVal value As Object)
        Entries.Add(New KeyValuePair(Of String, Object)(name, value))
    End Sub
End Class

''' <summary>The stand-in's own window: a path box to open a document file, and a button to save the active one.</summary>
Friend Class InventorWindow
    Inherits System.Windows.Forms.Form
    Private ReadOnly PathBox As New System.Windows.Forms.TextBox With {.Location = New System.Drawing.Point(10, 10), .Width = 380}
    Private ReadOnly ActiveLabel As New System.Windows.Forms.Label With {.Location = New System.Drawing.Point(10, 70), .Width = 380}

    Public Sub New()
        Text = "Inventor (Stand-in)"
        ClientSize = New System.Drawing.Size(400, 100)
        Dim openButton As New System.Windows.Forms.Button With {.Text = "Öffnen", .Location = New System.Drawing.Point(10, 40)}
        Dim saveButton As New System.Windows.Forms.Button With {.Text = "Speichern", .Location = New System.Drawing.Point(100, 40)}
        AddHandler openButton.Click, AddressOf OpenPath
        AddHandler saveButton.Click, Sub() Call New Application().ActiveDocument?.Save()
        Controls.AddRange({PathBox, openButton, saveButton, ActiveLabel})
        ShowActive()
    End Sub

    Private Sub OpenPath()
        Try
            Call New Application().Documents.Open(PathBox.Text, True)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Text)
        End Try
    End Sub

    Friend Sub ShowActive()
        Dim doc = Application.OpenDocuments.LastOrDefault()
        ActiveLabel.Text = "Aktiv: " & If(doc Is Nothing, "kein Dokument", doc.FullFileName)
    End Sub
End Class

Public Class TransientGeometry
    Public Function CreatePoint2d(Optional ByVal XCoord As Double = 0, Optional ByVal YCoord As Double = 0) As Point2d
        Return New Point2d With {.X = XCoord, .Y = YCoord}
    End Function

    Public Function CreateVector2d(Optional ByVal XCoord As Double = 0, Optional ByVal YCoord As Double = 0) As Vector2d
        Return New Vector2d With {.X = XCoord, .Y = YCoord}
    End Function
End Class

''' <summary>A point on the sheet, in centimetres.</summary>
Public Class Point2d
    Public Property X As Double
    Public Property Y As Double

    Public Function VectorTo(ByVal Point As Point2d) As Vector2d
        Return New Vector2d With {.X = Point.X - X, .Y = Point.Y - Y}
    End Function
End Class

Public Class Vector2d
    Public Property X As Double
    Public Property Y As Double

    ''' <summary>True when the sine of the angle between the two vectors is at most Tolerance (either direction).</summary>
    Public Function IsParallelTo(ByVal Vector As Vector2d, Optional ByVal Tolerance As Double = 0) As Boolean
        Dim lengths = Math.Sqrt((X * X + Y * Y) * (Vector.X * Vector.X + Vector.Y * Vector.Y))
        Return Math.Abs(X * Vector.Y - Y * Vector.X) <= Tolerance * lengths
    End Function
End Class
