Namespace PasswordManager
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConditionForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lb_fields = New System.Windows.Forms.ListBox
        Me.lb_tj_tip = New System.Windows.Forms.ListBox
        Me.lb_bj = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txt_keywords = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.bt_add = New System.Windows.Forms.Button
        Me.bt_del = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lbxTj1 = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbxValue = New System.Windows.Forms.ComboBox
        Me.lb_tj = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Uc_date_select1 = New PasswordManager.MainForm
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(307, 433)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'lb_fields
        '
        Me.lb_fields.FormattingEnabled = True
        Me.lb_fields.ItemHeight = 12
        Me.lb_fields.Location = New System.Drawing.Point(13, 21)
        Me.lb_fields.Name = "lb_fields"
        Me.lb_fields.Size = New System.Drawing.Size(208, 88)
        Me.lb_fields.TabIndex = 18
        '
        'lb_tj_tip
        '
        Me.lb_tj_tip.FormattingEnabled = True
        Me.lb_tj_tip.ItemHeight = 12
        Me.lb_tj_tip.Items.AddRange(New Object() {"等于", "不等于", "开头是", "开头不是", "结尾是", "结尾不是", "包含", "不包含"})
        Me.lb_tj_tip.Location = New System.Drawing.Point(7, 116)
        Me.lb_tj_tip.Name = "lb_tj_tip"
        Me.lb_tj_tip.Size = New System.Drawing.Size(104, 136)
        Me.lb_tj_tip.TabIndex = 22
        '
        'lb_bj
        '
        Me.lb_bj.FormattingEnabled = True
        Me.lb_bj.ItemHeight = 12
        Me.lb_bj.Location = New System.Drawing.Point(120, 24)
        Me.lb_bj.Name = "lb_bj"
        Me.lb_bj.Size = New System.Drawing.Size(204, 124)
        Me.lb_bj.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "条件说明："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(120, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "条件列表："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_keywords)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 383)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(417, 41)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        '
        'txt_keywords
        '
        Me.txt_keywords.Location = New System.Drawing.Point(54, 13)
        Me.txt_keywords.Name = "txt_keywords"
        Me.txt_keywords.ReadOnly = True
        Me.txt_keywords.Size = New System.Drawing.Size(357, 21)
        Me.txt_keywords.TabIndex = 1
        Me.txt_keywords.Text = "1=1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "SQL語句"
        '
        'bt_add
        '
        Me.bt_add.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.bt_add.Location = New System.Drawing.Point(339, 267)
        Me.bt_add.Name = "bt_add"
        Me.bt_add.Size = New System.Drawing.Size(75, 23)
        Me.bt_add.TabIndex = 35
        Me.bt_add.Text = "添加"
        '
        'bt_del
        '
        Me.bt_del.Location = New System.Drawing.Point(339, 323)
        Me.bt_del.Name = "bt_del"
        Me.bt_del.Size = New System.Drawing.Size(75, 23)
        Me.bt_del.TabIndex = 36
        Me.bt_del.Text = "删除"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbxTj1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 270)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(315, 107)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        '
        'lbxTj1
        '
        Me.lbxTj1.FormattingEnabled = True
        Me.lbxTj1.ItemHeight = 12
        Me.lbxTj1.Location = New System.Drawing.Point(7, 30)
        Me.lbxTj1.Name = "lbxTj1"
        Me.lbxTj1.Size = New System.Drawing.Size(298, 52)
        Me.lbxTj1.TabIndex = 17
        Me.lbxTj1.Tag = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "已选择"
        '
        'cbxValue
        '
        Me.cbxValue.BackColor = System.Drawing.Color.White
        Me.cbxValue.ForeColor = System.Drawing.Color.Black
        Me.cbxValue.FormattingEnabled = True
        Me.cbxValue.Location = New System.Drawing.Point(13, 158)
        Me.cbxValue.Name = "cbxValue"
        Me.cbxValue.Size = New System.Drawing.Size(366, 20)
        Me.cbxValue.TabIndex = 39
        Me.cbxValue.Tag = ""
        '
        'lb_tj
        '
        Me.lb_tj.FormattingEnabled = True
        Me.lb_tj.ItemHeight = 12
        Me.lb_tj.Location = New System.Drawing.Point(325, 158)
        Me.lb_tj.Name = "lb_tj"
        Me.lb_tj.Size = New System.Drawing.Size(99, 100)
        Me.lb_tj.TabIndex = 41
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(382, 264)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 26)
        Me.Button1.TabIndex = 42
        Me.Button1.Text = "清空"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Uc_date_select1
        '
        Me.Uc_date_select1.Location = New System.Drawing.Point(13, 187)
        Me.Uc_date_select1.Name = "Uc_date_select1"
        Me.Uc_date_select1.Size = New System.Drawing.Size(423, 184)
        Me.Uc_date_select1.TabIndex = 40
        Me.Uc_date_select1.Visible = False
        '
        'ConditionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 474)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lb_tj)
        Me.Controls.Add(Me.Uc_date_select1)
        Me.Controls.Add(Me.cbxValue)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.bt_del)
        Me.Controls.Add(Me.bt_add)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lb_bj)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lb_tj_tip)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lb_fields)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConditionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置条件"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lb_fields As System.Windows.Forms.ListBox
    Friend WithEvents lb_tj_tip As System.Windows.Forms.ListBox
    Friend WithEvents lb_bj As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_keywords As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bt_add As System.Windows.Forms.Button
    Friend WithEvents bt_del As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbxTj1 As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbxValue As System.Windows.Forms.ComboBox
    Friend WithEvents lb_tj As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Uc_date_select1 As PasswordManager.MainForm

End Class
End Namespace
