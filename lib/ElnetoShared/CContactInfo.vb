Imports Microsoft.Office.Interop.Outlook

Public Class CContactInfo

    ''' <summary>
    ''' This is True when a contact already holds this person in one of the folders that the user
    ''' chose to check, or in the default Contacts folder when none is chosen. how holds flags: 1
    ''' compares the full name, 2 compares the address with the three address fields, both
    ''' ignoring case.
    ''' </summary>
    Public Function ContactExists(ByVal oApp As Microsoft.Office.Interop.Outlook.Application, ByVal name As String, ByVal email As String, ByVal how As String) As Boolean
        Dim nmspce As [NameSpace] = oApp.GetNamespace("MAPI")
        Dim folders As New List(Of MAPIFolder)
        Dim iCnt As Integer = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderCount", "0"))
        Dim flags As Integer = CInt(how)

        For i As Integer = 1 To iCnt
            folders.Add(nmspce.GetFolderFromID(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderEntryId" & i, ""), _
                GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderStoreId" & i, "")))
        Next i
        If iCnt = 0 Then
            folders.Add(nmspce.GetDefaultFolder(OlDefaultFolders.olFolderContacts))
        End If

        For Each folder As MAPIFolder In folders
            If folder IsNot Nothing Then
                For Each contact As ContactItem In folder.Items.OfType(Of ContactItem)()
                    If (flags And 1) <> 0 And SameText(contact.FullName, name) Then
                        Return True
                    End If
                    If (flags And 2) <> 0 And (SameText(contact.Email1Address, email) Or SameText(contact.Email2Address, email) Or SameText(contact.Email3Address, email)) Then
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function

    Private Function SameText(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function
End Class
