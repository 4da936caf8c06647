' Stand-in for Outlook and its interop assembly, neither of which can be had here: a plain
' in-memory Outlook whose mailbox is read from an XML file and written back to that file when a
' contact is saved. The file holds the store's name, its categories and nested folders of mail or
' contacts:
'   <Mailbox store="Personal Folders">
'     <Category name="Business" />
'     <Folder name="Inbox" type="mail">
'       <Mail senderName="..." senderAddress="..." categories="...">
'         <To name="..." address="..." /> <CC name="..." address="..." />
'       </Mail>
'     </Folder>
'     <Folder name="Contacts" type="contact">
'       <Contact fullName="..." email1="..." email2="..." email3="..." categories="..." />
'     </Folder>
'   </Mailbox>
' A folder's EntryID is its path, so it stays the same in every run on the same file.
Imports System.Xml

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olContactItem = 2
    End Enum

    Public Enum OlDefaultFolders
        olFolderInbox = 6
        olFolderContacts = 10
    End Enum

    Public Enum OlMailRecipientType
        olTo = 1
        olCC = 2
    End Enum

    Public Class Application
        Private ReadOnly m_namespace As [NameSpace]

        Public Sub New(ByVal mailboxPath As String)
            m_namespace = New [NameSpace](mailboxPath)
        End Sub

        ''' <summary>
        ''' There is only the one "MAPI" namespace.
        ''' </summary>
        Public Function GetNamespace(ByVal type As String) As [NameSpace]
            Return m_namespace
        End Function
    End Class

    Public Class [NameSpace]
        Private ReadOnly m_mailboxPath As String
        Private ReadOnly m_document As New XmlDocument

        Public ReadOnly Property Categories As New Categories
        ''' <summary>
        ''' A plain list indexed from 0, where Outlook's Folders collection starts at 1.
        ''' </summary>
        Public ReadOnly Property Folders As New List(Of MAPIFolder)

        Friend Sub New(ByVal mailboxPath As String)
            m_mailboxPath = mailboxPath
            m_document.Load(mailboxPath)
            Dim store As String = m_document.DocumentElement.GetAttribute("store")
            For Each node As XmlElement In m_document.DocumentElement.SelectNodes("Category")
                Categories.Add(New Category(node.GetAttribute("name")))
            Next
            For Each node As XmlElement In m_document.DocumentElement.SelectNodes("Folder")
                Folders.Add(New MAPIFolder(Me, node, "\\" & store, store))
            Next
        End Sub

        Friend Sub Save()
            m_document.Save(m_mailboxPath)
        End Sub

        ''' <summary>
        ''' The default folders are the top folders named Inbox and Contacts.
        ''' </summary>
        Public Function GetDefaultFolder(ByVal folderType As OlDefaultFolders) As MAPIFolder
            ' Every type other than olFolderInbox gives the Contacts folder here, where Outlook
            ' returns the default folder of the type asked for.
            Dim name As String = If(folderType = OlDefaultFolders.olFolderInbox, "Inbox", "Contacts")
            Return Folders.Find(Function(f) f.Name = name)
        End Function

        Public Function GetFolderFromID(ByVal entryId As String, ByVal storeId As String) As MAPIFolder
            ' Ids that match no folder give Nothing here, where Outlook's GetFolderFromID raises
            ' an error.
            Return AllFolders().Find(Function(f) f.EntryID = entryId And f.StoreID = storeId)
        End Function

        ''' <summary>
        ''' This shows every folder by its path in a modal window. OK gives the chosen folder,
        ''' Cancel gives Nothing.
        ''' </summary>
        Public Function PickFolder() As MAPIFolder
            Dim folders As List(Of MAPIFolder) = AllFolders()
            Dim lstFolders As New ListBox With {.Name = "lstFolders", .Dock = DockStyle.Fill}
            Dim cmdOK As New Button With {.Name = "cmdOK", .Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Dim cmdCancel As New Button With {.Name = "cmdCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
            Using window As New Form With {.Text = "Select Folder", .AcceptButton = cmdOK, .CancelButton = cmdCancel}
                lstFolders.Items.AddRange(folders.ConvertAll(Function(f) f.FolderPath).ToArray())
                window.Controls.AddRange(New Control() {lstFolders, cmdOK, cmdCancel})
                If window.ShowDialog() = DialogResult.OK And lstFolders.SelectedIndex >= 0 Then
                    Return folders(lstFolders.SelectedIndex)
                End If
            End Using
            Return Nothing
        End Function

        Private Function AllFolders() As List(Of MAPIFolder)
            Dim result As New List(Of MAPIFolder)
            AddFolders(Folders, result)
            Return result
        End Function

        Private Shared Sub AddFolders(ByVal folders As List(Of MAPIFolder), ByVal result As List(Of MAPIFolder))
            For Each folder As MAPIFolder In folders
                result.Add(folder)
                AddFolders(folder.Folders, result)
            Next
        End Sub
    End Class

    Public Class MAPIFolder
        Friend ReadOnly Session As [NameSpace]
        Friend ReadOnly Element As XmlElement

        ''' <summary>
        ''' Name cannot be set here, where Outlook lets a folder be renamed through it.
        ''' </summary>
        Public ReadOnly Property Name As String
        Public ReadOnly Property FolderPath As String
        Public ReadOnly Property StoreID As String
        Public ReadOnly Property DefaultItemType As OlItemType
        Public ReadOnly Property Items As Items
        Public ReadOnly Property Folders As New List(Of MAPIFolder)

        Friend Sub New(ByVal session As [NameSpace], ByVal element As XmlElement, ByVal parentPath As String, ByVal store As String)
            Me.Session = session
            Me.Element = element
            Name = element.GetAttribute("name")
            FolderPath = parentPath & "\" & Name
            StoreID = store
            DefaultItemType = If(element.GetAttribute("type") = "contact", OlItemType.olContactItem, OlItemType.olMailItem)
            Items = New Items(Me)
            For Each node As XmlElement In element.SelectNodes("*")
                Select Case node.Name
                    Case "Folder"
                        Folders.Add(New MAPIFolder(session, node, FolderPath, store))
                    Case "Mail"
                        Items.Append(New MailItem(node))
                    Case "Contact"
                        Items.Append(New ContactItem(Me, node))
                End Select
            Next
        End Sub

        Public ReadOnly Property EntryID As String
            Get
                Return FolderPath
            End Get
        End Property
    End Class

    Public Class Items
        Implements IEnumerable

        Private ReadOnly m_folder As MAPIFolder
        Private ReadOnly m_items As New List(Of Object)
        Private m_next As Integer

        Friend Sub New(ByVal folder As MAPIFolder)
            m_folder = folder
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Public Function GetFirst() As Object
            m_next = 0
            Return GetNext()
        End Function

        Public Function GetNext() As Object
            If m_next >= m_items.Count Then
                Return Nothing
            End If
            m_next += 1
            Return m_items(m_next - 1)
        End Function

        ''' <summary>
        ''' Only contacts are made here. The new contact joins the folder when it is saved.
        ''' </summary>
        Public Function Add(ByVal itemType As OlItemType) As Object
            ' itemType is ignored here, where Outlook creates an item of the type asked for.
            Return New ContactItem(m_folder, Nothing)
        End Function

        Friend Sub Append(ByVal item As Object)
            m_items.Add(item)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public Class Categories
        Private ReadOnly m_categories As New List(Of Category)

        Public ReadOnly Property Count As Integer
            Get
                Return m_categories.Count
            End Get
        End Property

        ''' <summary>
        ''' The index starts at 1, as in Outlook.
        ''' </summary>
        Public Function Item(ByVal index As Integer) As Category
            ' Only a number is taken here, where Outlook's Categories.Item also accepts a
            ' category's name.
            Return m_categories(index - 1)
        End Function

        Friend Sub Add(ByVal category As Category)
            m_categories.Add(category)
        End Sub
    End Class

    Public Class Category
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Recipient
        Public ReadOnly Property Name As String
        Public ReadOnly Property Address As String
        Public ReadOnly Property Type As OlMailRecipientType

        Friend Sub New(ByVal element As XmlElement)
            Name = element.GetAttribute("name")
            Address = element.GetAttribute("address")
            Type = If(element.Name = "CC", OlMailRecipientType.olCC, OlMailRecipientType.olTo)
        End Sub
    End Class

    Public Class MailItem
        Public ReadOnly Property SenderName As String
        Public ReadOnly Property SenderEmailAddress As String
        Public ReadOnly Property Categories As String
        ''' <summary>
        ''' A list indexed from 0, where Outlook's Recipients collection starts at 1; only To and CC
        ''' elements fill it, so no recipient has the BCC type that Outlook's recipients can have.
        ''' </summary>
        Public ReadOnly Property Recipients As New List(Of Recipient)

        Friend Sub New(ByVal element As XmlElement)
            SenderName = element.GetAttribute("senderName")
            SenderEmailAddress = element.GetAttribute("senderAddress")
            Categories = element.GetAttribute("categories")
            For Each node As XmlElement In element.SelectNodes("To|CC")
                Recipients.Add(New Recipient(node))
            Next
        End Sub
    End Class

    Public Class ContactItem
        Private ReadOnly m_folder As MAPIFolder
        Private m_element As XmlElement

        Public Property FullName As String
        Public Property Email1Address As String
        Public Property Email2Address As String
        Public Property Email3Address As String
        Public Property Categories As String

        Friend Sub New(ByVal folder As MAPIFolder, ByVal element As XmlElement)
            m_folder = folder
            m_element = If(element, folder.Element.OwnerDocument.CreateElement("Contact"))
            FullName = m_element.GetAttribute("fullName")
            Email1Address = m_element.GetAttribute("email1")
            Email2Address = m_element.GetAttribute("email2")
            Email3Address = m_element.GetAttribute("email3")
            Categories = m_element.GetAttribute("categories")
        End Sub

        ''' <summary>
        ''' A new contact is put into its folder's items, and the mailbox file is written.
        ''' </summary>
        Public Sub Save()
            If m_element.ParentNode Is Nothing Then
                m_folder.Element.AppendChild(m_element)
                m_folder.Items.Append(Me)
            End If
            m_element.SetAttribute("fullName", FullName)
            m_element.SetAttribute("email1", Email1Address)
            m_element.SetAttribute("email2", Email2Address)
            m_element.SetAttribute("email3", Email3Address)
            m_element.SetAttribute("categories", Categories)
            m_folder.Session.Save()
        End Sub
    End Class

End Namespace
