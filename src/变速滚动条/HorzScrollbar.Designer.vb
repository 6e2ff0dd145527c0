<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HorzScrollbar
    Inherits 水平滚动条

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.右键菜单 = New 变速滚动条.水平滚动条的ContextMenuStrip()
        Me.SuspendLayout()
        '
        '加
        '
        Me.加.Location = New System.Drawing.Point(126, 0)
        '
        '右键菜单
        '
        Me.右键菜单.Name = "右键菜单"
        Me.右键菜单.Size = New System.Drawing.Size(119, 176)
        Me.右键菜单.我是哪个水平滚动条右键菜单 = Nothing
        '
        'HorzScrollbar
        '
        Me.ContextMenuStrip = Me.右键菜单
        Me.Name = "HorzScrollbar"
        Me.Controls.SetChildIndex(Me.加, 0)
        Me.Controls.SetChildIndex(Me.减, 0)
        Me.Controls.SetChildIndex(Me.滑块, 0)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents 右键菜单 As 水平滚动条的ContextMenuStrip

End Class
