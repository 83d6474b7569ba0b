''' <summary>
''' About dialog. On load it shows the application's product version. The link label opens the
''' website in the default browser. One button closes the form, and the other loads a changelog page
''' into the shared FrmWeb browser form and shows that form maximized.
''' </summary>
Public Class FrmAbout

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Process.Start("http://www.dalvabex.com/")
    End Sub

    Private Sub FrmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label6.Text = Application.ProductVersion
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        FrmWeb.WebBrowser1.Navigate("http://www.dalvabex.com/BraveLin/changelog.htm")
        FrmWeb.WindowState = FormWindowState.Maximized
        FrmWeb.Show()
    End Sub
End Class
