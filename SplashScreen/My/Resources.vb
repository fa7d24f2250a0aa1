Namespace My.Resources

    ''' <summary>
    ''' The images of My/Resources.resx, reached as My.Resources.Resources.Name.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SplashScreen.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property status_anim() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("status_anim"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
