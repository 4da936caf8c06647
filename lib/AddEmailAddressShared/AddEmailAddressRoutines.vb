Imports ElnetoShared
Imports ElnetoShared.CYSUtil
Imports Microsoft.Office.Interop.Outlook

''' <summary>
''' GetFrom and GetTo append to the same pair of collections, so that one index names one person
''' in both.
''' </summary>
Public Class AddEmailAddressRoutines

    Public Shared Function GetFrom(ByVal item As Object, ByVal names As Collection, ByVal emails As Collection) As Boolean
        On Error GoTo Error_Described

        Dim email As String = item.SenderEmailAddress
        names.Add(item.SenderName)
        emails.Add(email)
        Return True

Error_Described:
        WriteToLog("GetFrom", "Error occurred.  Reason: " & Err.Description)
        Return False
    End Function

    ''' <summary>
    ''' This appends each To recipient, and each CC recipient too when includeCC is True.
    ''' </summary>
    Public Shared Function GetTo(ByVal item As Object, ByVal names As Collection, ByVal emails As Collection, ByVal includeCC As Boolean) As Boolean
        On Error GoTo Error_Described

        For Each recipient As Object In item.Recipients
            If recipient.Type = OlMailRecipientType.olTo Or (includeCC And recipient.Type = OlMailRecipientType.olCC) Then
                names.Add(recipient.Name)
                emails.Add(recipient.Address)
            End If
        Next
        Return True

Error_Described:
        WriteToLog("GetTo", "Error occurred.  Reason: " & Err.Description)
        Return False
    End Function

    ''' <summary>
    ''' The new contact gets the mail's categories when CopyCategories is 1, and DefaultCategory
    ''' when that isn't empty.
    ''' </summary>
    Public Shared Function AddContact(ByVal folder As MAPIFolder, ByVal name As String, ByVal email As String, ByVal categories As String) As Boolean
        On Error GoTo Error_Described
        Dim contact As ContactItem
        Dim contactCategories As New List(Of String)
        Dim defaultCategory As String = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "DefaultCategory", "")

        contact = folder.Items.Add(OlItemType.olContactItem)
        contact.FullName = name
        contact.Email1Address = email
        If GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "CopyCategories", "1") = "1" And categories <> "" Then
            contactCategories.Add(categories)
        End If
        If defaultCategory <> "" Then
            contactCategories.Add(defaultCategory)
        End If
        contact.Categories = String.Join(", ", contactCategories)
        contact.Save()
        Return True

Error_Described:
        WriteToLog("AddContact", "Error occurred.  Reason: " & Err.Description)
        Return False
    End Function

    Public Shared Sub WriteToLog(ByVal procName As String, ByVal message As String)
        Dim theLog As New CLog

        theLog.SaveMessage("AddEmailAddress", procName, message, False)
    End Sub
End Class
