<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 控件右下角缩放器
    Inherits NoFocusButton.BaseBtn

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'BaseBtn1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.FaceEdgeStyle = System.Windows.Forms.BorderStyle.None
        Me.FaceText = "o"
        Me.Font = New System.Drawing.Font("Marlett", 11.0!)
        Me.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.Name = "控件右下角缩放器"
        Me.onlyFaceOfMouseLeave = True
        Me.Size = New System.Drawing.Size(15, 15)
        Me.阴影颜色 = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ResumeLayout(False)

    End Sub
End Class
