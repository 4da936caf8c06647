' Stand-in for the COM library SSOutlook, which can't be had here. There is no COM: the VB
' runtime's CreateObject makes the class whose ProgId attribute fits. There is no MAPI session to
' release either, so Cleanup does nothing.
Namespace SSOutlook

    <System.Runtime.InteropServices.ProgId("SSOutlook.SSMAPIUtils")> Public Class SSMAPIUtils

        Public Sub Cleanup()
        End Sub
    End Class

End Namespace
