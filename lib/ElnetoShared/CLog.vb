Imports System.IO

''' <summary>
''' This appends dated lines to the suite's one log file, Log.txt in the application title's folder
''' under the local application data folder.
''' </summary>
Public Class CLog

    ''' <summary>
    ''' isError is not used here: every message is logged the same way.
    ''' </summary>
    Public Sub SaveMessage(ByVal moduleName As String, ByVal procName As String, ByVal message As String, ByVal isError As Boolean)
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), CYSUtil.YSUtil_GetAppTitle())

        Directory.CreateDirectory(folder)
        File.AppendAllText(Path.Combine(folder, "Log.txt"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & moduleName & "." & procName & ": " & message & vbCrLf)
    End Sub
End Class
