''' <summary>
''' Test helper: the program's forms run on the test's thread, so their messages and their
''' workers' Invoke calls are pumped here; message boxes are answered and their captions kept, and
''' a save dialog is given SaveAs.
''' </summary>
Module Ui
    Public Captions As New List(Of String)
    Private WithEvents Closer As New Timer With {.Interval = 100, .Enabled = True}

    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function

    ''' <summary>
    ''' A save dialog that opens gets this file name in its focused box and is accepted.
    ''' </summary>
    Public SaveAs As String

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each f As Form In Application.OpenForms
            If SaveAs IsNot Nothing AndAlso f.AcceptButton IsNot Nothing Then
                f.ActiveControl.Text = SaveAs
                SaveAs = Nothing
                f.AcceptButton.PerformClick()
                Exit Sub
            End If
            If f.GetType.Name.Contains("MessageBox") Then
                Captions.Add(f.Text)
                f.Close()
                Exit For
            End If
        Next
    End Sub
End Module
