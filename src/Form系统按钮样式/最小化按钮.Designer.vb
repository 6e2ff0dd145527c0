<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 最小化按钮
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
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.FaceEdgeColor1 = System.Drawing.Color.White
        Me.FaceEdgeColor3 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.FaceEdgeColor4 = System.Drawing.Color.Black
        Me.FaceText = "0"
        Me.Font = New System.Drawing.Font("Marlett", 8.0!)
        Me.Name = "最小化按钮"
        Me.Size = New System.Drawing.Size(16, 15)
        Me.ResumeLayout(False)

    End Sub
End Class
