''' <summary>
''' The main window. The first tab starts a keyword search in FrmGet, the second a page-list
''' collection in FrmGet2; both write their log, finds and progress back into this form.
''' </summary>
Public Class FrmMain

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "示例手机号码搜索软件" & " [未注册] V" & Application.ProductVersion
        SelectType.SelectedIndex = 0
        ' LoadMian fills S_UserCode, which LoadUserConfig checks the saved code against.
        Call LoadMian()
        Call LoadUserConfig()
        If SoftRegTrue Then Timer_Ckeck.Enabled = True
    End Sub

    Private Sub Timer_Ckeck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Ckeck.Tick
        DalvaBexTrue = SoftRegTrue
    End Sub

    '开始搜索
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' A closed job form is disposed, so the next use of its default instance starts afresh.
        Call CloseJob()
        StopSearchTrue = True
        ToolStripButton2.Enabled = False
        ToolStripButton3.Enabled = True
        If TabControl1.SelectedTab Is TabPage1 Then
            FrmGet.T_KeyWordFilePath = KeyWordFilePath.Text
            FrmGet.T_SelectType = SelectType.Text
            FrmGet.T_GetMaxPage = GetMaxPage.Value
            FrmGet.T_SleepPages = SleepPages.Value
            FrmGet.T_SleepTimes = SleepTimes.Value
            FrmGet.T_SaveFilePath = SaveFilePath.Text
            FrmGet.Show()
        Else
            FrmGet2.PageURL = PageURL.Text
            FrmGet2.StartID = StartID.Value
            FrmGet2.OverID = OverID.Value
            FrmGet2.StepID = StepID.Value
            FrmGet2.IfGetNextPageUrl = IfGetNextPageUrl.Checked
            FrmGet2.URLTemp = URLTemp.Text
            FrmGet2.SleepPages = SleepPages.Value
            FrmGet2.SleepTimes = SleepTimes.Value
            FrmGet2.SaveFilePath = SaveFilePath.Text
            FrmGet2.aspcookies2 = aspcookies2.Text
            FrmGet2.PageCharset2 = PageCharset2.Text
            FrmGet2.Show()
        End If
    End Sub

    '停止搜索
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        StopSearchTrue = False
        Call CloseJob()
        ToolStripButton2.Enabled = True
        ToolStripButton3.Enabled = False
    End Sub

    ''' <summary>
    ''' Closing a job form aborts its worker thread in its FormClosing.
    ''' </summary>
    Private Sub CloseJob()
        FrmGet.Close()
        FrmGet2.Close()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        FrmMake.Show()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        FrmLogin.Show()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        FrmReg.Show()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        FrmAbout.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "关键词列表(*.txt)|*.txt"
        If dlg.ShowDialog = DialogResult.OK Then KeyWordFilePath.Text = dlg.FileName
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dlg As New SaveFileDialog
        dlg.Filter = "文本文件(*.txt)|*.txt"
        If dlg.ShowDialog = DialogResult.OK Then SaveFilePath.Text = dlg.FileName
    End Sub
End Class
