<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 段落格式
    Inherits System.Windows.Forms.Form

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_Align = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Indent = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDown_RightIndent = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown_HangingIndent = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_Bullet = New System.Windows.Forms.CheckBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        CType(Me.NumericUpDown_Indent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_RightIndent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_HangingIndent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "对齐方式："
        '
        'ComboBox_Align
        '
        Me.ComboBox_Align.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Align.FormattingEnabled = True
        Me.ComboBox_Align.Items.AddRange(New Object() {"左对齐", "右对齐", "居中对齐"})
        Me.ComboBox_Align.Location = New System.Drawing.Point(95, 12)
        Me.ComboBox_Align.Name = "ComboBox_Align"
        Me.ComboBox_Align.Size = New System.Drawing.Size(100, 20)
        Me.ComboBox_Align.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "左缩进："
        '
        'NumericUpDown_Indent
        '
        Me.NumericUpDown_Indent.Location = New System.Drawing.Point(95, 39)
        Me.NumericUpDown_Indent.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_Indent.Name = "NumericUpDown_Indent"
        Me.NumericUpDown_Indent.Size = New System.Drawing.Size(100, 21)
        Me.NumericUpDown_Indent.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "右缩进："
        '
        'NumericUpDown_RightIndent
        '
        Me.NumericUpDown_RightIndent.Location = New System.Drawing.Point(95, 66)
        Me.NumericUpDown_RightIndent.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_RightIndent.Name = "NumericUpDown_RightIndent"
        Me.NumericUpDown_RightIndent.Size = New System.Drawing.Size(100, 21)
        Me.NumericUpDown_RightIndent.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "悬挂缩进："
        '
        'NumericUpDown_HangingIndent
        '
        Me.NumericUpDown_HangingIndent.Location = New System.Drawing.Point(95, 93)
        Me.NumericUpDown_HangingIndent.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_HangingIndent.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumericUpDown_HangingIndent.Name = "NumericUpDown_HangingIndent"
        Me.NumericUpDown_HangingIndent.Size = New System.Drawing.Size(100, 21)
        Me.NumericUpDown_HangingIndent.TabIndex = 7
        '
        'CheckBox_Bullet
        '
        Me.CheckBox_Bullet.AutoSize = True
        Me.CheckBox_Bullet.Location = New System.Drawing.Point(14, 122)
        Me.CheckBox_Bullet.Name = "CheckBox_Bullet"
        Me.CheckBox_Bullet.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox_Bullet.TabIndex = 8
        Me.CheckBox_Bullet.Text = "项目符号"
        Me.CheckBox_Bullet.UseVisualStyleBackColor = True
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(14, 148)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(80, 24)
        Me.Button_OK.TabIndex = 9
        Me.Button_OK.Text = "确定"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(115, 148)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(80, 24)
        Me.Button_Cancel.TabIndex = 10
        Me.Button_Cancel.Text = "取消"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        '段落格式
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(209, 184)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.CheckBox_Bullet)
        Me.Controls.Add(Me.NumericUpDown_HangingIndent)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDown_RightIndent)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDown_Indent)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox_Align)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "段落格式"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "段落格式"
        Me.TopMost = True
        CType(Me.NumericUpDown_Indent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_RightIndent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_HangingIndent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Align As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Indent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_RightIndent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_HangingIndent As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox_Bullet As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
