''' <summary>
''' This example plays the suite's host for the settings page: its argument is the mailbox file
''' that the Outlook stand-in opens.
''' </summary>
Module Program

    <STAThread()> _
    Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Application.Run(New HostForm(args(0)))
    End Sub

End Module
