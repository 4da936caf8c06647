Imports Microsoft.Office.Interop.Outlook

Public Class CExtendedMAPIProperties

    ''' <summary>
    ''' This shows the prompt and every folder of the mailbox by its path in a modal window. One
    ''' folder can be chosen, or several when multiple is True. The folders passed in, matched by
    ''' EntryID, start selected. OK replaces folders with the chosen MAPIFolders and returns True.
    ''' Cancel returns False and changes nothing.
    ''' </summary>
    Public Function PickOutlookFolders(ByVal oApp As Microsoft.Office.Interop.Outlook.Application, ByVal multiple As Boolean, ByRef folders As Collection, ByVal prompt As String) As Boolean
        Dim allFolders As New List(Of MAPIFolder)
        Dim lblPrompt As New Label With {.Name = "lblPrompt", .Text = prompt, .Dock = DockStyle.Top, .Height = 40}
        Dim lstFolders As New ListBox With {.Name = "lstFolders", .Dock = DockStyle.Fill, .SelectionMode = If(multiple, SelectionMode.MultiExtended, SelectionMode.One)}
        Dim cmdOK As New Button With {.Name = "cmdOK", .Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Dim cmdCancel As New Button With {.Name = "cmdCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}

        AddFolders(oApp.GetNamespace("MAPI").Folders, allFolders)
        For Each folder As MAPIFolder In allFolders
            lstFolders.Items.Add(folder.FolderPath)
            For Each chosen As Object In folders
                If chosen.EntryID = folder.EntryID Then lstFolders.SetSelected(lstFolders.Items.Count - 1, True)
            Next
        Next

        Using window As New Form With {.Text = "Choose Folders", .AcceptButton = cmdOK, .CancelButton = cmdCancel}
            window.Controls.AddRange(New Control() {lstFolders, lblPrompt, cmdOK, cmdCancel})
            If window.ShowDialog() <> DialogResult.OK Then
                Return False
            End If
            folders = New Collection
            For Each index As Integer In lstFolders.SelectedIndices
                folders.Add(allFolders(index))
            Next
        End Using
        Return True
    End Function

    Private Sub AddFolders(ByVal folders As List(Of MAPIFolder), ByVal allFolders As List(Of MAPIFolder))
        For Each folder As MAPIFolder In folders
            allFolders.Add(folder)
            AddFolders(folder.Folders, allFolders)
        Next
    End Sub
End Class
