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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("UI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property


        Friend ReadOnly Property icoaktunlock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoaktunlock", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoclose() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoclose", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icocloseok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icocloseok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icocopy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icocopy", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icodel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icodel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoedit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoedit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoeditsmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoeditsmall", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icolog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icolog", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icomin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icomin", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icomove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icomove", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icorefresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icorefresh", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoresize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoresize", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icorun() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icorun", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icorunsmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icorunsmall", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icosave() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icosave", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoshareddatad() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoshareddatad", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoulozisteadd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoulozisteadd", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoulozistebrowse() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoulozistebrowse", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoulozistedel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoulozistedel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("splash", resourceCulture)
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
