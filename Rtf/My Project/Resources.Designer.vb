Namespace My.Resources

    ''' <summary>
    ''' The images of frmWordEditor and frmStatus (My Project\Resources.resx).
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Rtf.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property first() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("first"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property prev() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("prev"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nextWord() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nextWord"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property last() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("last"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property newWord() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("newWord"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paste() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("paste"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cancel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cancel"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update2_00() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update2_00"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
