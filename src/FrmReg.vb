Imports System.Net
Imports System.Xml

Public Class FrmReg
    ''' <summary>
    ''' Shows the machine's request code read-only and fills the user name with the host name.
    ''' </summary>
    Private Sub FrmReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        regcode.Text = S_UserCode
        username.Text = Dns.GetHostName

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RegCheck()
    End Sub

    ''' <summary>
    ''' Checks the typed licence code against the one computed from the request code. A match
    ''' updates the main form and writes the code to UserConfig.xml for LoadUserConfig to check at
    ''' the next start.
    ''' </summary>
    Public Sub RegCheck()
        ' If either box is empty, the method returns silently with no message.
        If RegOk.Text = "" Or regcode.Text = "" Then '首先检查是否为空
            Exit Sub
        End If

        Dim reg As New SumRegCls
        Dim RegOk2 As String = reg.GetRegCode(regcode.Text, S_UserKey, S_UserInt, 16)

        If RegOk.Text = RegOk2 Then
            Try
                ' These main-form changes are made before the file is written, so they remain even
                ' if the save below throws.
                FrmMain.Text = "示例手机号码搜索软件" & " V" & Application.ProductVersion & " [正式版]"
                FrmMain.Timer_Ckeck.Enabled = True
                Dim newDoc As New XmlDocument()

                newDoc.Load(UserConfig_FilePath)
                ' If a node is missing, InnerText throws and the Catch reports missing files
                ' instead.
                With newDoc.SelectSingleNode("DalvaBex")
                    .SelectSingleNode("UserName").InnerText = username.Text
                    .SelectSingleNode("RegCode").InnerText = regcode.Text
                    .SelectSingleNode("RegOk").InnerText = RegOk.Text
                End With
                newDoc.Save(UserConfig_FilePath)
                newDoc = Nothing
                ' The flag is set only after the save succeeds.
                SoftRegTrue = True
                Me.Close()
                MessageBox.Show("注册成功!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                MessageBox.Show("缺少必要文件,请重新安装软件！", "出错", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        Else
            ' A mismatch clears the flag and leaves the dialog open for another try.
            SoftRegTrue = False
            MessageBox.Show("注册失败!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FrmWeb.Show()
        ' The query string carries the version, user name and request code, so the order page
        ' receives them.
        FrmWeb.WebBrowser1.Navigate("http://www.mobilesoft.example/users/software_reg.asp?Software=BraveLin&SoftVer=" & Application.ProductVersion & "&username=" & Me.username.Text & "&RegCode=" & Me.regcode.Text & "")
        FrmWeb.Owner = FrmMain
    End Sub
End Class
