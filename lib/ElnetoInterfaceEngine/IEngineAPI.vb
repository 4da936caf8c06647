''' <summary>
''' This is the host's engine, which the settings pages reach through the host's Engine.
''' </summary>
Public Interface IEngineAPI
    ReadOnly Property olApp() As Microsoft.Office.Interop.Outlook.Application

    ''' <summary>
    ''' This returns Nothing when the ids don't resolve, empty ids too.
    ''' </summary>
    Function YSGetFolder(ByVal entryId As String, ByVal storeId As String) As Microsoft.Office.Interop.Outlook.MAPIFolder

    Function YSFolderPath(ByVal folder As Microsoft.Office.Interop.Outlook.MAPIFolder) As String

    Sub YSSendMessageToModule(ByVal moduleName As String, ByVal message As String)
End Interface
