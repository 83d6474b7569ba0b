Imports System.Xml
Imports System.IO

Module Mod_Main
    ''' <summary>
    ''' Set by no code in these files. When True, both jobs also write the fetched page sources
    ''' to the log.
    ''' </summary>
    Public IFTry As Boolean = False
    Public DalvaBexTrue As Boolean = False
    Public S_UserEmail As String
    Public S_UserPassWord As String
    ''' <summary>
    ''' The key and the short, together with the length 16 used below, are passed to both
    ''' GetUserCode and GetRegCode. FrmReg.RegCheck passes the same values, so a code it accepts
    ''' also matches here at the next start.
    ''' </summary>
    Public S_UserKey As String = "BraveLin"
    Public S_UserInt As Short = 2
    ''' <summary>
    ''' Filled by LoadMian and read by LoadUserConfig and FrmReg, so LoadMian has to run before
    ''' either of them.
    ''' </summary>
    Public S_UserCode As String
    Public SoftRegTrue As Boolean
    Public StopSearchTrue As Boolean
    ''' <summary>
    ''' The file must already exist with a DalvaBex root and UserName, RegCode and RegOk children,
    ''' because neither this module nor FrmReg creates it.
    ''' </summary>
    Public UserConfig_FilePath As String = Application.StartupPath & "\UserConfig.xml"
    Public MobileDB As String = Application.StartupPath & "\Mlist.dll"


    ''' <summary>
    ''' Alternation binds loosest, so the optional "(ddd)" or "ddd-" prefix belongs only to the 13
    ''' branch. Every branch spans 11 digits: for example 17 plus one of 135678 plus 8 digits. With
    ''' no anchors, a match can sit inside a longer string.
    ''' </summary>
    Public MobileRegex As String = "((\(\d{3}\))|(\d{3}\-))?13\d{9}|14[579]\d{8}|15\d{9}|166\d{8}|17[135678]\d{8}|18\d{9}|19[89]\d{8}"

    Public Sub LoadMian()
        Try
            Dim RegCode As New SumRegCls
            S_UserCode = RegCode.GetUserCode(S_UserKey, S_UserInt, 16)
        Catch ex As Exception
            ' On failure S_UserCode stays Nothing and only a message is shown.
            MsgBox("未知错误！软件可能不能正常运行！")
        End Try
    End Sub

    Public Sub LoadUserConfig()
        Try
            Dim newDoc As New XmlDocument
            newDoc.Load(UserConfig_FilePath)
            Dim RegCode As SumRegCls
            ' A missing node makes SelectSingleNode return Nothing, so InnerText throws and the
            ' Catch below runs.
            Dim RegOk As String = newDoc.SelectSingleNode("DalvaBex/RegOk").InnerText
            newDoc = Nothing

            RegCode = New SumRegCls
            Dim RegOk2 As String = RegCode.GetRegCode(S_UserCode, S_UserKey, S_UserInt, 16)
            ' An exact string match with the saved code counts as registered.
            If RegOk2 = RegOk Then
                '已注册灰色工具栏
                SoftRegTrue = True
                FrmMain.Text = "示例手机号码搜索软件" & " [已注册] V" & Application.ProductVersion
                FrmMain.ToolStripButton12.Visible = False
            Else
                SoftRegTrue = False
            End If

        Catch ex As Exception
            ' Any load or lookup failure is treated as unregistered.
            SoftRegTrue = False
            MessageBox.Show("未知错误2！软件可能不能运行！请登录www.mobilesoft.example下载软件，重新安装。" & vbCrLf & ex.Message, "出错", MessageBoxButtons.OK)
        End Try
    End Sub

End Module
