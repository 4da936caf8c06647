Imports ElnetoInterfaceEngine

''' <summary>
''' This window plays the suite's host: it creates the page from its ProgId, hands itself over as
''' the host object with SetHost and drives the page through IModulePropAPI. UC1 calls
''' OutlookApplication, Engine, SetHotHelp and OnStatusChange on it late-bound.
''' </summary>
Public Class HostForm
    Inherits Form

    Private ReadOnly m_olApp As Microsoft.Office.Interop.Outlook.Application
    Private ReadOnly m_engine As Engine
    Private ReadOnly m_page As IModulePropAPI
    Private WithEvents cmdApply As New Button With {.Name = "cmdApply", .Text = "Apply", .Enabled = False}
    Private WithEvents cmdReload As New Button With {.Name = "cmdReload", .Text = "Reload"}
    Private WithEvents chkEnabled As New CheckBox With {.Name = "chkEnabled", .Text = "Enabled", .Checked = True}
    Private ReadOnly lblHelp As New Label With {.Name = "lblHelp", .Dock = DockStyle.Bottom, .Height = 40}

    Public Sub New(ByVal mailboxPath As String)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32}

        Text = "AddEmailAddress settings"
        m_olApp = New Microsoft.Office.Interop.Outlook.Application(mailboxPath)
        m_engine = New Engine(m_olApp)
        m_page = CreateObject("UC1_NET.UC1")
        m_page.SetHost(Me)

        buttons.Controls.AddRange(New Control() {cmdApply, cmdReload, chkEnabled})
        Controls.AddRange(New Control() {CType(m_page, Control), lblHelp, buttons})
        ClientSize = New Size(490, 460)
    End Sub

    Public ReadOnly Property OutlookApplication() As Microsoft.Office.Interop.Outlook.Application
        Get
            Return m_olApp
        End Get
    End Property

    Public ReadOnly Property Engine() As IEngineAPI
        Get
            Return m_engine
        End Get
    End Property

    Public Sub SetHotHelp(ByVal help As String, ByVal errorState As String)
        lblHelp.Text = help
    End Sub

    Public Sub OnStatusChange()
        cmdApply.Enabled = m_page.Dirty
    End Sub

    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdApply.Click
        m_page.Apply()
        cmdApply.Enabled = m_page.Dirty
    End Sub

    Private Sub cmdReload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReload.Click
        m_page.LoadValues()
        cmdApply.Enabled = m_page.Dirty
    End Sub

    Private Sub chkEnabled_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEnabled.CheckedChanged
        m_page.Enabled = chkEnabled.Checked
    End Sub

    ''' <summary>
    ''' Coming back to the window makes the page send its hover help again.
    ''' </summary>
    Private Sub HostForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        m_page.SendPropMessage("ResetHelpText", "")
    End Sub
End Class
