<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.Option1 = New System.Windows.Forms.RadioButton()
        Me.Option3 = New System.Windows.Forms.RadioButton()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Option5 = New System.Windows.Forms.RadioButton()
        Me.Option4 = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "请输入编码前缀："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "请输入起始页码："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "请输入打印份数："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "编码文字颜色："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 205)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(281, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "打印页码范围(多页码以"",""或""-""分隔)："
        '
        'Combo1
        '
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.Items.AddRange(New Object() {"No."})
        Me.Combo1.Location = New System.Drawing.Point(192, 35)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(164, 23)
        Me.Combo1.TabIndex = 5
        '
        'Combo2
        '
        Me.Combo2.FormattingEnabled = True
        Me.Combo2.Items.AddRange(New Object() {"000001", "0000001"})
        Me.Combo2.Location = New System.Drawing.Point(192, 78)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.Size = New System.Drawing.Size(164, 23)
        Me.Combo2.TabIndex = 6
        Me.Combo2.Text = "000001"
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(192, 110)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(147, 25)
        Me.Text2.TabIndex = 7
        Me.Text2.Text = "1"
        '
        'VScroll1
        '
        Me.VScroll1.LargeChange = 1
        Me.VScroll1.Location = New System.Drawing.Point(342, 110)
        Me.VScroll1.Maximum = -1
        Me.VScroll1.Minimum = -10000
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(15, 25)
        Me.VScroll1.TabIndex = 8
        Me.VScroll1.Value = -1
        '
        'Option1
        '
        Me.Option1.AutoSize = True
        Me.Option1.Checked = True
        Me.Option1.Location = New System.Drawing.Point(41, 234)
        Me.Option1.Name = "Option1"
        Me.Option1.Size = New System.Drawing.Size(58, 19)
        Me.Option1.TabIndex = 12
        Me.Option1.TabStop = True
        Me.Option1.Text = "全部"
        Me.Option1.UseVisualStyleBackColor = True
        '
        'Option3
        '
        Me.Option3.AutoSize = True
        Me.Option3.Location = New System.Drawing.Point(130, 235)
        Me.Option3.Name = "Option3"
        Me.Option3.Size = New System.Drawing.Size(96, 19)
        Me.Option3.TabIndex = 14
        Me.Option3.Text = "指定范围:"
        Me.Option3.UseVisualStyleBackColor = True
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(224, 234)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(132, 25)
        Me.Text1.TabIndex = 15
        Me.Text1.Text = "1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(22, 292)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 43)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "仅输入序号"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(156, 292)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 43)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "开始打印"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(285, 292)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(72, 43)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "取消"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Option5)
        Me.Panel1.Controls.Add(Me.Option4)
        Me.Panel1.Location = New System.Drawing.Point(156, 146)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 43)
        Me.Panel1.TabIndex = 8
        '
        'Option5
        '
        Me.Option5.AutoSize = True
        Me.Option5.ForeColor = System.Drawing.Color.Red
        Me.Option5.Location = New System.Drawing.Point(125, 11)
        Me.Option5.Name = "Option5"
        Me.Option5.Size = New System.Drawing.Size(58, 19)
        Me.Option5.TabIndex = 10
        Me.Option5.Text = "红色"
        Me.Option5.UseVisualStyleBackColor = True
        '
        'Option4
        '
        Me.Option4.AutoSize = True
        Me.Option4.Checked = True
        Me.Option4.Location = New System.Drawing.Point(36, 11)
        Me.Option4.Name = "Option4"
        Me.Option4.Size = New System.Drawing.Size(58, 19)
        Me.Option4.TabIndex = 9
        Me.Option4.TabStop = True
        Me.Option4.Text = "黑色"
        Me.Option4.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 357)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Option3)
        Me.Controls.Add(Me.Option1)
        Me.Controls.Add(Me.VScroll1)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Combo2)
        Me.Controls.Add(Me.Combo1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "自动编码打印"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo2 As System.Windows.Forms.ComboBox
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Option1 As System.Windows.Forms.RadioButton
    Friend WithEvents Option3 As System.Windows.Forms.RadioButton
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Option5 As System.Windows.Forms.RadioButton
    Friend WithEvents Option4 As System.Windows.Forms.RadioButton
End Class
