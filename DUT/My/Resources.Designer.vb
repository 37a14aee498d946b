Namespace My.Resources

    '''<summary>
    '''  The program's images (My.Resources): the indicator lamps.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("DUT.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property green1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("green1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gray1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gray1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red1"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
