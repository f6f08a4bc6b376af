''' <summary>
''' Sets a control's text, through the control's Invoke when called from another thread than the control's.
''' </summary>
Public Class ControlTextUpdater
    Private ReadOnly control As Control

    Public Sub New(ByVal control As Control)
        Me.control = control
    End Sub

    Public Sub ReplaceText(ByVal text As String)
        If control.InvokeRequired Then
            control.Invoke(New Action(Of String)(AddressOf ReplaceText), text)
        Else
            control.Text = text
        End If
    End Sub
End Class
