Imports System.IO

Public Class MakeRegTests

    <Fact>
    Public Sub KeywordListPairsEveryTermWithEveryMarker()
        Dim f As FrmMake = Forms.FrmMake
        f.Show()
        ' The blank middle line of TextBox1 produces no entry.
        f.TextBox1.Text = "上海 服装公司" & vbLf & vbLf & "北京 网络公司" & vbLf
        f.TextBox2.Text = "手机" & vbLf & "联系手机"
        f.Button3.PerformClick()
        ' Pairs come term by term, each term with every marker in order, joined by CrLf with no
        ' trailing line end.
        Assert.Equal("上海 服装公司 手机" & vbCrLf & "上海 服装公司 联系手机" & vbCrLf & "北京 网络公司 手机" & vbCrLf & "北京 网络公司 联系手机", f.KeyWordsList.Text)

        ' A save that fails says so and keeps the form open.
        Captions.Clear()
        ' A file cannot be created under /proc, so the save fails.
        Ui.SaveAs = "/proc/keywords.txt"
        f.Button2.PerformClick()
        ' Exactly one message box appears, with this caption.
        Assert.Equal({"提示"}, Captions.ToArray())
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub LicenceDialogRefusesWrongCodeAndIgnoresEmptyBoxes()
        Forms.FrmMain.Show()
        ' The config text is captured first, so the refused code can be shown to leave it
        ' unchanged.
        Dim before As String = File.ReadAllText(Mod_Main.UserConfig_FilePath)
        Dim f As FrmReg = Forms.FrmReg
        f.Show()
        Assert.Equal(Mod_Main.S_UserCode, f.regcode.Text)

        ' Empty code: nothing happens, no message.
        Captions.Clear()
        f.Button2.PerformClick()
        ' Pumping for one second gives Ui's timer time to catch any message box before asserting
        ' that none appeared.
        Pump(Function() False, 1)
        Assert.Empty(Captions)
        Assert.True(f.Visible)

        ' This is a well-formed but wrong code.
        f.RegOk.Text = "0000-0000-0000-0000"
        f.Button2.PerformClick()
        Assert.Equal({"提示"}, Captions.ToArray())
        Assert.False(Mod_Main.SoftRegTrue)
        Assert.True(f.Visible)
        Assert.Equal(before, File.ReadAllText(Mod_Main.UserConfig_FilePath))
        Assert.False(Forms.FrmMain.Timer_Ckeck.Enabled)
        f.Close()
        Forms.FrmMain.Close()
    End Sub
End Class
