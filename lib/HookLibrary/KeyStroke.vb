''' <summary>
''' This is one key with its modifiers. ToString gives the Keys value's own text, for example
''' "F2, Control", which YSUtil_ConvertToHotkey reads back.
''' </summary>
Public Class KeyStroke
    Private ReadOnly m_keyData As Keys

    Public Sub New(ByVal keyData As Keys)
        m_keyData = keyData
    End Sub

    Public Overrides Function ToString() As String
        Return m_keyData.ToString()
    End Function
End Class
