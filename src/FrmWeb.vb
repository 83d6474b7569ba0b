''' <summary>
''' Holds only the docked WebBrowser that FrmReg's order button navigates.
''' </summary>
Public Class FrmWeb

    Private Sub FrmWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
