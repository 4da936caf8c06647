Imports System.Reflection
Imports ElnetoShared.CYSUtil

''' <summary>
''' Each test joins the page as the example host does, on a mailbox file that it writes, and drives
''' it as a person does. Modal windows are answered through the open form by a timer that ticks
''' inside their loop.
''' </summary>
Public Class PageTests
    Implements IDisposable

    ''' <summary>
    ''' Registry section under the application title that holds every option the page writes;
    ''' ClearSettings deletes it so each test starts and ends with nothing stored.
    ''' </summary>
    Private Const Section As String = "AddEmailAddress"
    ''' <summary>
    ''' One store with three categories, two mail folders and two contact folders; several contacts
    ''' here differ from mail recipients only in letter case or in which address slot they use, so
    ''' the scan tests can show how duplicates are matched.
    ''' </summary>
    Private Const Mailbox As String = "<Mailbox store=""Test Store"">" &
        "<Category name=""Business"" /><Category name=""Family"" /><Category name=""Suppliers"" />" &
        "<Folder name=""Inbox"" type=""mail""><Mail senderName=""Ann Lee"" senderAddress=""ann@example.com"" categories=""Business"">" &
        "<To name=""Bob Stone"" address=""bob@example.com"" /><To name=""Dan Fox"" address=""dan@example.com"" />" &
        "<CC name=""Carol King"" address=""carol@example.com"" /></Mail><Folder name=""Orders"" type=""mail"" /></Folder>" &
        "<Folder name=""Sent Items"" type=""mail""><Mail senderName=""Gus Wolf"" senderAddress=""gus@example.com"" categories="""">" &
        "<To name=""Eve Moss"" address=""eve@example.com"" /><CC name=""Frank Hill"" address=""frank@example.com"" /></Mail></Folder>" &
        "<Folder name=""Contacts"" type=""contact""><Contact fullName=""Daniel Fox"" email2=""DAN@example.com"" /></Folder>" &
        "<Folder name=""Club"" type=""contact""><Contact fullName=""ANN LEE"" email1=""other@example.com"" />" &
        "<Contact fullName=""Robert Stone"" email3=""Bob@Example.com"" /></Folder></Mailbox>"

    ''' <summary>
    ''' A fresh temporary file per test; New writes the mailbox into it, Contacts reads it back
    ''' after a scan, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly m_mailbox As String = IO.Path.GetTempFileName()
    ''' <summary>
    ''' Everything the page writes to the console lands here, and ModuleMessages reads it back.
    ''' </summary>
    Private ReadOnly m_output As New IO.StringWriter
    Private ReadOnly m_console As IO.TextWriter = Console.Out
    ''' <summary>
    ''' The timer keeps ticking while a modal dialog runs its own message loop, so AnswerModalWindow
    ''' gets control even though ShowDialog or a message box blocks the test's call.
    ''' </summary>
    Private ReadOnly m_timer As New Timer With {.Interval = 20}
    ''' <summary>
    ''' Answers are used in queue order, one for each new modal window, so they must be queued in
    ''' the order the dialogs will open.
    ''' </summary>
    Private ReadOnly m_answers As New Queue(Of Action(Of Form))
    Private ReadOnly m_messages As New List(Of String)
    ''' <summary>
    ''' Ticks come every 20 ms while a dialog stays open; remembering the window already answered
    ''' stops it from being answered twice.
    ''' </summary>
    Private m_answered As Form
    Private m_host As ExampleHost.HostForm
    Private m_page As ElnetoInterfaceEngine.IModulePropAPI

    ''' <summary>
    ''' Console output is redirected before any page opens, so no module message is lost.
    ''' </summary>
    Public Sub New()
        ClearSettings()
        IO.File.WriteAllText(m_mailbox, Mailbox)
        Console.SetOut(m_output)
        AddHandler m_timer.Tick, AddressOf AnswerModalWindow
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' The timer goes first so that no tick fires into a host that is closing; the console is then
    ''' restored and the stored options are removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
        m_host?.Close()
        Console.SetOut(m_console)
        IO.File.Delete(m_mailbox)
        ClearSettings()
    End Sub

    ''' <summary>
    ''' DeleteSetting raises ArgumentException when the section does not exist yet, which is the
    ''' normal case on a first run.
    ''' </summary>
    Private Shared Sub ClearSettings()
        Try
            DeleteSetting(YSUtil_GetAppTitle(), Section)
        Catch ex As ArgumentException
        End Try
    End Sub

    ''' <summary>
    ''' DoEvents lets the host's load and the page's start-up messages run before the test inspects
    ''' controls; the control named UC1 is the page itself.
    ''' </summary>
    Private Sub Open()
        m_host = New ExampleHost.HostForm(m_mailbox)
        m_host.Show()
        Application.DoEvents()
        m_page = Find(Of Control)("UC1")
    End Sub

    ''' <summary>
    ''' Searches all nested controls; an unknown name fails at once with an index error instead of
    ''' returning Nothing.
    ''' </summary>
    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(m_host.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Returns "" for a key that was never written, which the tests use to show that a value is not
    ''' saved yet.
    ''' </summary>
    Private Function Setting(ByVal key As String) As String
        Return GetSetting(YSUtil_GetAppTitle(), Section, key, "")
    End Function

    ''' <summary>
    ''' This shows the tab that holds the button, then clicks it.
    ''' </summary>
    Private Sub Click(ByVal name As String)
        ' PerformClick does nothing on a button that can't be selected, and a button on a tab page
        ' that isn't shown isn't visible.
        Dim button As Button = Find(Of Button)(name)
        Dim tab As Control = button
        ' Walks up to the nearest TabPage; a button outside any tab stops at the form, and no tab
        ' is changed.
        While TypeOf tab IsNot TabPage AndAlso tab.Parent IsNot Nothing
            tab = tab.Parent
        End While
        If TypeOf tab Is TabPage Then
            Find(Of TabControl)("vsIndexTab1").SelectedTab = tab
        End If
        button.PerformClick()
    End Sub

    Private Sub ApplyInHost()
        Click("cmdApply")
    End Sub

    ''' <summary>
    ''' Each new modal window gets the next answer. One that has none is a message box: its text is
    ''' kept and it is closed.
    ''' </summary>
    Private Sub AnswerModalWindow(ByVal sender As Object, ByVal e As EventArgs)
        ' OpenForms lists forms in the order they opened, so the last modal one is the dialog
        ' currently blocking the test.
        Dim window As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
        If window Is Nothing OrElse window Is m_answered Then
            Return
        End If
        m_answered = window
        If m_answers.Count > 0 Then
            ' A queued answer must close its window itself, or later windows will stay blocked
            ' behind it.
            m_answers.Dequeue()(window)
        Else
            ' Message boxes are read through their private msgbox_text field, and the texts are
            ' kept in the order they appeared.
            m_messages.Add(CStr(window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(window)))
            window.Close()
        End If
    End Sub

    ''' <summary>
    ''' The picker lists full paths, so AnswerPick("Club") selects "\\Test Store\Club"; several
    ''' paths are selected together before OK.
    ''' </summary>
    Private Sub AnswerPick(ByVal ParamArray paths As String())
        m_answers.Enqueue(Sub(window)
                              Dim list As ListBox = window.Controls.Find("lstFolders", True)(0)
                              For Each folderPath As String In paths
                                  list.SetSelected(list.Items.IndexOf("\\Test Store\" & folderPath), True)
                              Next
                              CType(window.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                          End Sub)
    End Sub

    Private Sub AnswerKeys(ByVal keyData As Keys)
        ' OnKeyDown is called on the dialog as if the key were pressed while it had focus.
        m_answers.Enqueue(Sub(window) Invoke(window, "OnKeyDown", New KeyEventArgs(keyData)))
    End Sub

    ''' <summary>
    ''' This clicks a check box, as a person does.
    ''' </summary>
    Private Sub Toggle(ByVal name As String)
        ' CheckBox.OnClick flips Checked and raises Click; reflection dispatches to the override,
        ' so the page sees the same events it gets from a mouse click.
        Invoke(Find(Of Control)(name), "OnClick", EventArgs.Empty)
    End Sub

    Private Sub Hover(ByVal name As String)
        ' A move to (1,1) with no buttons held, which is enough to raise MouseMove on the control.
        Invoke(Find(Of Control)(name), "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0))
    End Sub

    Private Shared Sub Invoke(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        ' The On methods are protected, so reflection is the only way to call them from outside
        ' the control.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    Private Function Contacts(ByVal folder As String) As String()
        ' The file is reloaded on each call so it shows what the scan saved; a missing attribute
        ' gives an empty part, so a contact with only a second address reads "Name||".
        Return XDocument.Load(m_mailbox).Descendants("Folder").First(Function(f) f.@name = folder).Elements("Contact") _
            .Select(Function(c) c.@fullName & "|" & c.@email1 & "|" & c.@categories).ToArray()
    End Function

    Private Function ModuleMessages() As String()
        ' Both line-ending forms are split, and empty entries are dropped so a trailing newline
        ' adds no element.
        Return m_output.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' This picks the mail folders to scan, applies and runs Scan Now.
    ''' </summary>
    Private Sub ScanNow(ByVal ParamArray folders As String())
        ' The answer must be queued before the click, because the click opens the picker and
        ' returns only after it closes.
        AnswerPick(folders)
        Click("cmdScanChooseMultipleFolder")
        ' Scan Now refuses to run while changes are unapplied, so the folder choice is applied
        ' first.
        ApplyInHost()
        Click("cmdScanNow")
    End Sub

    <Fact>
    Public Sub OpenShowsCaptionsStoredValuesAndCategories()
        ' Stored before Open, so the page reads it while it loads.
        SaveSetting(YSUtil_GetAppTitle(), Section, "EnableOnReply", "1")
        Open()

        Assert.Equal("Enable Hotkey:", Find(Of CheckBox)("chkEnableHotkey").Text)
        Assert.Equal("Using Scan Now", Find(Of Control)("Frame8").Text)
        Assert.True(Find(Of CheckBox)("chkEnableOnReply").Checked)
        Assert.NotNull(Find(Of PictureBox)("picExplorerButton").Image)
        Dim categories As ComboBox = Find(Of ComboBox)("cboDefaultCategory")
        ' The expected order is the reverse of the order in the file, with "(none)" first.
        Assert.Equal({"(none)", "Suppliers", "Family", "Business"}, categories.Items.Cast(Of String)())
        Assert.Equal("(none)", categories.Text)
        Assert.False(m_page.Dirty)
    End Sub

    <Fact>
    Public Sub EditMakesThePageDirtyAndTellsTheHost()
        Open()
        Toggle("chkIndividual")

        Assert.True(m_page.Dirty)
        Assert.True(Find(Of Button)("cmdApply").Enabled)
    End Sub

    <Fact>
    Public Sub ApplyWritesOptionsAndSendsRefreshOnlyForChangedValues()
        Open()
        Toggle("chkEnableOnSend")
        Toggle("chkEnableExplorerButton")
        Find(Of ComboBox)("cboDefaultCategory").Text = "Family"
        ApplyInHost()

        Assert.Equal("1", Setting("EnableOnSend"))
        Assert.Equal("0", Setting("EnableExplorerButton"))
        Assert.Equal("Family", Setting("DefaultCategory"))
        Assert.Equal("F2", Setting("HotkeyKeystroke"))
        Assert.False(Find(Of Button)("cmdApply").Enabled)
        ' Nothing was stored before, so the first keystroke counts as changed.
        Assert.Equal({"AddEmailAddress: RefreshHotkey", "AddEmailAddress: RefreshExplorerButton"}, ModuleMessages())

        ' Only the inspector value changes here, so the second apply adds one message, for a total
        ' of three.
        Toggle("chkEnableInspectorButton")
        ApplyInHost()
        Assert.Equal("AddEmailAddress: RefreshInspectorButton", ModuleMessages().Last())
        Assert.Equal(3, ModuleMessages().Length)
    End Sub

    <Fact>
    Public Sub ChosenCheckFoldersAreWrittenAtOnceAndListed()
        Open()
        ' These folders are written the moment the picker closes, with no Apply.
        AnswerPick("Club", "Contacts")
        Click("cmdChooseMultiFolder")

        Assert.Equal("2", Setting("ExclusionFolderCount"))
        ' Saved order follows the picker's listing, not the order of the arguments: Contacts comes
        ' first although Club was named first.
        Assert.Equal("Contacts", Setting("ExclusionFolderName1"))
        Assert.Equal("\\Test Store\Club", Setting("ExclusionFolderEntryId2"))
        Assert.Equal({"Contacts", "Club"}, Find(Of ListBox)("lstFolderName").Items.Cast(Of String)())

        ' After a reload the picker starts from the saved folders; Cancel keeps them.
        Click("cmdReload")
        Dim selected As String() = Nothing
        ' A custom answer that records what the picker preselected, then cancels.
        m_answers.Enqueue(Sub(window)
                              selected = CType(window.Controls.Find("lstFolders", True)(0), ListBox).SelectedItems.Cast(Of String)().ToArray()
                              window.CancelButton.PerformClick()
                          End Sub)
        Click("cmdChooseMultiFolder")
        Assert.Equal({"\\Test Store\Contacts", "\\Test Store\Club"}, selected)
        Assert.Equal("2", Setting("ExclusionFolderCount"))
        Assert.Equal(2, Find(Of ListBox)("lstFolderName").Items.Count)
    End Sub

    <Fact>
    Public Sub StoreFolderMustHoldContactsAndIsWrittenOnApply()
        Open()
        AnswerPick("Inbox")
        Click("cmdStoreContactsFolder")
        ' A mail folder is refused with a warning, and the text box stays empty.
        Assert.StartsWith("Warning: This folder will not accept contacts", m_messages.Single())
        Assert.Equal("", Find(Of TextBox)("txtStoreContactsFolder").Text)

        AnswerPick("Club")
        Click("cmdStoreContactsFolder")
        Assert.Equal("Club", Find(Of TextBox)("txtStoreContactsFolder").Text)
        ' Unlike the check folders, the store folder is saved only on Apply.
        Assert.Equal("", Setting("AddEmailAddressFolderName"))
        ApplyInHost()
        Assert.Equal("\\Test Store\Club", Setting("AddEmailAddressFolderEntryId"))

        ScanNow("Inbox")
        Assert.Equal("Added 2 new contacts to Club", m_messages.Last())
        ' Club held two contacts and the scan added two.
        Assert.Equal(4, Contacts("Club").Length)
    End Sub

    <Fact>
    Public Sub ChosenScanFoldersAreWrittenAtOnceAndListed()
        Open()
        AnswerPick("Sent Items")
        Click("cmdScanChooseSingleFolder")

        Assert.Equal("1", Setting("FolderCount"))
        Assert.Equal("Sent Items", Setting("FolderName1"))
        Assert.Equal("\\Test Store\Sent Items", Setting("FolderEntryId1"))
        Assert.Equal({"Sent Items"}, Find(Of ListBox)("lstScanFolderName").Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ChosenHotkeyIsShownAndSavedOnApply()
        Open()
        ' The text box shows the Keys value as its enum text, "F5, Control".
        AnswerKeys(Keys.F5 Or Keys.Control)
        Click("cmdChooseHotkeys")
        Assert.Equal("F5, Control", Find(Of TextBox)("lblHotkey").Text)

        ' Escape closes the picker and keeps the earlier choice.
        AnswerKeys(Keys.Escape)
        Click("cmdChooseHotkeys")
        Assert.Equal("F5, Control", Find(Of TextBox)("lblHotkey").Text)

        ApplyInHost()
        Assert.Equal("F5, Control", Setting("HotkeyKeystroke"))
        Assert.Contains("AddEmailAddress: RefreshHotkey", ModuleMessages())
    End Sub

    <Fact>
    Public Sub ScanNowAddsNewSendersAndToRecipientsToTheDefaultContacts()
        Open()
        ScanNow("Inbox")

        Assert.Equal("Added 2 new contacts to Contacts", m_messages.Single())
        ' The existing contact stays first; one To recipient is left out because it matches the
        ' existing contact's second address in another case, and the CC recipient is not taken.
        Assert.Equal({"Daniel Fox||", "Ann Lee|ann@example.com|Business", "Bob Stone|bob@example.com|Business"}, Contacts("Contacts"))
        Assert.Equal("Done", Find(Of Label)("lblFolderName").Text)
    End Sub

    <Fact>
    Public Sub ScanOfSentItemsTakesOnlyToRecipients()
        Open()
        ScanNow("Sent Items")

        ' For sent mail only the To recipient is added; the sender and the CC are not, and the
        ' empty categories stay empty.
        Assert.Equal({"Daniel Fox||", "Eve Moss|eve@example.com|"}, Contacts("Contacts"))
    End Sub

    <Fact>
    Public Sub PeopleInTheChosenCheckFoldersAreNotAdded()
        Open()
        AnswerPick("Club")
        Click("cmdChooseSingleFolder")
        ScanNow("Inbox")

        ' Ann matches by name and Bob by his third address; Dan is only in Contacts, not checked.
        Assert.Equal("Added 1 new contacts to Contacts", m_messages.Single())
        Assert.Equal("Dan Fox|dan@example.com|Business", Contacts("Contacts").Last())
    End Sub

    <Fact>
    Public Sub DefaultCategoryReplacesUncopiedCategories()
        Open()
        ' Copying categories is on by default; this turns it off so the default category is used
        ' instead.
        Toggle("chkCopyCategories")
        Find(Of ComboBox)("cboDefaultCategory").Text = "Family"
        ScanNow("Inbox")

        Assert.Equal("Ann Lee|ann@example.com|Family", Contacts("Contacts")(1))
    End Sub

    <Fact>
    Public Sub ScanNowIsRefusedWithUnsavedChangesOrNoFolders()
        Open()
        Toggle("chkIndividual")
        ' The first click is refused for unsaved changes, and the one after Apply for having no
        ' folders; the contact folder keeps its one contact.
        Click("cmdScanNow")
        ApplyInHost()
        Click("cmdScanNow")

        Assert.Equal({"You must Apply your settings before continuing.", "No Outlook folders have been chosen.  Please exit and select at least one."}, m_messages)
        Assert.Single(Contacts("Contacts"))
    End Sub

    <Fact>
    Public Sub HoverHelpIsSentOncePerControlUntilReset()
        Open()
        Dim help As Label = Find(Of Label)("lblHelp")
        Hover("frmAdvancedOptions")
        Assert.Equal("Sets how new contacts are made.", help.Text)

        ' Clearing the label shows that the second hover over the same control sends no help until
        ' ResetHelpText is sent.
        help.Text = ""
        Hover("frmAdvancedOptions")
        Assert.Equal("", help.Text)
        m_page.SendPropMessage("ResetHelpText", "")
        Hover("frmAdvancedOptions")
        Assert.Equal("Sets how new contacts are made.", help.Text)
    End Sub

    <Fact>
    Public Sub HostTurnsThePageOffAndOn()
        Open()
        Dim enabled As CheckBox = Find(Of CheckBox)("chkEnabled")
        ' Set directly, as the host does, rather than clicked.
        enabled.Checked = False
        Assert.False(Find(Of Control)("vsIndexTab1").Enabled)
        enabled.Checked = True
        Assert.True(Find(Of Control)("vsIndexTab1").Enabled)
    End Sub

    <Fact>
    Public Sub ReloadDropsUnsavedEdits()
        Open()
        Toggle("chkEnableOnReply")
        ' Reload reads the stored values again, so the unapplied toggle is lost.
        Click("cmdReload")

        Assert.False(Find(Of CheckBox)("chkEnableOnReply").Checked)
    End Sub
End Class
