Imports System.IO
Imports HookLibrary

''' <summary>
''' These are the suite's shared helpers.
''' </summary>
Public Module CYSUtil

    ''' <summary>
    ''' Every setting of the suite is saved under this one application title.
    ''' </summary>
    Public Function YSUtil_GetAppTitle() As String
        Return "Elneto"
    End Function

    Public Function YSUtil_MsgBox(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = "") As MsgBoxResult
        Return MsgBox(prompt, buttons, title)
    End Function

    ''' <summary>
    ''' This reads the module's language file, moduleName.lang beside the program, into a new
    ''' Collection keyed by id. Each line holds one string as id=text.
    ''' </summary>
    Public Sub YSUtil_LoadLanguageStrings(ByRef strings As Collection, ByVal moduleName As String)
        Dim pos As Integer

        strings = New Collection
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, moduleName & ".lang"))
            pos = line.IndexOf("="c)
            If pos > 0 Then
                strings.Add(line.Substring(pos + 1), line.Substring(0, pos))
            End If
        Next
    End Sub

    ''' <summary>
    ''' This returns the text under the key, or "" when there is none.
    ''' </summary>
    Public Function YSUtil_GetHelpForControl(ByVal texts As Collection, ByVal key As String) As String
        If texts.Contains(key) Then
            Return CStr(texts.Item(key))
        End If
        Return ""
    End Function

    ''' <summary>
    ''' This reads what KeyStroke.ToString writes, for example "F2, Control", or a Keys number such
    ''' as "113".
    ''' </summary>
    Public Function YSUtil_ConvertToHotkey(ByVal text As String) As KeyStroke
        Return New KeyStroke(CType([Enum].Parse(GetType(Keys), text), Keys))
    End Function

    ''' <summary>
    ''' This returns the Outlook type name of an item, "MailItem" for a mail.
    ''' </summary>
    Public Function OutlookTypeName(ByVal item As Object) As String
        Return TypeName(item)
    End Function

End Module
