<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLogin))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.UserEmail = New System.Windows.Forms.TextBox
        Me.PassWord = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.IfSaveUserInfo = New System.Windows.Forms.CheckBox
        Me.UserRegButton = New System.Windows.Forms.Button
        Me.LoginTxt = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Banner
        Me.PictureBox1.Location = New System.Drawing.Point(-5, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(390, 80)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "登录账户:"
        '
        'UserEmail
        '
        Me.UserEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserEmail.Location = New System.Drawing.Point(76, 104)
        Me.UserEmail.Name = "UserEmail"
        Me.UserEmail.Size = New System.Drawing.Size(186, 21)
        Me.UserEmail.TabIndex = 1
        Me.UserEmail.Text = "user@mail.example"
        '
        'PassWord
        '
        Me.PassWord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PassWord.Location = New System.Drawing.Point(76, 133)
        Me.PassWord.Name = "PassWord"
        Me.PassWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PassWord.Size = New System.Drawing.Size(186, 21)
        Me.PassWord.TabIndex = 3
        Me.PassWord.Text = "YOUR_PASSWORD"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "登录密码:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(222, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "登录(&L)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(303, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "取消(&C)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(-10, 181)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(476, 100)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'IfSaveUserInfo
        '
        Me.IfSaveUserInfo.AutoSize = True
        Me.IfSaveUserInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.IfSaveUserInfo.Location = New System.Drawing.Point(268, 107)
        Me.IfSaveUserInfo.Name = "IfSaveUserInfo"
        Me.IfSaveUserInfo.Size = New System.Drawing.Size(70, 16)
        Me.IfSaveUserInfo.TabIndex = 5
        Me.IfSaveUserInfo.Text = "保存密码"
        Me.IfSaveUserInfo.UseVisualStyleBackColor = True
        '
        'UserRegButton
        '
        Me.UserRegButton.Location = New System.Drawing.Point(268, 133)
        Me.UserRegButton.Name = "UserRegButton"
        Me.UserRegButton.Size = New System.Drawing.Size(75, 21)
        Me.UserRegButton.TabIndex = 6
        Me.UserRegButton.Text = "免费注册"
        Me.UserRegButton.UseVisualStyleBackColor = True
        '
        'LoginTxt
        '
        Me.LoginTxt.AutoSize = True
        Me.LoginTxt.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LoginTxt.Location = New System.Drawing.Point(74, 166)
        Me.LoginTxt.Name = "LoginTxt"
        Me.LoginTxt.Size = New System.Drawing.Size(275, 12)
        Me.LoginTxt.TabIndex = 7
        Me.LoginTxt.Text = "请输入登录账户和登录密码登录软件，即可使用..."
        '
        'FrmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 240)
        Me.Controls.Add(Me.LoginTxt)
        Me.Controls.Add(Me.UserRegButton)
        Me.Controls.Add(Me.IfSaveUserInfo)
        Me.Controls.Add(Me.PassWord)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UserEmail)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "示例手机号码搜索软件 - 用户登录"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PassWord As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UserEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents IfSaveUserInfo As System.Windows.Forms.CheckBox
    Friend WithEvents UserRegButton As System.Windows.Forms.Button
    Friend WithEvents LoginTxt As System.Windows.Forms.Label
End Class
