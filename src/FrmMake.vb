Imports System.IO
Imports System.Text

Public Class FrmMake

    ''' <summary>
    ''' Pairs every nonblank line of TextBox1 with every nonblank line of TextBox2, joined by a
    ''' space, with terms in the outer loop; 2 terms and 3 markers give 6 lines grouped by term.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim l, k As Integer
        Dim KeyList As String
        Dim Li1() As String
        Dim Li2() As String
        KeyList = ""
        ' Under Mono a typed line ends with LF alone, so CRLF becomes LF before the split. A trailing
        ' line end leaves an empty last element, which the blank checks skip; lines holding only
        ' spaces are kept.
        Li1 = Split(Replace(TextBox1.Text, vbCrLf, vbLf), vbLf)
        Li2 = Split(Replace(TextBox2.Text, vbCrLf, vbLf), vbLf)
        For l = 0 To UBound(Li1)
            If Li1(l) <> "" Then
                For k = 0 To UBound(Li2)
                    If Li2(k) <> "" Then
                        ' The first entry gets no CRLF before it, so the list has no blank leading
                        ' line.
                        If KeyList = "" Then
                            KeyList = Li1(l) & " " & Li2(k)
                        Else
                            KeyList = KeyList & vbCrLf & Li1(l) & " " & Li2(k)
                        End If
                    End If
                Next k
            End If
        Next l
        ' Replaces anything already in KeyWordsList, including hand edits.
        Me.KeyWordsList.Text = KeyList
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ToTxt()
    End Sub

    Private Sub ToTxt()
        ' A failing step stops the save with a message, and the form stays open with the list.
        On Error GoTo SaveError
        Dim File As System.IO.Stream
        Dim dlg As SaveFileDialog = New SaveFileDialog
        dlg.Title = "保存为文本格式..."
        dlg.Filter = "保存为Txt文本(*txt)|*.txt"
        dlg.FilterIndex = 0
        dlg.RestoreDirectory = True
        dlg.FileName = "搜索关键词列表"
        ' Cancel leaves the form open; otherwise it closes after writing.
        If dlg.ShowDialog = DialogResult.Cancel Then
            Exit Sub
        End If
        File = dlg.OpenFile()
        ' Encoding.Default is the system's default ANSI code page, and WriteLine adds a final
        ' CRLF.
        Dim sw As StreamWriter = New StreamWriter(File, Encoding.Default)
        sw.WriteLine(KeyWordsList.Text)
        sw.Close()
        File.Close()
        Me.Close()
        Exit Sub
SaveError:
        MessageBox.Show("保存关键词列表失败：" & Err.Description, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
