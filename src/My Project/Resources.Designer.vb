'------------------------------------------------------------------------------
' 强类型资源类，对应 Resources.resx。
'------------------------------------------------------------------------------
Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SP40_Program.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property getdataIco() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("getdataIco"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property startGetData() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("startGetData"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StopRun() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StopRun"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GetBinButton() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GetBinButton"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property startCleanBufSmall() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("startCleanBufSmall"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property getBin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("getBin"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Analysis() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Analysis"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
