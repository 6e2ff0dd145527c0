<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 水平滚动条的ContextMenuStrip
    Inherits System.Windows.Forms.ContextMenuStrip

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.scrollTo = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollToLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollToRight = New System.Windows.Forms.ToolStripMenuItem
        Me.pageLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.pageRight = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollRight = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.SuspendLayout()
        '
        'scrollTo
        '
        Me.scrollTo.Name = "scrollTo"
        Me.scrollTo.Size = New System.Drawing.Size(118, 22)
        Me.scrollTo.Text = "滚动至此"
        '
        'scrollToLeft
        '
        Me.scrollToLeft.Name = "scrollToLeft"
        Me.scrollToLeft.Size = New System.Drawing.Size(118, 22)
        Me.scrollToLeft.Text = "左边缘"
        '
        'scrollToRight
        '
        Me.scrollToRight.Name = "scrollToRight"
        Me.scrollToRight.Size = New System.Drawing.Size(118, 22)
        Me.scrollToRight.Text = "右边缘"
        '
        'pageLeft
        '
        Me.pageLeft.Name = "pageLeft"
        Me.pageLeft.Size = New System.Drawing.Size(118, 22)
        Me.pageLeft.Text = "向左翻页"
        '
        'pageRight
        '
        Me.pageRight.Name = "pageRight"
        Me.pageRight.Size = New System.Drawing.Size(118, 22)
        Me.pageRight.Text = "向右翻页"
        '
        'scrollLeft
        '
        Me.scrollLeft.Name = "scrollLeft"
        Me.scrollLeft.Size = New System.Drawing.Size(118, 22)
        Me.scrollLeft.Text = "向左滚动"
        '
        'scrollRight
        '
        Me.scrollRight.Name = "scrollRight"
        Me.scrollRight.Size = New System.Drawing.Size(118, 22)
        Me.scrollRight.Text = "向右滚动"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(115, 6)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(115, 6)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(115, 6)
        '
        '水平滚动条的ContextMenuStrip
        '
        Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.scrollTo, Me.ToolStripSeparator1, Me.scrollToLeft, Me.scrollToRight, Me.ToolStripSeparator2, Me.pageLeft, Me.pageRight, Me.ToolStripSeparator3, Me.scrollLeft, Me.scrollRight})
        Me.Size = New System.Drawing.Size(119, 176)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents scrollTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollToLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollToRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pageLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pageRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
