' Options page for the module that turns email senders and recipients into Outlook contacts.
' LoadValues fills the check boxes, folder lists and hotkey from settings with defaults, each edit
' marks the page dirty through SetDirty, and Apply writes the values back with SaveSetting and
' messages the running module about hotkey or button changes. The folder pickers write their
' choices to settings straight away instead of waiting for Apply. The category list is filled only
' from SetHost, and hot help reaches the host only while m_host is set. ScanNow reads the saved
' scan folders, hands each mail folder to ScanFolder, and adds a contact for every sender or
' recipient address that ContactExists does not find.
Option Strict Off
Option Explicit On

Imports ElnetoInterfaceEngine
Imports ElnetoShared
Imports ElnetoShared.CYSUtil
Imports HookLibrary
Imports AddEmailAddress.AddEmailAddressShared



''' <summary>
''' The ProgId attribute lets the host create this control through COM by name. Through
''' IModulePropAPI the host calls SetHost, LoadValues, Apply, Dirty, Enabled and SendPropMessage.
''' </summary>
<System.Runtime.InteropServices.ProgId("UC1_NET.UC1")> Public Class UC1
    Implements IModulePropAPI

#Region "Private Members"

    ''' <summary>
    ''' This is the name of a setting, not a value. Apply writes the previous HotkeyKeystroke under
    ''' this key just before it sends the refresh message.
    ''' </summary>
    Private Const m_oldHotkeyKeystroke As String = "OldHotkeyKeystroke"
    ''' <summary>
    ''' These are message texts that Apply passes to YSSendMessageToModule for module
    ''' "AddEmailAddress". Each one is sent only when its setting actually changed.
    ''' </summary>
    Private Const m_msgRefreshHotkey As String = "RefreshHotkey"
    Private Const m_msgRefreshExplorerButton As String = "RefreshExplorerButton"
    Private Const m_msgRefreshInspectorButton As String = "RefreshInspectorButton"

    ''' <summary>
    ''' The host object is late-bound under Option Strict Off. The code calls OutlookApplication,
    ''' Engine, OnStatusChange and SetHotHelp on it. Only SetHost sets it, and only
    ''' UserControl_Terminate clears it.
    ''' </summary>
    Private m_host As Object
    ''' <summary>
    ''' This becomes True once an edit follows loading. Dirty reports it, Apply and the Load handler
    ''' clear it, and cmdScanNow_Click refuses to scan while it is True.
    ''' </summary>
    Private m_isDirty As Boolean
    ''' <summary>
    ''' While True, SetDirty ignores change events, because setting a control from code raises the
    ''' same events as a user edit. LoadValues and LoadCategories set it to True and then back to
    ''' False; they do not restore an earlier value.
    ''' </summary>
    Private m_initializing As Boolean

    ''' <summary>
    ''' These fields identify the folder that receives new contacts: EntryID and StoreID locate it,
    ''' and the name is shown in txtStoreContactsFolder. LoadValues and cmdStoreContactsFolder_Click
    ''' fill them, and Apply saves them only when the entry ID is non-empty.
    ''' </summary>
    Private m_entryId As String
    Private m_storeId As String
    Private m_folderName As String

    Private m_receiveEntryId As String
    Private m_receiveStoreId As String
    Private m_receiveFolderName As String

    ''' <summary>
    ''' These are collections of folder objects that have Name, EntryID and StoreID. LoadValues
    ''' rebuilds m_exclusionFolderList from settings. m_scanFolderList starts empty there and is
    ''' filled only by the scan-folder pickers.
    ''' </summary>
    Private m_exclusionFolderList As Collection
    Private m_scanFolderList As Collection
    ''' <summary>
    ''' This holds the name of the control whose help was last sent to the host. HandleMouseMove
    ''' skips repeats for that control, and clearing the field makes the next move send help again.
    ''' </summary>
    Private m_lastHotHelp As String
    ''' <summary>
    ''' This is passed with every SetHotHelp call. RefreshErrorState is the only code that assigns
    ''' it, and it always sets it to an empty string.
    ''' </summary>
    Private m_errorState As String
    ''' <summary>
    ''' This holds help text keyed by control name. LoadHelpText builds it from m_langStrings, so
    ''' the language strings must be loaded first.
    ''' </summary>
    Private m_helpTexts As Collection
    Private m_langStrings As Collection

    ''' <summary>
    ''' This is the current hotkey. Apply calls ToString() on it, so LoadValues or the chooser must
    ''' have set it before Apply runs.
    ''' </summary>
    Private m_hotkeyKeystroke As KeyStroke

#End Region

    ''' <summary>
    ''' cmdChooseHotkeys is the only button wired with AddHandler; every other click handler uses a
    ''' Handles clause. Adding Handles to cmdChooseHotkeys_Click as well would run it twice per
    ''' click.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdChooseHotkeys.Click, AddressOf cmdChooseHotkeys_Click
    End Sub

#Region "Public Properties"

    ''' <summary>
    ''' Every edit handler goes through here. While m_initializing is True, m_isDirty stays
    ''' unchanged and the host is not told. Otherwise the flag is set and the host's OnStatusChange
    ''' is called when a host exists.
    ''' </summary>
    Private Sub SetDirty()
        If Not m_initializing Then
            m_isDirty = True
            If m_host IsNot Nothing Then
                m_host.OnStatusChange()
            End If
        End If
        ' This line runs even during initialization, so each change made from code also resets
        ' m_lastHotHelp and sends an empty help request to the host.
        RefreshErrorState()
    End Sub

    ''' <summary>
    ''' Typing and picking from the list each raise their own event, and both call SetDirty, so a
    ''' single pick can call it twice.
    ''' </summary>
    Private Sub cboDefaultCategory_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDefaultCategory.TextChanged
        SetDirty()
    End Sub

    Private Sub cboDefaultCategory_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboDefaultCategory.SelectedValueChanged
        SetDirty()
    End Sub

    Private Sub chkCopyCategories_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCopyCategories.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkEnableHotkey_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableHotkey.CheckStateChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' MouseMove handlers pass the control's Name, which is the same key LoadHelpText used to store
    ''' that control's help.
    ''' </summary>
    Private Sub chkEnableHotkey_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkEnableHotkey.MouseMove
        HandleMouseMove(chkEnableHotkey.Name)
    End Sub

    Private Sub chkEnableInspectorButton_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableInspectorButton.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkEnableOnReply_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableOnReply.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkEnableOnSend_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableOnSend.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkEnableExplorerButton_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableExplorerButton.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkIndividual_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIndividual.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkDisplayBeforeSaving_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisplayBeforeSaving.CheckStateChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' The AddHandler in New wires this. A cancelled window changes nothing; Apply saves the new
    ''' keystroke.
    ''' </summary>
    Private Sub cmdChooseHotkeys_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim theKeyStroke As KeyStroke

        theKeyStroke = KeyStrokeWindow.ChooseKeyStroke()
        If theKeyStroke IsNot Nothing Then
            m_hotkeyKeystroke = theKeyStroke
            ' The label shows the ToString() form, which is also the text Apply stores as
            ' HotkeyKeystroke and the text LoadValues later puts back in the label.
            lblHotkey.Text = m_hotkeyKeystroke.ToString()
            SetDirty()
        End If
    End Sub

    Private Sub cmdChooseHotkeys_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdChooseHotkeys.MouseMove
        Call Me.HandleMouseMove(cmdChooseHotkeys.Name)
    End Sub

    ''' <summary>
    ''' This picks one contact folder into m_exclusionFolderList. On success it writes the list to
    ''' settings at once as ExclusionFolderCount plus 1-based Name, EntryId and StoreId entries,
    ''' which is the layout LoadValues reads. These writes do not go through Apply, so they last
    ''' whether or not Apply is called.
    ''' </summary>
    Private Sub cmdChooseSingleFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseSingleFolder.Click
        Dim bRc As Boolean
        Dim oMapi As CExtendedMAPIProperties
        Dim entryId As String
        Dim storeId As String
        Dim folderName As String
        Dim i As Integer
        Dim s As String

        ' m_host is used here without a Nothing check, so a host must already be set.
        Dim oApp As Microsoft.Office.Interop.Outlook.Application = m_host.OutlookApplication()
        oMapi = New CExtendedMAPIProperties
        s = "Select the contact folder to check before adding the email address:"
        ' False asks the picker for a single folder, and the collection is passed in for the
        ' picker to fill. A False result leaves the list box and the saved settings as they were.
        bRc = oMapi.PickOutlookFolders(oApp, False, m_exclusionFolderList, s)
        oMapi = Nothing
        If bRc Then
            lstFolderName.ClearItems()
            ' For example, picking two folders writes ExclusionFolderCount=2, then
            ' ExclusionFolderName1, ExclusionFolderEntryId1 and ExclusionFolderStoreId1, then the
            ' same keys with suffix 2. Higher-numbered entries left over from an earlier, longer
            ' list stay in the store, but LoadValues reads only up to the count.
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderCount", CStr(m_exclusionFolderList.Count))
            For i = 1 To m_exclusionFolderList.Count
                folderName = m_exclusionFolderList.Item(i).Name
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderName" & i, folderName)
                entryId = m_exclusionFolderList.Item(i).EntryID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderEntryId" & i, entryId)
                storeId = m_exclusionFolderList.Item(i).StoreID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderStoreId" & i, storeId)
                lstFolderName.AddItem(folderName)
                ' SetDirty runs once per folder. If the picker leaves the list empty, the loop
                ' does not run and the page is not marked dirty.
                SetDirty()
            Next i
        End If
        oApp = Nothing
    End Sub

    ''' <summary>
    ''' This matches the single-folder handler except that True lets the picker return several
    ''' folders. Both write the same ExclusionFolder settings, so whichever ran last wins.
    ''' </summary>
    Private Sub cmdChooseMultiFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseMultiFolder.Click
        Dim bRc As Boolean
        Dim oMapi As CExtendedMAPIProperties
        Dim entryId As String
        Dim storeId As String
        Dim folderName As String
        Dim i As Integer
        Dim s As String

        Dim oApp As Microsoft.Office.Interop.Outlook.Application = m_host.OutlookApplication()
        oMapi = New CExtendedMAPIProperties
        s = "Select the contact folders to check before adding the email address:"
        bRc = oMapi.PickOutlookFolders(oApp, True, m_exclusionFolderList, s)
        oMapi = Nothing
        If bRc Then
            lstFolderName.ClearItems()
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderCount", CStr(m_exclusionFolderList.Count))
            For i = 1 To m_exclusionFolderList.Count
                folderName = m_exclusionFolderList.Item(i).Name
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderName" & i, folderName)
                entryId = m_exclusionFolderList.Item(i).EntryID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderEntryId" & i, entryId)
                storeId = m_exclusionFolderList.Item(i).StoreID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderStoreId" & i, storeId)
                lstFolderName.AddItem(folderName)
                SetDirty()
            Next i
        End If
        oApp = Nothing
    End Sub

    ''' <summary>
    ''' This chooses the folders ScanNow will walk and saves them at once as FolderCount and 1-based
    ''' FolderName, FolderEntryId and FolderStoreId. ScanNow reads these saved settings, not
    ''' m_scanFolderList.
    ''' </summary>
    Private Sub cmdScanChooseSingleFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScanChooseSingleFolder.Click
        Dim bRc As Boolean
        Dim oMapi As CExtendedMAPIProperties
        Dim entryId As String
        Dim storeId As String
        Dim folderName As String
        Dim i As Integer
        Dim s As String

        Dim oApp As Microsoft.Office.Interop.Outlook.Application = m_host.OutlookApplication()
        oMapi = New CExtendedMAPIProperties
        s = "Choose the folder(s) to scan for email addresses to convert to contacts"
        bRc = oMapi.PickOutlookFolders(oApp, False, m_scanFolderList, s)
        oMapi = Nothing
        If bRc Then
            lstScanFolderName.ClearItems()
            ' ScanNow loops up to FolderCount, and a count of 0 makes ScanNow stop with a message.
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderCount", CStr(m_scanFolderList.Count))
            For i = 1 To m_scanFolderList.Count
                folderName = m_scanFolderList.Item(i).Name
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderName" & i, folderName)
                entryId = m_scanFolderList.Item(i).EntryID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderEntryId" & i, entryId)
                storeId = m_scanFolderList.Item(i).StoreID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderStoreId" & i, storeId)
                lstScanFolderName.AddItem(folderName)
                SetDirty()
            Next i
            ' This sets the flag directly without the host notification that SetDirty sends. After
            ' an empty selection, Dirty therefore reports True although OnStatusChange was never
            ' called.
            m_isDirty = True
        End If
        oApp = Nothing
    End Sub

    ''' <summary>
    ''' This is the multiple-folder form of cmdScanChooseSingleFolder_Click and writes the same
    ''' Folder settings.
    ''' </summary>
    Private Sub cmdScanChooseMultipleFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScanChooseMultipleFolder.Click
        Dim bRc As Boolean
        Dim oMapi As CExtendedMAPIProperties
        Dim entryId As String
        Dim storeId As String
        Dim folderName As String
        Dim i As Integer
        Dim s As String

        Dim oApp As Microsoft.Office.Interop.Outlook.Application = m_host.OutlookApplication()
        oMapi = New CExtendedMAPIProperties
        s = "Choose the folder(s) to scan for email addresses to convert to contacts"
        bRc = oMapi.PickOutlookFolders(oApp, True, m_scanFolderList, s)
        oMapi = Nothing
        If bRc Then
            lstScanFolderName.ClearItems()
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderCount", CStr(m_scanFolderList.Count))
            For i = 1 To m_scanFolderList.Count
                folderName = m_scanFolderList.Item(i).Name
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderName" & i, folderName)
                entryId = m_scanFolderList.Item(i).EntryID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderEntryId" & i, entryId)
                storeId = m_scanFolderList.Item(i).StoreID
                SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderStoreId" & i, storeId)
                lstScanFolderName.AddItem(folderName)
                SetDirty()
            Next i
        End If
        oApp = Nothing
    End Sub

    Private Sub frmAdvancedOptions_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmAdvancedOptions.MouseMove
        Call Me.HandleMouseMove(frmAdvancedOptions.Name)
    End Sub

    Private Sub frmFoldersToCheck_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmFoldersToCheck.MouseMove
        Call Me.HandleMouseMove(frmFoldersToCheck.Name)
    End Sub

    Private Sub frmFolderToStore_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmFolderToStore.MouseMove
        Call Me.HandleMouseMove(frmFolderToStore.Name)
    End Sub

    Private Sub frmScanNowFolders_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmScanNowFolders.MouseMove
        Call Me.HandleMouseMove(frmScanNowFolders.Name)
    End Sub

    Private Sub frmScanNowProgress_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmScanNowProgress.MouseMove
        Call Me.HandleMouseMove(frmScanNowProgress.Name)
    End Sub

    Private Sub frmWhenToScan_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmWhenToScan.MouseMove
        Call Me.HandleMouseMove(frmWhenToScan.Name)
    End Sub

    Private Sub lblHotkey_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblHotkey.MouseMove
        Call Me.HandleMouseMove(lblHotkey.Name)
    End Sub

    Private Sub ProgressBar1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ProgressBar1.MouseMove
        Call Me.HandleMouseMove(ProgressBar1.Name)
    End Sub

    ''' <summary>
    ''' This also fires when cmdStoreContactsFolder_Click or LoadValues set the text. During
    ''' LoadValues, m_initializing stops that from counting as an edit.
    ''' </summary>
    Private Sub txtStoreContactsFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStoreContactsFolder.TextChanged
        SetDirty()
    End Sub

    Private Sub txtMessage_Change()
        Call SetDirty()
    End Sub

    ''' <summary>
    ''' Outlook's own PickFolder dialog chooses the folder that receives new contacts. Only a folder
    ''' whose DefaultItemType is olContactItem is accepted; any other folder gets a warning and
    ''' leaves the earlier choice in place. The choice stays in the m_ fields until Apply saves it.
    ''' </summary>
    Private Sub cmdStoreContactsFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStoreContactsFolder.Click
        Dim theFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim nmSpce As Microsoft.Office.Interop.Outlook.NameSpace
        Dim oApp As Microsoft.Office.Interop.Outlook.Application

        ' A COM error jumps to Error_Described, which shows Err.Description and clears the error,
        ' so it does not escape the click event.
        On Error GoTo Error_Described

        oApp = m_host.OutlookApplication

        nmSpce = oApp.GetNamespace("MAPI")
        ' PickFolder returns Nothing when the dialog is cancelled, and then none of the fields
        ' change.
        theFolder = nmSpce.PickFolder

        If theFolder IsNot Nothing Then
            If theFolder.DefaultItemType <> Microsoft.Office.Interop.Outlook.OlItemType.olContactItem Then
                MsgBox("Warning: This folder will not accept contacts, and cannot be used." & vbCrLf & "Please select another one.", MsgBoxStyle.MsgBoxSetForeground, "AddEmailAddress.PickFolder")
            Else
                m_entryId = theFolder.EntryID
                m_storeId = theFolder.StoreID
                m_folderName = theFolder.Name

                txtStoreContactsFolder.Text = m_folderName
                SetDirty()
            End If
        End If

        cmdStoreContactsFolder.Focus()

        theFolder = Nothing
        nmSpce = Nothing
        oApp = Nothing

        Exit Sub

Error_Described:
        Dim msg As String = "Error occurred.  Reason: " & Err.Description
        Call YSUtil_MsgBox(msg, , "AddEmailAddress.cmdStoreContactsFolder")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' ScanNow takes the scan folders and the target contact folder from saved settings, not from
    ''' the controls. A scan with unsaved edits would use stale values, so it is refused until Apply
    ''' runs.
    ''' </summary>
    Private Sub cmdScanNow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScanNow.Click
        On Error GoTo Error_Described

        If m_isDirty Then
            MsgBox("You must Apply your settings before continuing.", vbOKOnly, "Changes not saved")
            Exit Sub
        Else
            Call ScanNow()
        End If
        Exit Sub

Error_Described:
        Dim msg As String = "Error occurred.  Reason: " & Err.Description
        Call YSUtil_MsgBox(msg, , "AddEmailAddress.cmdScanNow_Click")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' This fills the default-category combo with "(none)" first and then Outlook's master category
    ''' list, and selects the saved DefaultCategory. SetHost calls it each time a host is attached.
    ''' With no host the list stays empty, but the saved text is still shown.
    ''' </summary>
    Private Sub LoadCategories()
        m_initializing = True

        cboDefaultCategory.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        cboDefaultCategory.ExtendRightColumn = True
        cboDefaultCategory.ClearItems()

        If m_host IsNot Nothing Then
            Dim oApp As Microsoft.Office.Interop.Outlook.Application = m_host.OutlookApplication()
            Dim nmspce As Microsoft.Office.Interop.Outlook.NameSpace = oApp.GetNamespace("MAPI")

            Dim items As Microsoft.Office.Interop.Outlook.Categories = nmspce.Categories
            Dim ix As Integer

            cboDefaultCategory.AddItem("(none)")
            ' Outlook's Categories collection is 1-based, and walking from Count down to 1 adds
            ' the names in reverse order. For example, A, B, C appear as (none), C, B, A.
            For ix = items.Count To 1 Step -1
                cboDefaultCategory.AddItem(items.Item(ix).Name)
            Next ix

            items = Nothing
            nmspce = Nothing
            oApp = Nothing
        End If

        ' GetSetting's default handles a missing key. A saved empty string comes back as "", which
        ' needs the check on the next line.
        cboDefaultCategory.Text = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "DefaultCategory", "(none)")
        If cboDefaultCategory.Text = "" Then cboDefaultCategory.Text = "(none)"

        m_initializing = False
    End Sub

    ''' <summary>
    ''' This handles the Load event, and the order of calls matters. The language strings must be
    ''' loaded before LoadHelpText and SetControlsWithLocalStrings read m_langStrings. LoadValues
    ''' then replaces some captions, such as lblFolderName, with saved values.
    ''' </summary>
    Private Sub UserControl_Show() Handles Me.Load
        m_initializing = True

        vsIndexTab1.SelectedIndex = 0

        Call YSUtil_LoadLanguageStrings(m_langStrings, "AddEmailAddress")
        Call LoadHelpText()
        Call SetControlsWithLocalStrings()
        Call LoadValues()
        Call RefreshErrorState()

        ' This makes the freshly loaded page report not dirty, whatever events ran while it was
        ' loading.
        m_isDirty = False
        m_initializing = False
    End Sub

    Private Sub UserControl_Terminate()
        m_scanFolderList = Nothing
        m_helpTexts = Nothing
        m_host = Nothing
    End Sub

#End Region

#Region "IModulePropAPI Members"

    ''' <summary>
    ''' This stores the host and then loads categories, because LoadCategories needs
    ''' m_host.OutlookApplication().
    ''' </summary>
    Public Sub SetHost(ByRef theHost As Object) Implements IModulePropAPI.SetHost
        m_host = theHost
        Call LoadCategories()
    End Sub

    Public ReadOnly Property Dirty() As Boolean Implements IModulePropAPI.Dirty
        Get
            Dirty = m_isDirty
        End Get
    End Property

    ''' <summary>
    ''' This walks only the direct children in Controls, using late binding. In Windows Forms,
    ''' controls nested in a container follow the container's Enabled state.
    ''' </summary>
    Public WriteOnly Property Enabled() As Boolean Implements IModulePropAPI.Enabled
        Set(ByVal Value As Boolean)
            Dim ctrlControl As Object

            For Each ctrlControl In Controls
                ctrlControl.Enabled = Value
            Next
        End Set
    End Property

    ''' <summary>
    ''' This writes every page setting back to the store. It then compares old and new values for
    ''' the hotkey and for the Explorer and Inspector button settings, and messages the module only
    ''' about those that changed. Each old value is read by GetSetting just before its SaveSetting
    ''' overwrites it.
    ''' </summary>
    Public Sub Apply() Implements IModulePropAPI.Apply
        Dim newHotkeyKeystroke As String

        Dim prevInspectorButtonState As Integer
        Dim prevExplorerButtonState As Integer
        Dim prevEnableHotkey As Integer
        Dim prevHotkey As String

        ' CheckState is stored as integer text (0 unchecked, 1 checked, 2 indeterminate), and
        ' LoadValues turns it back with CInt.
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableOnReply", CStr(chkEnableOnReply.CheckState))
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableOnSend", CStr(chkEnableOnSend.CheckState))
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "Individual", CStr(chkIndividual.CheckState))
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "DisplayBeforeSaving", CStr(chkDisplayBeforeSaving.CheckState))

        ' An empty entry ID means no folder is loaded or chosen. In that case the saved folder
        ' settings are left as they are rather than erased.
        If m_entryId <> "" Then
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderEntryId", m_entryId)
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderStoreId", m_storeId)
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderName", m_folderName)
        End If
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "CopyCategories", CStr(chkCopyCategories.CheckState))

        ' "(none)" is saved as an empty string. LoadCategories shows an empty string as "(none)".
        If cboDefaultCategory.Text = "(none)" Then
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "DefaultCategory", "")
        Else
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "DefaultCategory", cboDefaultCategory.Text)
        End If

        ' The engine is fetched once and used for every module message below.
        Dim oEngine As IEngineAPI = m_host.engine

        ' The default "1" matches the default in LoadValues, so a button that was never saved
        ' counts as enabled both before and after, and no message is sent for it.
        prevInspectorButtonState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableInspectorButton", "1"))
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableInspectorButton", CStr(chkEnableInspectorButton.CheckState))

        prevExplorerButtonState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableExplorerButton", "1"))
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableExplorerButton", CStr(chkEnableExplorerButton.CheckState))

        prevEnableHotkey = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableHotkey", "0"))
        ' This default "" differs from the CStr(Keys.F2) default in LoadValues. With no saved
        ' hotkey, the comparison below therefore sees a change unless the keystroke's ToString()
        ' is also empty.
        prevHotkey = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "HotkeyKeystroke", "")
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableHotkey", CStr(chkEnableHotkey.CheckState))
        newHotkeyKeystroke = m_hotkeyKeystroke.ToString()
        SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "HotkeyKeystroke", newHotkeyKeystroke)

        ' VB's Or evaluates both comparisons. For example, enabling the hotkey with the same
        ' keystroke sends RefreshHotkey, and so does keeping it enabled while changing the key.
        If prevEnableHotkey <> chkEnableHotkey.CheckState Or prevHotkey <> newHotkeyKeystroke Then
            ' hotkey changed
            ' send the previous value so the addin can remove it from the addin
            SaveSetting(YSUtil_GetAppTitle(), "AddEmailAddress", m_oldHotkeyKeystroke, prevHotkey)
            oEngine.YSSendMessageToModule("AddEmailAddress", m_msgRefreshHotkey)
        End If

        ' The two button checks are independent, so toggling both buttons sends two separate
        ' messages.
        If prevExplorerButtonState <> chkEnableExplorerButton.CheckState Then
            oEngine.YSSendMessageToModule("AddEmailAddress", m_msgRefreshExplorerButton)
        End If

        If prevInspectorButtonState <> chkEnableInspectorButton.CheckState Then
            oEngine.YSSendMessageToModule("AddEmailAddress", m_msgRefreshInspectorButton)
        End If
        oEngine = Nothing
        ' The flag is cleared only after every write has succeeded. This method has no error
        ' handler, so an exception above leaves the page dirty.
        m_isDirty = False
    End Sub

    ''' <summary>
    ''' This loads every setting into its control, using a default when a key is missing, and
    ''' rebuilds m_exclusionFolderList from the numbered ExclusionFolder entries. m_initializing
    ''' stays True throughout so the resulting change events do not mark the page dirty. The
    ''' scan-folder list box is only cleared here.
    ''' </summary>
    Public Sub LoadValues() Implements IModulePropAPI.LoadValues
        Dim storedHotkeyString As String
        m_initializing = True

        ' Stored values must be numeric text. CInt raises an error on anything else, and nothing
        ' in this method catches it.
        chkEnableOnReply.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableOnReply", "0"))
        chkEnableOnSend.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableOnSend", "0"))

        chkEnableInspectorButton.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableInspectorButton", "1"))
        chkEnableExplorerButton.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableExplorerButton", "1"))
        chkEnableHotkey.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "EnableHotkey", "0"))

        ' With no saved hotkey, the default is the F2 key code as text, which goes to
        ' YSUtil_ConvertToHotkey. The label shows the raw stored text here, but shows
        ' KeyStroke.ToString() after a new choice.
        storedHotkeyString = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "HotkeyKeystroke", CStr(Keys.F2))
        m_hotkeyKeystroke = YSUtil_ConvertToHotkey(storedHotkeyString)
        lblHotkey.Text = storedHotkeyString

        chkIndividual.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "Individual", "1"))
        chkDisplayBeforeSaving.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "DisplayBeforeSaving", "0"))

        m_entryId = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderEntryId", "")
        m_storeId = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderStoreId", "")
        m_folderName = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderName", "")
        txtStoreContactsFolder.Text = m_folderName

        lstFolderName.ColumnHeaders = False
        lstFolderName.ExtendRightColumn = True
        lstFolderName.ClearItems()

        lstScanFolderName.ColumnHeaders = False
        lstScanFolderName.ExtendRightColumn = True
        lstScanFolderName.ClearItems()

        Dim iCnt As Integer
        Dim folderName As String
        Dim entryId As String
        Dim storeId As String
        Dim theFolder As CFolder

        ' The default of 0 skips the loop below and leaves the exclusion list empty.
        iCnt = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderCount", "0"))
        m_scanFolderList = New Collection
        m_exclusionFolderList = New Collection

        ' This uses the name of the folder that receives contacts and shows "(Not Found)" when
        ' none is saved.
        folderName = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderName", "Not Found")
        lblFolderName.Text = "(" & folderName & ")"

        ' A slot missing its name or entry ID is skipped, so the list can hold fewer folders than
        ' ExclusionFolderCount. A missing store ID is not checked and is kept as the text "Not
        ' Found".
        For i As Integer = 1 To iCnt
            folderName = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderName" & i, "Not Found")
            If folderName <> "Not Found" Then
                entryId = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderEntryId" & i, "Not Found")
                storeId = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "ExclusionFolderStoreId" & i, "Not Found")
                If entryId <> "Not Found" Then
                    lstFolderName.AddItem(folderName)
                    theFolder = New CFolder
                    theFolder.Name = folderName
                    theFolder.EntryId = entryId
                    theFolder.StoreId = storeId
                    m_exclusionFolderList.Add(theFolder)
                    theFolder = Nothing
                End If
            End If
        Next i

        chkCopyCategories.CheckState = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "CopyCategories", "1"))

        'Refresh the control to be sure it shows the correct values
        vsIndexTab1.SelectedIndex = 0

        m_initializing = False
        ' With GrowOnly, AutoSize lets the control grow to fit its contents but never shrink below
        ' its designed size.
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
        Me.AutoSize = True
    End Sub

    ''' <summary>
    ''' Only "ResetHelpText" has an effect. It clears m_lastHotHelp so the next mouse move sends
    ''' help again, even over the same control. Every message, known or not, gets "ok" back.
    ''' </summary>
    Public Function SendPropMessage(ByRef theMessage As String, ByRef theData As String) As String Implements IModulePropAPI.SendPropMessage
        If theMessage = "ResetHelpText" Then
            m_lastHotHelp = ""
        End If
        SendPropMessage = "ok"
    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' This finds the contact folder, then goes through each saved scan folder that has both a name
    ''' and an entry ID. Each folder that holds mail items is scanned quietly by ScanFolder, and the
    ''' contacts added are summed. Progress goes to CLog, and one message box reports the total. The
    ''' entry ID "Uninitialized" resolves to the default Inbox.
    ''' </summary>
    Private Sub ScanNow()
        On Error GoTo Error_Described
        Dim SSOutlookUtilities As Object
        Dim oMapiFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim iFoldersCount As Integer
        Dim folderEntryID As String
        Dim folderStoreID As String
        Dim folderName As String
        Dim iFolderIndex As Short
        Dim lRecipientsAdded As Integer
        Dim lTotalAdded As Integer
        Dim bIsSentItemsFolder As Boolean
        Dim iPos, i As Integer
        Dim sFolderPath As String
        Dim theLog As CLog

        Dim oApp As Microsoft.Office.Interop.Outlook.Application = m_host.OutlookApplication()
        Dim nmspce As Microsoft.Office.Interop.Outlook.NameSpace = oApp.GetNamespace("MAPI")
        ' GetContactFolder falls back to the default Contacts folder. If it still returns Nothing,
        ' the .Name below raises an error that Error_Described reports.
        Dim theContactFolder As Microsoft.Office.Interop.Outlook.MAPIFolder = GetContactFolder()

        theLog = New CLog
        theLog.SaveMessage("AddEmailAddress", "ScanNow", "Recipient Contact Folder: " & theContactFolder.Name, False)

        iFoldersCount = CInt(GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderCount", "0"))

        ' i is a progress marker that appears in the error message to show how far the method got.
        ' It changes at only a few points.
        i = 24
        ' This check comes after the contact-folder lookup, so that lookup and its log entry
        ' happen even when there is nothing to scan.
        If iFoldersCount = 0 Then
            MsgBox("No Outlook folders have been chosen.  Please exit and select at least one.")
            Exit Sub
        End If

        i = 26
        Dim oEngine As IEngineAPI = m_host.Engine

        ' The index is 1-based, like the Folder keys the pickers write. A count above 32767 would
        ' overflow CShort.
        For iFolderIndex = 1 To CShort(iFoldersCount)
            folderName = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderName" & iFolderIndex, "Not Found")
            folderEntryID = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderEntryId" & iFolderIndex, "Not Found")
            folderStoreID = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "FolderStoreId" & iFolderIndex, "Not Found")
            ' VB's And evaluates both string comparisons. The store ID is not checked, so a
            ' missing one is passed on as "Not Found".
            If folderName <> "Not Found" And folderEntryID <> "Not Found" Then
                If folderEntryID = "Uninitialized" Then
                    oMapiFolder = nmspce.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderInbox)
                Else
                    i = 28
                    ' If YSGetFolder returns Nothing, the check below skips that folder without a
                    ' log entry.
                    oMapiFolder = oEngine.YSGetFolder(folderEntryID, folderStoreID)
                End If

                i = 30
                If oMapiFolder IsNot Nothing Then
                    If oMapiFolder.DefaultItemType = Microsoft.Office.Interop.Outlook.OlItemType.olMailItem Then
                        'Folder contains mail items
                        sFolderPath = oEngine.YSFolderPath(oMapiFolder)
                        theLog.SaveMessage("AddEmailAddress", "ScanNow", "Folder: " & sFolderPath, False)

                        ' Sent folders are recognized by the text "Sent Items" anywhere in the
                        ' path, so a path such as Inbox\Sent Items Archive also matches. InStr
                        ' returns 0 when the text is absent and the 1-based position when it is
                        ' present.
                        iPos = InStr(1, sFolderPath, "Sent Items")
                        If iPos Then
                            bIsSentItemsFolder = True
                        Else
                            bIsSentItemsFolder = False
                        End If
                        theLog.SaveMessage("AddEmailAddress", "ScanNow", "Is Sent Items Folder: " & bIsSentItemsFolder, False)

                        lRecipientsAdded = 0
                        ' ScanFolder sets lRecipientsAdded ByRef. It is reset to 0 first, and only
                        ' a successful scan adds it to the total. Passing True for
                        ' suppressMessages keeps per-folder message boxes away, leaving just the
                        ' summary.
                        If Not ScanFolder(oMapiFolder, bIsSentItemsFolder, theContactFolder, lRecipientsAdded, True) Then
                            theLog.SaveMessage("AddEmailAddress", "ScanNow", "Failed during scan of folder", False)
                        Else
                            lTotalAdded = lTotalAdded + lRecipientsAdded
                        End If
                    Else
                        theLog.SaveMessage("AddEmailAddress", "ScanNow", "Folder " & oMapiFolder.Name & " does not contain mail items", False)
                    End If
                End If
                oMapiFolder = Nothing
            End If
        Next iFolderIndex

        lblFolderName.Text = "Done"
        ' DoEvents repaints "Done" before the modal message box blocks the thread.
        System.Windows.Forms.Application.DoEvents()
        MsgBox("Added " & lTotalAdded & " new contacts to " & theContactFolder.Name, , "Scan Now")

        oEngine = Nothing
        theContactFolder = Nothing
        nmspce = Nothing
        oApp = Nothing

        ' This late-bound COM object, created by ProgID, is used only to call Cleanup after the
        ' Outlook references above have been released.
        SSOutlookUtilities = CreateObject("SSOutlook.SSMAPIUtils")
        Call SSOutlookUtilities.Cleanup
        SSOutlookUtilities = Nothing
        Exit Sub

' On any error, the summary message and Cleanup are skipped. The message shows progress marker i
' and Err.Description.
Error_Described:
        Dim msg As String = "Error occurred during processing at line number " & i & ".  Reason: " & Err.Description
        Call YSUtil_MsgBox(msg, , "")

        oApp = Nothing
    End Sub

    ''' <summary>
    ''' The engine looks up the saved folder by its entry and store IDs, the default Contacts folder
    ''' is the fallback, and the folder found is logged. On error a message is shown and the
    ''' Function returns its default, Nothing.
    ''' </summary>
    Private Function GetContactFolder() As Microsoft.Office.Interop.Outlook.MAPIFolder
        On Error GoTo Error_Described
        Dim theFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim entryId As String
        Dim storeId As String
        Dim oApp As Microsoft.Office.Interop.Outlook.Application
        Dim [nameSpace] As Microsoft.Office.Interop.Outlook.NameSpace

        entryId = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderEntryId", "")
        storeId = GetSetting(YSUtil_GetAppTitle(), "AddEmailAddress", "AddEmailAddressFolderStoreId", "")
        Dim oEngine As IEngineAPI = m_host.Engine
        ' Any Nothing result from YSGetFolder leads to the default-Contacts fallback below.
        theFolder = oEngine.YSGetFolder(entryId, storeId)
        oEngine = Nothing

        If theFolder Is Nothing Then
            oApp = m_host.OutlookApplication
            [nameSpace] = oApp.GetNamespace("MAPI")
            theFolder = [nameSpace].GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts)
            [nameSpace] = Nothing
            oApp = Nothing
        End If

        If theFolder Is Nothing Then
            Call AddEmailAddress.AddEmailAddressShared.AddEmailAddressRoutines.WriteToLog("GetContactFolder", "User contact folder not found")
        Else
            Call AddEmailAddress.AddEmailAddressShared.AddEmailAddressRoutines.WriteToLog("GetContactFolder", "User contact folder name: " & theFolder.Name)
        End If

        GetContactFolder = theFolder
        theFolder = Nothing
        [nameSpace] = Nothing
        Exit Function
Error_Described:
        Dim msg As String = "Error occurred.  Reason: " & Err.Description
        Call YSUtil_MsgBox(msg, , "AddEmailAddress.GetContactFolder")
    End Function

    ''' <summary>
    ''' This walks every item in olFolder using GetFirst and GetNext. For each mail item it collects
    ''' recipients only when isSentItems is True, and otherwise collects the sender plus the
    ''' recipients. Addresses that ContactExists does not find are added to recipientContactFolder.
    ''' On success it sets recipientsAdded and returns True. On error it shows a message and returns
    ''' False without setting recipientsAdded. Of the ByRef parameters, only recipientsAdded is
    ''' assigned.
    ''' </summary>
    Private Function ScanFolder(ByRef olFolder As Microsoft.Office.Interop.Outlook.MAPIFolder, _
        ByRef isSentItems As Boolean, _
        ByRef recipientContactFolder As Microsoft.Office.Interop.Outlook.MAPIFolder, _
        ByRef recipientsAdded As Integer, _
        Optional ByRef suppressMessages As Boolean = False) As Boolean
        Dim bRc As Boolean
        Dim j As Integer
        On Error GoTo Error_Described
        Dim index As Integer
        Dim items As Microsoft.Office.Interop.Outlook.Items
        Dim item As Object
        Dim lAddedCount As Integer
        Dim recipientName As Collection
        Dim recipientEmail As Collection
        Dim recipNameAdded As Collection
        Dim recipEmailAdded As Collection

        Dim contact As CContactInfo
        Dim msgCount As Integer
        ' j records progress for the error message. Some values occur twice (36 and 38), so a
        ' reported value does not point to a single spot.
        j = 2

        contact = New CContactInfo
        j = 3
        Dim theLog As New CLog

        lAddedCount = 0

        items = olFolder.Items

        Dim theEngine As IEngineAPI = m_host.Engine

        ' Maximum is at least 2, which keeps it above Minimum 1 for empty or one-item folders.
        ' Value then runs 1, 2, 3 and so on, one step per item.
        Me.ProgressBar1.Minimum = 1
        j = 36
        If items.Count <= 1 Then
            Me.ProgressBar1.Maximum = 2
        Else
            Me.ProgressBar1.Maximum = items.Count
        End If
        msgCount = 1

        Me.lblFolderName.Text = olFolder.Name
        ' DoEvents lets the folder name repaint before the loop starts; the loop itself never
        ' yields.
        System.Windows.Forms.Application.DoEvents()

        j = 37
        item = items.GetFirst
        j = 38
        While Not item Is Nothing
            j = 39
            Me.ProgressBar1.Value = msgCount
            j = 40
            ' Only items whose type name is exactly "MailItem" are processed, but every item still
            ' advances the progress count.
            If OutlookTypeName(item) = "MailItem" Then
                recipientName = New Collection
                recipientEmail = New Collection
                If isSentItems Then
                    bRc = AddEmailAddress.AddEmailAddressShared.AddEmailAddressRoutines.GetTo(item, recipientName, recipientEmail, False)
                Else
                    bRc = AddEmailAddress.AddEmailAddressShared.AddEmailAddressRoutines.GetFrom(item, recipientName, recipientEmail)
                    ' VB's Or does not short-circuit, so both calls always run and append to the
                    ' same two collections. The result is True if either call found something.
                    bRc = AddEmailAddress.AddEmailAddressShared.AddEmailAddressRoutines.GetTo(item, recipientName, recipientEmail, False) Or bRc
                End If

                If bRc Then
                    j = 12

                    ' recipientName and recipientEmail are parallel, so index k of one pairs with
                    ' index k of the other. The checks and adds below depend on that pairing.
                    If recipientEmail.Count > 0 Then
                        j = 14
                        recipNameAdded = New Collection
                        recipEmailAdded = New Collection

                        Dim oApp As Microsoft.Office.Interop.Outlook.Application = theEngine.olApp
                        j = 16
                        For index = 1 To recipientEmail.Count
                            j = 18
                            ' Each pair is checked through ContactExists using the engine's
                            ' Outlook application, and pairs found there are dropped. All pairs
                            ' from one mail are checked before any is added, so the same new pair
                            ' listed twice reaches AddContact twice.
                            If Not contact.ContactExists(oApp, CStr(recipientName.Item(index)), CStr(recipientEmail.Item(index)), "3") Then
                                j = 20
                                recipNameAdded.Add(recipientName.Item(index))
                                j = 22
                                recipEmailAdded.Add(recipientEmail.Item(index))
                            End If
                        Next index
                        oApp = Nothing

                        If recipNameAdded.Count > 0 Then
                            j = 36
                            For index = 1 To recipNameAdded.Count
                                j = 38
                                ' The mail's categories string is passed to AddContact, and only
                                ' successful calls are counted. For example, three new pairs with
                                ' one failed add raise lAddedCount by 2.
                                bRc = AddEmailAddress.AddEmailAddressShared.AddEmailAddressRoutines.AddContact(recipientContactFolder, CStr(recipNameAdded.Item(index)), CStr(recipEmailAdded.Item(index)), CStr(item.categories))
                                If bRc Then
                                    lAddedCount = lAddedCount + 1
                                End If
                            Next index
                        End If
                    End If
                End If
            End If
            ' GetNext continues from the position set by GetFirst, so no other call on the same
            ' Items object may come between them.
            item = Nothing
            j = 42
            item = items.GetNext
            j = 44

            msgCount = msgCount + 1

        End While
        j = 46
        contact = Nothing
        items = Nothing

        theLog.SaveMessage("AddEmailAddress", "ScanNow", "Added " & lAddedCount & " new contacts to " & recipientContactFolder.Name, False)
        theLog = Nothing

        ' recipientsAdded is assigned only on this success path.
        recipientsAdded = lAddedCount

        If Not suppressMessages Then
            MsgBox("Added " & lAddedCount & " new contacts to " & recipientContactFolder.Name, , "Scan Now")
        End If
        theEngine = Nothing
        ' Return exits before the Error_Described label; without it, the error message would also
        ' run after every successful scan.
        Return True
Error_Described:
        Dim msg As String = "Error during scan of " & olFolder.Name & ".  LastLineNumber: " & j & "; Reason: " & Err.Description
        Call YSUtil_MsgBox(msg, , "")
    End Function

    ''' <summary>
    ''' This resets the error state to empty and sends it to the host through HandleMouseMove with
    ''' an empty name. That passes Nothing as the help text and forgets the last control.
    ''' </summary>
    Private Sub RefreshErrorState()
        m_errorState = ""
        Call Me.HandleMouseMove("")
    End Sub

    ''' <summary>
    ''' Help is sent only when the pointer moves onto a different control than last time. For
    ''' example, moving over chkIndividual twice and then over cmdScanNow makes two host calls. An
    ''' empty name is the reset case. With no host nothing happens, and m_lastHotHelp keeps its
    ''' value.
    ''' </summary>
    Private Sub HandleMouseMove(ByRef theControlName As String)
        Dim theHelp As String = Nothing

        If m_host IsNot Nothing Then
            If theControlName = "" Then
                m_lastHotHelp = ""
                m_host.SetHotHelp(theHelp, m_errorState)
            ElseIf m_lastHotHelp <> theControlName Then
                m_lastHotHelp = theControlName
                ' The lookup uses the control's Name, matching the keys LoadHelpText stored.
                theHelp = YSUtil_GetHelpForControl(m_helpTexts, theControlName)
                m_host.SetHotHelp(theHelp, m_errorState)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This builds the help collection keyed by control name. Collection.Add raises an error on a
    ''' duplicate key, so each control may appear only once. frmScanNowProgress is given an empty
    ''' help string.
    ''' </summary>
    Private Sub LoadHelpText()
        m_helpTexts = New Collection
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "0"), Me.chkEnableOnSend.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "2"), Me.chkEnableOnReply.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "4"), Me.chkEnableHotkey.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "6"), Me.cmdChooseHotkeys.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "8"), Me.chkEnableExplorerButton.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "10"), Me.chkEnableInspectorButton.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "12"), Me.cmdChooseMultiFolder.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "14"), Me.cmdChooseSingleFolder.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "16"), Me.lstFolderName.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "17"), Me.txtStoreContactsFolder.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "18"), Me.cmdStoreContactsFolder.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "20"), Me.cboDefaultCategory.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "21"), Me.chkCopyCategories.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "23"), Me.chkIndividual.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "25"), Me.lstScanFolderName.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "26"), Me.cmdScanChooseSingleFolder.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "28"), Me.cmdScanChooseMultipleFolder.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "30"), Me.lblFolderName.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "32"), Me.cmdScanNow.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "34"), Me.frmAdvancedOptions.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "36"), Me.frmFoldersToCheck.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "38"), Me.frmFolderToStore.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "40"), Me.frmScanNowFolders.Name)
        m_helpTexts.Add("", Me.frmScanNowProgress.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "43"), Me.frmWhenToScan.Name)
        m_helpTexts.Add(YSUtil_GetHelpForControl(m_langStrings, "74"), Me.chkDisplayBeforeSaving.Name)
    End Sub

    ''' <summary>
    ''' This sets captions from m_langStrings, using the same lookup as the help texts but with
    ''' other keys. It needs m_langStrings to be loaded already.
    ''' </summary>
    Private Sub SetControlsWithLocalStrings()
        vsIndexTab1.Text = YSUtil_GetHelpForControl(m_langStrings, "47")
        frmWhenToScan.Text = YSUtil_GetHelpForControl(m_langStrings, "44")
        Label1.Text = YSUtil_GetHelpForControl(m_langStrings, "45")
        chkEnableOnReply.Text = YSUtil_GetHelpForControl(m_langStrings, "3")
        chkEnableOnSend.Text = YSUtil_GetHelpForControl(m_langStrings, "1")
        Label3.Text = YSUtil_GetHelpForControl(m_langStrings, "46")
        chkEnableHotkey.Text = YSUtil_GetHelpForControl(m_langStrings, "5")
        cmdChooseHotkeys.Text = YSUtil_GetHelpForControl(m_langStrings, "7")
        chkEnableExplorerButton.Text = YSUtil_GetHelpForControl(m_langStrings, "9")
        chkEnableInspectorButton.Text = YSUtil_GetHelpForControl(m_langStrings, "11")
        frmFoldersToCheck.Text = YSUtil_GetHelpForControl(m_langStrings, "37")
        cmdChooseSingleFolder.Text = YSUtil_GetHelpForControl(m_langStrings, "15")
        cmdChooseMultiFolder.Text = YSUtil_GetHelpForControl(m_langStrings, "13")
        frmFolderToStore.Text = YSUtil_GetHelpForControl(m_langStrings, "39")
        cmdStoreContactsFolder.Text = YSUtil_GetHelpForControl(m_langStrings, "19")
        frmScanNowFolders.Text = YSUtil_GetHelpForControl(m_langStrings, "55")
        cmdScanChooseSingleFolder.Text = YSUtil_GetHelpForControl(m_langStrings, "27")
        cmdScanChooseMultipleFolder.Text = YSUtil_GetHelpForControl(m_langStrings, "29")
        frmScanNowProgress.Text = YSUtil_GetHelpForControl(m_langStrings, "42")
        lblFolderName.Text = YSUtil_GetHelpForControl(m_langStrings, "31")
        Frame8.Text = YSUtil_GetHelpForControl(m_langStrings, "49")
        Label2.Text = YSUtil_GetHelpForControl(m_langStrings, "48")
        cmdScanNow.Text = YSUtil_GetHelpForControl(m_langStrings, "33")
        frmAdvancedOptions.Text = YSUtil_GetHelpForControl(m_langStrings, "35")
        Label4.Text = YSUtil_GetHelpForControl(m_langStrings, "54")
        chkCopyCategories.Text = YSUtil_GetHelpForControl(m_langStrings, "22")
        chkIndividual.Text = YSUtil_GetHelpForControl(m_langStrings, "24")
    End Sub

#End Region

    ''' <summary>
    ''' The MouseMove handlers from here on follow the same pattern: each passes its own control
    ''' Name to HandleMouseMove.
    ''' </summary>
    Private Sub chkEnableOnSend_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkEnableOnSend.MouseMove
        HandleMouseMove(chkEnableOnSend.Name)
    End Sub

    Private Sub chkEnableOnReply_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkEnableOnReply.MouseMove
        HandleMouseMove(chkEnableOnReply.Name)
    End Sub

    Private Sub cmdChooseMultiFolder_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdChooseMultiFolder.MouseMove
        HandleMouseMove(cmdChooseMultiFolder.Name)
    End Sub

    Private Sub cmdChooseSingleFolder_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdChooseSingleFolder.MouseMove
        HandleMouseMove(cmdChooseSingleFolder.Name)
    End Sub

    Private Sub lstFolderName_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstFolderName.MouseMove
        HandleMouseMove(lstFolderName.Name)
    End Sub

    Private Sub txtStoreContactsFolder_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtStoreContactsFolder.MouseMove
        HandleMouseMove(txtStoreContactsFolder.Name)
    End Sub

    Private Sub cmdStoreContactsFolder_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdStoreContactsFolder.MouseMove
        HandleMouseMove(cmdStoreContactsFolder.Name)
    End Sub

    Private Sub cboDefaultCategory_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cboDefaultCategory.MouseMove
        HandleMouseMove(cboDefaultCategory.Name)
    End Sub

    Private Sub chkCopyCategories_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkCopyCategories.MouseMove
        HandleMouseMove(chkCopyCategories.Name)
    End Sub

    Private Sub chkIndividual_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkIndividual.MouseMove
        HandleMouseMove(chkIndividual.Name)
    End Sub

    Private Sub lstScanFolderName_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstScanFolderName.MouseMove
        HandleMouseMove(lstScanFolderName.Name)
    End Sub

    Private Sub cmdScanChooseSingleFolder_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdScanChooseSingleFolder.MouseMove
        HandleMouseMove(cmdScanChooseSingleFolder.Name)
    End Sub

    Private Sub cmdScanChooseMultipleFolder_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdScanChooseMultipleFolder.MouseMove
        HandleMouseMove(cmdScanChooseMultipleFolder.Name)
    End Sub

    Private Sub lblFolderName_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblFolderName.MouseMove
        HandleMouseMove(lblFolderName.Name)
    End Sub

    Private Sub cmdScanNow_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdScanNow.MouseMove
        HandleMouseMove(cmdScanNow.Name)
    End Sub

    Private Sub chkEnableExplorerButton_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkEnableExplorerButton.MouseMove
        HandleMouseMove(chkEnableExplorerButton.Name)
    End Sub

    Private Sub chkEnableInspectorButton_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkEnableInspectorButton.MouseMove
        HandleMouseMove(chkEnableInspectorButton.Name)
    End Sub

    Private Sub picExplorerButton_MouseMove(sender As Object, e As MouseEventArgs) Handles picExplorerButton.MouseMove
        HandleMouseMove(picExplorerButton.Name)
    End Sub

    Private Sub picInspectorButton_MouseMove(sender As Object, e As MouseEventArgs) Handles picInspectorButton.MouseMove
        HandleMouseMove(picInspectorButton.Name)
    End Sub

    ''' <summary>
    ''' chkDisplayBeforeSaving's help is the last entry that LoadHelpText adds.
    ''' </summary>
    Private Sub chkDisplayBeforeSaving_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkDisplayBeforeSaving.MouseMove
        HandleMouseMove(chkDisplayBeforeSaving.Name)
    End Sub
End Class
