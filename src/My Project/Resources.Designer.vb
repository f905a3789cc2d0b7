Namespace My.Resources

    '强类型资源类，用于查找本地化的字符串等。
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EeeHelper.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AcNc() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AcNc"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property AcNo() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AcNo"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property AoNc() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AoNc"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property AoNo() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AoNo"), System.Drawing.Icon)
            End Get
        End Property

        '以流的形式返回，Audio.Play(Stream, …)在声音播完之前不会关闭它
        Friend ReadOnly Property Notify() As System.IO.MemoryStream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("Notify"), Byte()))
            End Get
        End Property
    End Module
End Namespace
