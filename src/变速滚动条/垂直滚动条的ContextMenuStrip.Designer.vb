<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 垂直滚动条的ContextMenuStrip
    Inherits System.Windows.Forms.ContextMenuStrip

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.scrollTo = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollToTop = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollToBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.pageUp = New System.Windows.Forms.ToolStripMenuItem
        Me.pageDown = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollUp = New System.Windows.Forms.ToolStripMenuItem
        Me.scrollDown = New System.Windows.Forms.ToolStripMenuItem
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
        'scrollToTop
        '
        Me.scrollToTop.Name = "scrollToTop"
        Me.scrollToTop.Size = New System.Drawing.Size(118, 22)
        Me.scrollToTop.Text = "顶部"
        '
        'scrollToBottom
        '
        Me.scrollToBottom.Name = "scrollToBottom"
        Me.scrollToBottom.Size = New System.Drawing.Size(118, 22)
        Me.scrollToBottom.Text = "底部"
        '
        'pageUp
        '
        Me.pageUp.Name = "pageUp"
        Me.pageUp.Size = New System.Drawing.Size(118, 22)
        Me.pageUp.Text = "向上翻页"
        '
        'pageDown
        '
        Me.pageDown.Name = "pageDown"
        Me.pageDown.Size = New System.Drawing.Size(118, 22)
        Me.pageDown.Text = "向下翻页"
        '
        'scrollUp
        '
        Me.scrollUp.Name = "scrollUp"
        Me.scrollUp.Size = New System.Drawing.Size(118, 22)
        Me.scrollUp.Text = "向上滚动"
        '
        'scrollDown
        '
        Me.scrollDown.Name = "scrollDown"
        Me.scrollDown.Size = New System.Drawing.Size(118, 22)
        Me.scrollDown.Text = "向下滚动"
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
        '垂直滚动条的ContextMenuStrip
        '
        Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.scrollTo, Me.ToolStripSeparator1, Me.scrollToTop, Me.scrollToBottom, Me.ToolStripSeparator2, Me.pageUp, Me.pageDown, Me.ToolStripSeparator3, Me.scrollUp, Me.scrollDown})
        Me.Size = New System.Drawing.Size(119, 176)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents scrollTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollToTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollToBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pageUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pageDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scrollDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
