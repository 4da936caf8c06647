Namespace My.Resources

    ''' <summary>
    ''' This gives typed access to the resources in Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("AddEmailAddressProp.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' This is the image of the Explorer and Inspector buttons; the placeholder is blank.
        ''' </summary>
        Friend ReadOnly Property addEmailAddress() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("addEmailAddress"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
