''' <summary>
''' Tests the Main form by clicking its buttons and checking its text boxes, paths, output file and
''' messages, and runs the built program under mono to check that it starts. Call Answer before each
''' PerformClick, because the click blocks while its modal dialog is open. Answer's timer then
''' handles that dialog and records Answered and Said for the asserts that follow. Convert is called
''' directly to check its character mapping.
''' </summary>
Public Class MainTests
    Private Answered As Boolean
    Private Said As String

    ' Answers the next modal window as a user would: types Path into the file name box and
    ' presses Open or Save, or closes the window when Path is Nothing. Said keeps the text of
    ' a message box (Mono's own form holds it in msgbox_text).
    Private Sub Answer(ByVal Path As String)
        Answered = False
        Said = Nothing
        ' A WinForms Timer ticks through the message loop, which the modal dialog keeps running,
        ' so this handler fires while PerformClick is still blocked.
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms
                                   If F.Modal Then
                                       ' Stopping first means a later tick can't answer this
                                       ' dialog again or a dialog opened by the next click.
                                       T.Stop()
                                       Answered = True
                                       ' File dialogs have no msgbox_text field; the ?. then
                                       ' leaves Said as Nothing.
                                       Said = TryCast(F.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(F), String)
                                       If Path Is Nothing Then
                                           F.Close()
                                       Else
                                           ' This needs the focused control to be the name box and
                                           ' the form to have an AcceptButton.
                                           F.ActiveControl.Text = Path
                                           F.AcceptButton.PerformClick()
                                       End If
                                       Exit Sub
                                   End If
                               Next
                           End Sub
        T.Start()
    End Sub

    <Fact>
    Public Sub MainWindowStarts()
        Using F As New Main()
            F.Show()
            Assert.Equal("DesktopVoc桌面背单词新旧词库转换器1.0", F.Text)
            Assert.Equal(New Drawing.Size(16, 16), F.Icon.Size)
        End Using
        ' The program itself starts the form through My.Application and keeps running.
        Dim P As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DesktopVocConverter.exe") & """") With {
            .UseShellExecute = False, .RedirectStandardError = True})
        ' False means the process was still running after four seconds. Empty standard error after
        ' the kill means it printed no exception.
        Assert.False(P.WaitForExit(4000))
        P.Kill()
        Assert.Equal("", P.StandardError.ReadToEnd())
    End Sub

    <Fact>
    Public Sub Btn1PicksTheOldList()
        Using F As New Main()
            F.Show()
            ' Cancelling the dialog must leave TextBox1 empty.
            Answer(Nothing)
            F.Btn1.PerformClick()
            Assert.True(Answered)
            Assert.Equal("", F.TextBox1.Text)
            ' GetTempFileName creates the file, so the Open dialog accepts an existing path.
            Dim P As String = Path.GetTempFileName()
            Answer(P)
            F.Btn1.PerformClick()
            Assert.Equal(P, F.TextBox1.Text)
            Assert.Equal(P, F.InPath)
        End Using
    End Sub

    <Fact>
    Public Sub Btn2PicksTheNewListPath()
        Using F As New Main()
            F.Show()
            ' The save target does not need to exist.
            Dim P As String = Path.Combine(Path.GetTempPath(), "new.voc")
            Answer(P)
            F.Btn2.PerformClick()
            Assert.Equal(P, F.TextBox2.Text)
            Assert.Equal(P, F.OutPath)
        End Using
    End Sub

    <Fact>
    Public Sub Btn3ConvertsTheListOrAsksForBothPaths()
        Dim Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Dir)
        Using F As New Main()
            F.Show()
            F.InPath = Path.Combine(Dir, "old.voc")
            ' For example, "[5kAt]" is expected to become "「ˈkæt」". The output must begin with FF
            ' FE and be UTF-16 little-endian, with each line ending in Environment.NewLine.
            File.WriteAllText(F.InPath, "cat [5kAt]" & vbCrLf & "thing [WIN]" & vbCrLf, Encoding.GetEncoding(0))
            F.OutPath = Path.Combine(Dir, "new.voc")
            ' This longer old content checks that the new file replaces it entirely.
            File.WriteAllText(F.OutPath, "an older and longer list, to be replaced")
            Answer(Nothing)
            F.Btn3.PerformClick()
            Assert.Equal("转换成功！", Said)
            Dim Bytes As Byte() = File.ReadAllBytes(F.OutPath)
            Assert.Equal(New Byte() {&HFF, &HFE}, Bytes.Take(2))
            Assert.Equal("cat 「ˈkæt」" & Environment.NewLine & "thing 「θIŋ」" & Environment.NewLine, Encoding.Unicode.GetString(Bytes, 2, Bytes.Length - 2))

            ' With a path missing, it asks for both and writes nothing.
            F.InPath = Path.Combine(Dir, "missing.voc")
            F.OutPath = Path.Combine(Dir, "none.voc")
            Answer(Nothing)
            F.Btn3.PerformClick()
            Assert.Equal("请选择输入及输出词库的路径！", Said)
            F.InPath = Path.Combine(Dir, "old.voc")
            F.OutPath = Nothing
            Answer(Nothing)
            F.Btn3.PerformClick()
            Assert.True(Answered)
            ' Only old.voc and new.voc remain, so neither none.voc nor any other output was
            ' created.
            Assert.Equal(2, Directory.GetFiles(Dir).Length)

            ' A list that can't be written or read is reported as a failure, not as success.
            F.OutPath = Path.Combine(Dir, "no folder", "new.voc")
            Answer(Nothing)
            F.Btn3.PerformClick()
            Assert.StartsWith("转换失败：", Said)
            F.OutPath = Path.Combine(Dir, "other.voc")
            ' FileShare.None stops the converter from reading the input while this lock is held.
            Using Lock As New FileStream(F.InPath, FileMode.Open, FileAccess.Read, FileShare.None)
                Answer(Nothing)
                F.Btn3.PerformClick()
            End Using
            Assert.StartsWith("转换失败：", Said)
            Assert.Equal(2, Directory.GetFiles(Dir).Length)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertMapsEachCodeAndLeavesTheRest()
        Using F As New Main()
            ' Each listed code maps to one character, and the square brackets become 「」.
            Assert.Equal("「ˈæɑɔəʃŋʌɔðʒθ」", F.Convert("[5ABCEFNQRTVW]"))
            ' Lowercase letters, unlisted capitals, other digits and punctuation pass through
            ' unchanged.
            Assert.Equal("abc xyz DGZ 7,;", F.Convert("abc xyz DGZ 7,;"))
        End Using
    End Sub
End Class
