''' <summary>
''' A Windows form that converts a vocabulary list file into a copy whose phonetic notation uses IPA
''' symbols. The first two buttons store the chosen input and output paths in InPath and OutPath.
''' The third button needs both paths and streams the input line by line through Convert into the
''' output file. If reading or writing fails, both streams are closed and the error is shown.
''' </summary>
Public Class Main
    Public InPath As String
    Public OutPath As String

    Private Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.Click
        On Error Resume Next
        Dim MyOpenDlg As New OpenFileDialog()
        MyOpenDlg.Filter = "DesktopVoc桌面背单词词库文件(*.voc)|*.voc|所有文件(*.*)|*.*"
        If MyOpenDlg.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = MyOpenDlg.FileName
            InPath = MyOpenDlg.FileName
        End If
    End Sub

    Private Sub Btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2.Click
        On Error Resume Next
        Dim MysaveDlg As New SaveFileDialog()
        MysaveDlg.Filter = "DesktopVoc桌面背单词词库文件(*.voc)|*.voc"
        If MysaveDlg.ShowDialog() = DialogResult.OK Then
            TextBox2.Text = MysaveDlg.FileName
            OutPath = MysaveDlg.FileName
        End If
    End Sub

    Private Sub Btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn3.Click
        On Error Resume Next
        ' Conversion runs only when Dir finds the input file and an output path has been chosen.
        If Dir(InPath) = "" Or OutPath = "" Then MsgBox("请选择输入及输出词库的路径！") : Exit Sub
        ' A list that can't be read or written stops the conversion and says why.
        On Error GoTo Failed
        Dim SR As New IO.StreamReader(InPath, System.Text.Encoding.GetEncoding(0))
        Dim Str As String
        Dim SW As New IO.StreamWriter(OutPath, False, System.Text.Encoding.GetEncoding("unicode"))
        Do While SR.EndOfStream = False
            Str = SR.ReadLine
            Str = Convert(Str)
            SW.WriteLine(Str)
        Loop
        SR.Close()
        SW.Close()
        MsgBox("转换成功！")
        Exit Sub
Failed:
        ' Either stream may still be Nothing if the failure happened before its constructor ran,
        ' hence the checks.
        If SR IsNot Nothing Then SR.Close()
        If SW IsNot Nothing Then SW.Close()
        MsgBox("转换失败：" & Err.Description)
    End Sub

    Public Function Convert(ByVal InStr As String) As String
        On Error Resume Next
        InStr = InStr.Replace("[", "「")
        InStr = InStr.Replace("]", "」")
        ' Each replacement yields a non-ASCII character, so no later step can re-match an earlier
        ' result. Only uppercase letters, the digit 5 and square brackets change, and both C and R
        ' become ɔ; "[5hQt]" becomes "「ˈhʌt」".
        InStr = InStr.Replace("A", "æ")
        InStr = InStr.Replace("B", "ɑ")
        InStr = InStr.Replace("C", "ɔ")
        InStr = InStr.Replace("E", "ə")
        InStr = InStr.Replace("F", "ʃ")
        InStr = InStr.Replace("N", "ŋ")
        InStr = InStr.Replace("Q", "ʌ")
        InStr = InStr.Replace("R", "ɔ")
        InStr = InStr.Replace("T", "ð")
        InStr = InStr.Replace("V", "ʒ")
        InStr = InStr.Replace("W", "θ")
        InStr = InStr.Replace("5", "ˈ")
        Return InStr
    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Process.Start("http://www.vocab-site.example/#c")
    End Sub
End Class
