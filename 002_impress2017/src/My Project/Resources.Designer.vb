Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly typed resource class for looking up the bitmaps of My Project\Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("impress_2017.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property angle_down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("angle_down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property angle_left() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("angle_left", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property angle_right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("angle_right", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property angle_up() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("angle_up", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
