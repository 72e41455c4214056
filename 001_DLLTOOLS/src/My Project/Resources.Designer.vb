Namespace My.Resources

    ''' <summary>
    '''   A strongly-typed resource class, for looking up localized strings, etc.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DLLTOOLS.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property


        Friend ReadOnly Property icoalert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoalert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoclose() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoclose", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoerr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoerr", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoinfo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoinfo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoinput() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoinput", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icomin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icomin", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icook() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icook", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoopen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoopen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoquestion() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoquestion", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoresize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoresize", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stripe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stripe", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
