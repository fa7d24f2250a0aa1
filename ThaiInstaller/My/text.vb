Namespace My.Resources

    ''' <summary>
    ''' The strings of text.resx, reached as My.Resources.text.Name.
    ''' </summary>
    Friend Class text

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ThaiInstaller.text", GetType(text).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Do you really want to uninstall {0}?
        ''' </summary>
        Friend Shared ReadOnly Property reallyUninstall() As String
            Get
                Return ResourceManager.GetString("reallyUninstall")
            End Get
        End Property
    End Class
End Namespace
