Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>The part's images (blank placeholders), read from PDMSearch_2014.Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PDMSearch_2014.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Filter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Filter"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
