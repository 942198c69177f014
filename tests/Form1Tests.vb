''' <summary>
''' Form1 の仕事を、プログラムが作る既定の Form1（My.Forms）のボタンとメニューから試す。
''' ダイアログには Answerer がタイマーから答える。
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own random folder.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Sibling folder used as move target and for the wav file; Dispose deletes both.
    ''' </summary>
    Private ReadOnly other As String = folder & "-other"

    Public Sub New()
        Directory.CreateDirectory(folder)
        Directory.CreateDirectory(other)
        ' Two PDFs and one text file, so the expected lists also check that non-PDF files are left
        ' out.
        File.WriteAllText(Path.Combine(folder, "a.pdf"), "%PDF-1.4")
        File.WriteAllText(Path.Combine(folder, "b.pdf"), "%PDF-1.4")
        File.WriteAllText(Path.Combine(folder, "memo.txt"), "memo")
        ' My.Settings is shared by the whole process, so every test resets the folder and notice
        ' mode before its own changes and before Form1 is created.
        My.Settings.faxfolderpath = folder
        My.Settings.a = ""
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reading the default instance creates a new Form1 when the old one was cleared or
        ' disposed.
        Dim form = My.MyProject.Forms.Form1
        ' Stopping runs under an Answerer so that any message it opens is answered and the click
        ' cannot hang.
        Using New Answerer()
            form.監視終了ToolStripMenuItem.PerformClick()
        End Using
        ' Mono の NotifyIcon は components に入らないので、フォームを捨てる前に放す。
        form.NotifyIcon1.Dispose()
        ' Setting the default instance to Nothing disposes it, so the next test reads a fresh
        ' Form1.
        My.MyProject.Forms.Form1 = Nothing
        Directory.Delete(folder, True)
        Directory.Delete(other, True)
    End Sub

    ''' <summary>Form1 を表示し、起動時のメッセージに答える。</summary>
    Private Function Start() As Form1
        ' Show runs Form1's load, whose startup message the Answerer answers with OK so Show can
        ' return.
        Using New Answerer()
            My.MyProject.Forms.Form1.Show()
        End Using
        Return My.MyProject.Forms.Form1
    End Function

    ''' <summary>条件が満たされるまで（最長 seconds 秒）メッセージを処理する。</summary>
    Private Shared Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        ' DoEvents lets watcher events, timers and the Answerer's ticks run on this thread; on
        ' timeout the condition's last value is returned, not an error, so Pump(Function() False,
        ' n) just runs the loop for n seconds.
        Dim limit = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    Private Shared Function Items(ByVal form As Form1) As String()
        ' Sorted copy, so asserts don't depend on the list's own order.
        Return form.ListBox1.Items.Cast(Of String).OrderBy(Function(s) s).ToArray()
    End Function

    Private Shared Function ChooseFolder(ByVal target As String) As Action(Of Form)
        Return Sub(f)
                   ' Takes the FolderBrowserDialog behind the dialog form from its private field
                   ' owner and sets the path as if it had been picked.
                   Dim dialog = CType(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FolderBrowserDialog)
                   dialog.SelectedPath = target
                   Answerer.Press(f, "OK")
               End Sub
    End Function

    Private Shared Function TypeAnswer(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   ' First TextBox in depth-first order, then OK.
                   Answerer.Controls(Of TextBox)(f).First().Text = text
                   Answerer.Press(f, "OK")
               End Sub
    End Function

    <Fact>
    Public Sub StartWithoutFolderAsksForSettingAndWithFolderWatches()
        ' Empty path: the user is told to set a folder, and both start controls stay disabled.
        My.Settings.faxfolderpath = ""
        Using answers As New Answerer()
            My.MyProject.Forms.Form1.Show()
            Assert.Equal({"「設定」ボタンで監視するフォルダを指定してください"}, answers.Seen)
        End Using
        Assert.False(My.MyProject.Forms.Form1.Button1.Enabled)
        Assert.False(My.MyProject.Forms.Form1.監視開始ToolStripMenuItem.Enabled)

        ' 保存したフォルダが見つからなければ、知らせて監視せずに開き、監視開始は押せるまま。
        My.MyProject.Forms.Form1 = Nothing
        My.Settings.faxfolderpath = folder & "-missing"
        Using answers As New Answerer()
            My.MyProject.Forms.Form1.Show()
            Assert.Equal({"監視するフォルダ「" & folder & "-missing」が見つかりません。"}, answers.Seen)
        End Using
        Assert.True(My.MyProject.Forms.Form1.Button1.Enabled)

        My.MyProject.Forms.Form1 = Nothing
        My.Settings.faxfolderpath = folder
        Using answers As New Answerer()
            My.MyProject.Forms.Form1.Show()
            Assert.Equal({"監視を開始しました。"}, answers.Seen)
        End Using
        ' memo.txt is absent from the list.
        Assert.Equal({"a.pdf", "b.pdf"}, Items(My.MyProject.Forms.Form1))
    End Sub

    <Fact>
    Public Sub StartWatchingListsPdfsAndSecondStartDoesNothing()
        Dim form = Start()
        Using New Answerer()
            ' Start already began watching, so it is stopped first to test Button1 starting it.
            form.Button2.PerformClick()
        End Using
        Using answers As New Answerer()
            form.Button1.PerformClick()
            Assert.Equal({"監視を開始しました。"}, answers.Seen)
        End Using
        Assert.Equal({"a.pdf", "b.pdf"}, Items(form))
        ' Watching shows as a GreenYellow Button1 and a checked start menu item.
        Assert.Equal(Color.GreenYellow, form.Button1.BackColor)
        Assert.True(form.監視開始ToolStripMenuItem.Checked)
        Assert.False(form.監視終了ToolStripMenuItem.Checked)

        ' A second start while watching must open no dialog at all.
        Using answers As New Answerer()
            form.監視開始ToolStripMenuItem.PerformClick()
            Assert.Empty(answers.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub StopReleasesWatcherAndClearsListThenStartsAgain()
        Dim form = Start()
        form.ListBox1.SetSelected(0, True)
        Using answers As New Answerer()
            form.Button2.PerformClick()
            Assert.Equal({"監視を終了しました。"}, answers.Seen)
        End Using
        Assert.Empty(form.ListBox1.Items)
        Assert.False(form.監視開始ToolStripMenuItem.Checked)

        Using answers As New Answerer()
            ' c.pdf is written while stopped; a second stop must be silent, and one second of
            ' pumping gives any watcher event time to arrive, so an empty list shows the watcher
            ' was released.
            File.WriteAllText(Path.Combine(folder, "c.pdf"), "%PDF-1.4")
            form.監視終了ToolStripMenuItem.PerformClick()
            Pump(Function() False, 1)
            Assert.Empty(answers.Seen)
        End Using
        Assert.Empty(form.ListBox1.Items)

        Using New Answerer()
            form.Button1.PerformClick()
        End Using
        ' Restarting lists c.pdf, so the list is read again from the folder.
        Assert.Equal({"a.pdf", "b.pdf", "c.pdf"}, Items(form))
    End Sub

    <Fact>
    Public Sub NewPdfRefreshesListPlaysSoundAndPopsUpUntilTimeout()
        Dim wav = Path.Combine(other, "fax.wav")
        Using w As New BinaryWriter(File.Create(wav))
            ' Minimal PCM WAVE: 44-byte header and 8000 zero bytes, one second of 8-bit mono at
            ' 8000 Hz; byte rate 8000 × 1 × 1 = 8000, RIFF size 36 + 8000 = file length 8044 minus
            ' 8.
            w.Write("RIFF".ToCharArray()) : w.Write(36 + 8000) : w.Write("WAVEfmt ".ToCharArray())
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8))
            w.Write("data".ToCharArray()) : w.Write(8000) : w.Write(New Byte(7999) {})
        End Using
        My.Settings.a = "web"
        My.Settings.voice = wav
        ' The test expects played sound to appear in this file; deleting it first means a
        ' non-empty file later comes from this test.
        Dim sound = "/tmp/fax-sound.raw"
        File.Delete(sound)
        Dim form = Start()

        ' The first dialog is left open by an action that returns at once, so the popup must close
        ' by its own timeout; later dialogs get OK.
        Using answers As New Answerer(Sub(f) Return)
            File.WriteAllText(Path.Combine(folder, "memo2.txt"), "memo")
            ' A non-PDF file must bring no notice within one second.
            Pump(Function() False, 1)
            Assert.Empty(answers.Seen)

            Dim clock = Diagnostics.Stopwatch.StartNew()
            File.WriteAllText(Path.Combine(folder, "c.pdf"), "%PDF-1.4")
            ' The wait ends when the tray balloon title becomes ●.
            Assert.True(Pump(Function() form.NotifyIcon1.BalloonTipTitle = "●"))
            ' At least 3.5 s from writing c.pdf, which fits the popup closing on its timer rather
            ' than being answered.
            Assert.InRange(clock.Elapsed.TotalSeconds, 3.5, 9)
            Assert.Equal({"新着FAX「c.pdf」を受信ました。"}, answers.Seen)
        End Using
        Assert.Equal({"a.pdf", "b.pdf", "c.pdf"}, Items(form))
        ' Sound is checked after the popup, polling up to 10 s for a non-empty file.
        Assert.True(Pump(Function() File.Exists(sound) AndAlso New FileInfo(sound).Length > 0))

        ' wav ファイルがなくなっていても、音なしで知らせる。
        My.Settings.voice = Path.Combine(other, "missing.wav")
        Using answers As New Answerer()
            File.WriteAllText(Path.Combine(folder, "d.pdf"), "%PDF-1.4")
            ' Wait for the first notice, then one more second so a second dialog, such as a
            ' complaint about the wav, would be caught.
            Pump(Function() answers.Seen.Count = 1)
            Pump(Function() False, 1)
            Assert.Equal({"新着FAX「d.pdf」を受信ました。"}, answers.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub OutsideRenameAndDeleteAreFollowed()
        Dim form = Start()
        Using answers As New Answerer()
            ' Mono の FileSystemWatcher は名前の変更を Deleted と Created で知らせるので、一覧が追うことを見る。
            File.Move(Path.Combine(folder, "a.pdf"), Path.Combine(folder, "z.pdf"))
            Assert.True(Pump(Function() Items(form).SequenceEqual({"b.pdf", "z.pdf"})))
            File.Delete(Path.Combine(folder, "b.pdf"))
            Assert.True(Pump(Function() Items(form).SequenceEqual({"z.pdf"})))

            ' Renamed は、プログラムの watcher からそのまま起こす。
            answers.Seen.Clear()
            Dim watcher = GetType(Form1).GetField("watcher", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
            ' OnRenamed is protected, so reflection raises Renamed with name z.pdf and old name
            ' a.pdf.
            GetType(FileSystemWatcher).GetMethod("OnRenamed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(watcher, {New RenamedEventArgs(WatcherChangeTypes.Renamed, folder, "z.pdf", "a.pdf")})
            ' Seen was cleared before the call, so a count of one is the Renamed notice alone.
            Assert.True(Pump(Function() answers.Seen.Count = 1))
            Assert.Equal("ファイル名が変更されました。" & vbCrLf & "変更前 「a.pdf」⇒◎変更後「z.pdf」", answers.Seen(0))
        End Using
    End Sub

    <Fact>
    Public Sub PreviewStartsTimerThatClearsIt()
        Dim form = Start()
        ' Selecting an item starts Timer1 at 30000 ms; the interval is then cut to 100 ms so the
        ' tick that stops it comes quickly.
        form.ListBox1.SetSelected(1, True)
        Assert.True(form.Timer1.Enabled)
        Assert.Equal(30000, form.Timer1.Interval)
        form.Timer1.Interval = 100
        Assert.True(Pump(Function() Not form.Timer1.Enabled))
    End Sub

    <Fact>
    Public Sub MoveMovesSelectedFilesUnlessCancelled()
        Dim form = Start()
        form.ListBox1.SetSelected(0, True)
        form.ListBox1.SetSelected(1, True)
        ' Cancel on the folder dialog must leave both files in place.
        Using New Answerer(Sub(f) Answerer.Press(f, "Cancel"))
            form.移動ToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal({"a.pdf", "b.pdf"}, Items(form))

        form.ListBox1.SetSelected(0, True)
        form.ListBox1.SetSelected(1, True)
        Using New Answerer(ChooseFolder(other))
            form.移動ToolStripMenuItem.PerformClick()
        End Using
        Assert.Empty(form.ListBox1.Items)
        Assert.True(File.Exists(Path.Combine(other, "a.pdf")) AndAlso File.Exists(Path.Combine(other, "b.pdf")))

        ' 二つ目が移し先にあって移せず、メッセージの間に監視の知らせで一覧が作り直されても、三つ目は移る。
        For Each name In {"c.pdf", "d.pdf", "e.pdf"}
            File.WriteAllText(Path.Combine(folder, name), "%PDF-1.4")
        Next
        Using New Answerer()
            ' Two seconds of pumping let the watcher's notices for c, d and e arrive and rebuild
            ' the list.
            Pump(Function() False, 2)
        End Using
        ' Items(1) is the second entry in list order; a file of that name is put in other so that
        ' its move fails.
        Dim kept = CStr(form.ListBox1.Items(1))
        File.WriteAllText(Path.Combine(other, kept), "")
        For i = 0 To 2
            form.ListBox1.SetSelected(i, True)
        Next
        Using New Answerer(ChooseFolder(other))
            form.移動ToolStripMenuItem.PerformClick()
            Pump(Function() False, 1)
        End Using
        ' Only the file whose move failed remains listed.
        Assert.Equal({kept}, Items(form))
    End Sub

    <Fact>
    Public Sub RenameTakesAnswerAndEmptyAnswerKeepsName()
        File.WriteAllText(Path.Combine(folder, "d.pdf"), "%PDF-1.4")
        Dim form = Start()
        form.ListBox1.SetSelected(0, True)
        ' An empty answer keeps a.pdf.
        Using New Answerer(TypeAnswer(""))
            form.名前の変更ToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal({"a.pdf", "b.pdf", "d.pdf"}, Items(form))

        form.ListBox1.SetSelected(0, True)
        Using New Answerer(TypeAnswer("c.pdf"))
            form.名前の変更ToolStripMenuItem.PerformClick()
            ' Checked before any pumping, so the rename itself must update the list, not a watcher
            ' event.
            Assert.Equal({"b.pdf", "c.pdf", "d.pdf"}, Items(form))
            Pump(Function() False, 1)
        End Using
        Assert.True(File.Exists(Path.Combine(folder, "c.pdf")))

        ' 三つを選ぶと、入力ボックスの間に監視の知らせで一覧が作り直されても、三つとも変わる。
        Dim names As New Queue(Of String)({"x.pdf", "y.pdf", "z.pdf"})
        ' Dialogs with a text box are InputBoxes and take the next name; others get OK.
        Dim answer As Action(Of Form) = Sub(f) If Answerer.Controls(Of TextBox)(f).Any() Then TypeAnswer(names.Dequeue())(f) Else Answerer.Press(f, "OK")
        For i = 0 To 2
            form.ListBox1.SetSelected(i, True)
        Next
        ' Nine copies only limit how many dialogs use this action; any later one gets OK by
        ' default.
        Using New Answerer(Enumerable.Repeat(answer, 9).ToArray())
            form.名前の変更ToolStripMenuItem.PerformClick()
            ' All three entries, b.pdf, c.pdf and d.pdf at this point, are selected, so none of
            ' the old names may remain.
            Assert.Equal({"x.pdf", "y.pdf", "z.pdf"}, Items(form))
            Pump(Function() False, 1)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesSelectedFile()
        Dim form = Start()
        form.ListBox1.SetSelected(0, True)
        Using New Answerer()
            form.削除ToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal({"b.pdf"}, Items(form))
        ' The file must be gone from disk too, not just from the list.
        Assert.False(File.Exists(Path.Combine(folder, "a.pdf")))
    End Sub

    <Fact>
    Public Sub HideAndShowFromButtonFormAndTray()
        Dim form = Start()
        form.Button3.PerformClick()
        Assert.False(form.Visible)
        ' NotifyIcon's double-click handler is protected and is reached by reflection; each call
        ' toggles visibility.
        Dim doubleClick = GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        doubleClick.Invoke(form.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.True(form.Visible)
        doubleClick.Invoke(form.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.False(form.Visible)
        form.フォーム再表示ToolStripMenuItem.PerformClick()
        Assert.True(form.Visible)
        ' A double-click on the form itself hides it.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {EventArgs.Empty})
        Assert.False(form.Visible)
    End Sub

    <Fact>
    Public Sub TrayExitAsksAndNoKeepsRunningHidden()
        My.Settings.faxfolderpath = ""
        Dim form = Start()
        ' Empty folder, so Start meets only the settings prompt.
        form.ContextMenuStrip2.Show(form, Point.Empty)
        ' キャンセル must close the tray menu.
        form.キャンセルToolStripMenuItem.PerformClick()
        Assert.False(form.ContextMenuStrip2.Visible)

        Using answers As New Answerer(Sub(f) Answerer.Press(f, "No"))
            form.終了ToolStripMenuItem.PerformClick()
            Assert.Equal({"終了しますか？"}, answers.Seen)
        End Using
        ' No keeps the form alive but hidden.
        Assert.False(form.IsDisposed)
        Assert.False(form.Visible)

        Using answers As New Answerer(Sub(f) Answerer.Press(f, "Yes"))
            form.終了ToolStripMenuItem.PerformClick()
            ' Yes is followed by a bye message, answered with OK by default, before the form is
            ' disposed.
            Assert.Equal({"終了しますか？", "bye"}, answers.Seen)
        End Using
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub SettingsSaveStoresThemAndEnablesStart()
        My.Settings.faxfolderpath = ""
        Dim form = Start()
        form.Button5.PerformClick()
        ' Button5 shows Form2 modeless, since PerformClick returns, and disables Form1 meanwhile.
        Dim settings = My.MyProject.Forms.Form2
        Assert.True(settings.Visible)
        Assert.False(form.Enabled)
        Using New Answerer(ChooseFolder(folder))
            settings.Button1.PerformClick()
        End Using
        settings.RadioButton2.Checked = True
        settings.TextBox2.Text = Path.Combine(other, "fax.wav")
        ' Save closes the modeless Form2, which disposes it.
        settings.Button3.PerformClick()

        Assert.True(settings.IsDisposed)
        Assert.True(form.Enabled)
        Assert.True(form.監視開始ToolStripMenuItem.Enabled)
        ' Reload reads the stored file, so the values checked are those Save wrote, not only the
        ' ones in memory.
        My.Settings.Reload()
        Assert.Equal({folder, "beep", Path.Combine(other, "fax.wav")}, {My.Settings.faxfolderpath, My.Settings.a, My.Settings.voice})
        Using New Answerer()
            ' Button1 now starts watching the saved folder.
            form.Button1.PerformClick()
        End Using
        Assert.Equal({"a.pdf", "b.pdf"}, Items(form))
    End Sub

    <Fact>
    Public Sub SettingsClosedUnsavedOrCancelledChangeNothing()
        ' beep must appear as RadioButton2 checked.
        My.Settings.a = "beep"
        Dim form = Start()
        form.Button5.PerformClick()
        Dim settings = My.MyProject.Forms.Form2
        Assert.True(settings.RadioButton2.Checked)
        ' A cancelled folder dialog leaves TextBox1 at the current path.
        Using New Answerer(Sub(f) Answerer.Press(f, "Cancel"))
            settings.Button1.PerformClick()
        End Using
        Assert.Equal(folder, settings.TextBox1.Text)
        settings.RadioButton1.Checked = True
        settings.Close()

        ' Closing without Save leaves the changed radio button unsaved and still enables Form1.
        Assert.True(form.Enabled)
        Assert.Equal({folder, "beep"}, {My.Settings.faxfolderpath, My.Settings.a})
    End Sub
End Class
