''' <summary>
''' Opens the main form from the shipped config and checks the unregistered state: a four-group user
''' code, the register button shown and the check timer off.
''' </summary>
Public Class MainTests

    <Fact>
    Public Sub StartsUnregisteredFromShippedConfig()
        Forms.FrmMain.Show()
        Assert.False(Mod_Main.SoftRegTrue)
        Assert.Matches("^\w{4}-\w{4}-\w{4}-\w{4}$", Mod_Main.S_UserCode)
        Assert.True(Forms.FrmMain.ToolStripButton12.Visible)
        Assert.Contains("未注册", Forms.FrmMain.Text)
        Assert.False(Forms.FrmMain.Timer_Ckeck.Enabled)
        Forms.FrmMain.Close()
    End Sub
End Class
