Imports ElnetoInterfaceEngine
Imports Microsoft.Office.Interop.Outlook

''' <summary>
''' This is the host's engine. There is no module to deliver messages to here, so they are printed
''' on standard output.
''' </summary>
Public Class Engine
    Implements IEngineAPI

    Private ReadOnly m_olApp As Microsoft.Office.Interop.Outlook.Application

    Public Sub New(ByVal theApp As Microsoft.Office.Interop.Outlook.Application)
        m_olApp = theApp
    End Sub

    Public ReadOnly Property olApp() As Microsoft.Office.Interop.Outlook.Application Implements IEngineAPI.olApp
        Get
            Return m_olApp
        End Get
    End Property

    Public Function YSGetFolder(ByVal entryId As String, ByVal storeId As String) As MAPIFolder Implements IEngineAPI.YSGetFolder
        Return m_olApp.GetNamespace("MAPI").GetFolderFromID(entryId, storeId)
    End Function

    Public Function YSFolderPath(ByVal folder As MAPIFolder) As String Implements IEngineAPI.YSFolderPath
        Return folder.FolderPath
    End Function

    Public Sub YSSendMessageToModule(ByVal moduleName As String, ByVal message As String) Implements IEngineAPI.YSSendMessageToModule
        Console.WriteLine(moduleName & ": " & message)
    End Sub
End Class
