Option Strict On '2006年12月13日 11:50:50 增加
Option Explicit On '2006年12月13日 11:50:44 增加

''' <summary>
''' Logs a user in: the button copies the trimmed email and password into shared variables, then
''' Check sends them with S_UserCode to a web check page. It reads the useremail, overdate and
''' todate tags from the reply, sets SoftRegTrue from those, shows FrmMain and hides this form.
''' </summary>
Public Class FrmLogin

    Private Sub UserRegButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserRegButton.Click
        Process.Start("http://www.mobilesearch.example/UserReg.asp") '注册免费试用用户
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close() '取消则退出
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        S_UserEmail = Me.UserEmail.Text.Trim '2008年8月19日10:25:12 改为去掉多余字符串
        S_UserPassWord = Me.PassWord.Text.Trim '2008年8月19日10:25:43
        Call Check()
    End Sub

    Private Sub Check() '检测主程序功能

        ' A failed request or date conversion is skipped silently, so a bad reply leaves the day
        ' count at 0.
        On Error Resume Next

        Dim Url As String '要采集的地址
        Dim Webtext As String '保存源码的变量
        Dim SaveMaxIDTemp As Long '保存MaxID的临时变量
        Dim SumGet As New SumGetCls() '增加类的对象

        Dim MyToDate, MyOverDate, MyUserEmail As String '用户邮箱变量

        Url = "http://www.mobilesearch.example/users/check.asp?useremail=" & S_UserEmail & "&password=" & S_UserPassWord & "&regcode=" & S_UserCode

        Webtext = SumGet.GetHtmlCode(Url, "Default", "", "")
        MyUserEmail = SumGet.GetContent(Webtext, "<useremail>", "</useremail>", 0)
        MyOverDate = SumGet.GetContent(Webtext, "<overdate>", "</overdate>", 0)
        MyToDate = SumGet.GetContent(Webtext, "<todate>", "</todate>", 0)

        ' Days from todate to overdate, e.g. a todate 30 days before overdate gives 30, which
        ' counts as registered.
        SaveMaxIDTemp = DateDiff(DateInterval.Day, CDate(MyToDate), CDate(MyOverDate))  '获得注册用户过期天数

        If MyUserEmail = S_UserEmail Then
            If SaveMaxIDTemp > 0 Then
                SoftRegTrue = True
            End If

        Else
            SoftRegTrue = False
        End If

        ' The main form opens whichever way the check went; SoftRegTrue carries the result.
        FrmMain.Show() '注册成功才显示主程序
        Me.Owner = FrmMain
        Me.Hide()
    End Sub

    Private Sub FrmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMian()
    End Sub
End Class
