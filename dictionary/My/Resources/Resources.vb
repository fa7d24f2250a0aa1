Option Strict On
Option Explicit On


Namespace My.Resources
    
    ''' <summary>
    ''' HideModuleName lets members be reached as My.Resources.Name. Friend keeps them inside this
    ''' assembly.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Created on the first read of ResourceManager and reused for every later lookup.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' While Nothing, each lookup uses the calling thread's CurrentUICulture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' No lock guards this check, so concurrent first reads may each create a manager.
                ' Either one serves the same lookups.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' "dictionary.Resources" must equal the embedded resource name. If nothing
                    ' matches, lookups throw MissingManifestResourceException instead of returning
                    ' Nothing.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("dictionary.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                ' Culture does not rebuild this manager; it changes only the culture passed to
                ' each GetObject call.
                Return resourceMan
            End Get
        End Property

        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' Returns only what was assigned through this property. It stays Nothing until
                ' set, whatever the thread's UI culture is.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' Applies to every property in this module from now on. The field is shared, so it
                ' affects all threads. Cultures that lack a given image fall back to the neutral
                ' resources.
                resourceCulture = value
            End Set
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property CopyHS() As System.Drawing.Bitmap
            Get
                ' An unknown key yields Nothing, so the property returns Nothing instead of
                ' failing. The key must match the resource name exactly, including case, because
                ' lookups here do not ignore case.
                Dim obj As Object = ResourceManager.GetObject("CopyHS", resourceCulture)
                ' Throws InvalidCastException if the stored resource is not a Bitmap. A Nothing
                ' result passes through unchanged.
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property CutHS() As System.Drawing.Bitmap
            Get
                ' The key string, not the property name, decides which image is loaded. Renaming
                ' one without the other breaks the pairing.
                Dim obj As Object = ResourceManager.GetObject("CutHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property de_button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("de_button", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property DeleteFolderHS() As System.Drawing.Bitmap
            Get
                ' DeleteFolderHS and DeleteHS are separate keys, and each property reads only its
                ' own.
                Dim obj As Object = ResourceManager.GetObject("DeleteFolderHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property DeleteHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property EditTableHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditTableHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property fSEARCH_00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fSEARCH_00", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property german_small() As System.Drawing.Bitmap
            Get
                ' german_small, german_small1, german_small_op and german_small_op1 are four
                ' separate keys. A change to one image leaves the others as they are.
                Dim obj As Object = ResourceManager.GetObject("german_small", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property german_small_op() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("german_small_op", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property german_small_op1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("german_small_op1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property german_small1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("german_small1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property german_thai() As System.Drawing.Bitmap
            Get
                ' german_thai and thai_german are distinct resources. Swapping the key strings
                ' swaps the images shown.
                Dim obj As Object = ResourceManager.GetObject("german_thai", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                ' The key is "Help" with a capital H. A resource saved as "help" would not be
                ' found and this would return Nothing.
                Dim obj As Object = ResourceManager.GetObject("Help", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property ls_button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ls_button", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property NewDocumentHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewDocumentHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property PasteHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PasteHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property PrintHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property question() As System.Drawing.Bitmap
            Get
                ' question and questionBubble are separate keys. Removing one does not affect the
                ' other.
                Dim obj As Object = ResourceManager.GetObject("question", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property questionBubble() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("questionBubble", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property RepeatHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RepeatHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property save() As System.Drawing.Bitmap
            Get
                ' save and saveHS are separate keys, each with its own image.
                Dim obj As Object = ResourceManager.GetObject("save", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property saveHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("saveHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property sound() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sound", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property status_anim() As System.Drawing.Bitmap
            Get
                ' Every read performs a new GetObject lookup. Callers that use the image
                ' repeatedly can keep the returned value.
                Dim obj As Object = ResourceManager.GetObject("status_anim", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property th_button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("th_button", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property thai_german() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("thai_german", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property thai_small() As System.Drawing.Bitmap
            Get
                ' thai_small, thai_small1, thai_small_op and thai_small_op1 are four separate
                ' keys, each read on its own.
                Dim obj As Object = ResourceManager.GetObject("thai_small", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property thai_small_op() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("thai_small_op", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property thai_small_op1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("thai_small_op1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property thai_small1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("thai_small1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Web() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Web", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
