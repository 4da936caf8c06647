''' <summary>
''' This small modal window waits for the next key combination. Modifier keys alone are not a
''' combination, so it keeps waiting until another key comes with them.
''' </summary>
Public Class KeyStrokeWindow
    Inherits Form

    Private m_keyStroke As KeyStroke

    Private Sub New()
        Text = "Choose Hotkey"
        KeyPreview = True
        ClientSize = New Size(260, 60)
        Controls.Add(New Label With {.Text = "Press the key combination for the hotkey, or Escape to cancel.", .Dock = DockStyle.Fill})
    End Sub

    ''' <summary>
    ''' This returns the chosen key combination, or Nothing when the user closes the window or
    ''' presses Escape.
    ''' </summary>
    Public Shared Function ChooseKeyStroke() As KeyStroke
        Using window As New KeyStrokeWindow
            window.ShowDialog()
            Return window.m_keyStroke
        End Using
    End Function

    Private Sub KeyStrokeWindow_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
            Case Keys.Escape
                Close()
            Case Else
                m_keyStroke = New KeyStroke(e.KeyData)
                Close()
        End Select
        e.Handled = True
    End Sub
End Class
