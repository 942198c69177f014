''' <summary>
''' Watches one folder for PDF files and keeps a list box of their names in step with it, alerting
''' with a sound, a timed popup and a tray balloon when a new file appears. The folder path and
''' sound file come from My.Settings into the faxfolder and merody fields. kanshi_start builds the
''' FileSystemWatcher and kanshi_end disposes of it, and the start and stop handlers treat watcher
''' being Nothing as "not watching". Selecting a name previews the file in WebBrowser1 and starts
''' Timer1, whose tick blanks the preview. Move, rename and delete first blank the preview, act on
''' names joined to faxfolder, and then rebuild the list.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Nothing while no folder is being watched; the start and stop handlers test this instead of
    ''' keeping a separate flag.
    ''' </summary>
    Dim watcher As System.IO.FileSystemWatcher = Nothing
    Dim faxfolder As String
    Dim merody As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '保存したフォルダを呼び出す。未選択ならメッセージで設定ボタンを促す。

        If My.Settings.faxfolderpath = "" Then
            ' With no saved folder there is nothing to watch, so both ways of starting are
            ' disabled and no watcher is created.
            MsgBox("「設定」ボタンで監視するフォルダを指定してください")
            Me.Button1.Enabled = False
            Me.監視開始ToolStripMenuItem.Enabled = False
        Else
            faxfolder = My.Settings.faxfolderpath
            merody = My.Settings.voice
            ' Watching starts automatically at load when a folder was saved; if that folder is
            ' missing, kanshi_start only shows a message.
            kanshi_start()
        End If

        'タイマー１の間隔設定ミリ秒 3秒×10
        Me.Timer1.Interval = 30000
    End Sub
    ''' <summary>
    ''' Only a close started by the user asks for confirmation, and that includes Me.Close from the
    ''' tray menu; other close reasons skip the prompt.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        If e.CloseReason = CloseReason.UserClosing Then

            If MsgBox("終了しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Me.WebBrowserclear()
                ' Disposing the tray icon removes it from the notification area at once, rather
                ' than leaving it there until the pointer passes over it.
                Me.NotifyIcon1.Dispose()

                MsgBox("bye")
            Else
                '終了をキャンセルする

                e.Cancel = True

                'Form1を表示しない
                Me.Visible = False
            End If

        End If

    End Sub
    ''' <summary>
    ''' The form is brought back by double-clicking the tray icon or through the tray menu.
    ''' </summary>
    Private Sub Form1_DoubleClick() Handles Me.DoubleClick
        Me.Visible = False
    End Sub
    ''' <summary>
    ''' A running watcher is moved to the new folder and the list follows it.
    ''' </summary>
    Public Sub formreload()
        'フォームに変更が合ったら初期化。
        faxfolder = My.Settings.faxfolderpath
        merody = My.Settings.voice
        ' When no watcher is running, only the fields change, and the next kanshi_start uses the
        ' new faxfolder.
        If watcher IsNot Nothing Then
            watcher.Path = faxfolder
            Me.filelistrenew(faxfolder)
        End If
    End Sub

    '開始ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '設定 ⇒ すでに監視されている？
        If watcher IsNot Nothing Then
        Else
            kanshi_start()
        End If
    End Sub
    '終了ボタン
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '設定 ⇒ 監視していた場合、監視終了
        If watcher Is Nothing Then

        Else
            kanshi_end()
            ' kanshi_end does not reset button colours, so each caller does it.
            Me.Button1.BackColor = Color.LightCyan
            Me.Button2.BackColor = Color.LightCyan
        End If

    End Sub
    '隠すボタン
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' フォームを隠す。
        Me.Visible = False
    End Sub
    'アプリケーション終了ボタン
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'アプリケーションを終了する

        'フォームの終了
        Me.WebBrowserclear()
        Me.NotifyIcon1.Dispose()
        MsgBox("bye")
        End
    End Sub
    '設定ボタン
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '設定画面を表示
        Form2.Enabled = True
        Form2.Show()
        ' Form1 takes no input while the settings form is open.
        Me.Enabled = False
    End Sub
    Private Sub kanshi_start()
        '監視を開始する
        'フォルダが見つからない（ネットワークドライブが未接続など）ときは知らせて、監視しない。
        If Not System.IO.Directory.Exists(faxfolder) Then
            MsgBox("監視するフォルダ「" & faxfolder & "」が見つかりません。")
            Exit Sub
        End If

        watcher = New System.IO.FileSystemWatcher

        '監視するフォルダを設定
        watcher.Path = faxfolder
        'すべてのファイルを監視するときはFilterプロパティに""(空文字)を指定する
        watcher.Filter = "*.pdf"
        ' The list is filled before events are enabled, so it starts out matching the folder.
        Me.filelistrenew(faxfolder)
        '監視する変更点を設定
        watcher.NotifyFilter =
                    System.IO.NotifyFilters.FileName Or
                    System.IO.NotifyFilters.DirectoryName Or
                    System.IO.NotifyFilters.LastWrite Or
                    System.IO.NotifyFilters.LastAccess
        'サブディレクトリも監視対象にするか
        watcher.IncludeSubdirectories = False
        ' Marshals watcher events onto the form's UI thread, so the handlers can update ListBox1
        ' and NotifyIcon1 directly.
        watcher.SynchronizingObject = Me
        'イベントハンドラの追加
        AddHandler watcher.Changed, New System.IO.FileSystemEventHandler(AddressOf watcher_Changed)
        ' Changed, Created and Deleted share one handler, which tells them apart by ChangeType.
        AddHandler watcher.Created, New System.IO.FileSystemEventHandler(AddressOf watcher_Changed)
        AddHandler watcher.Deleted, New System.IO.FileSystemEventHandler(AddressOf watcher_Changed)
        AddHandler watcher.Renamed, New System.IO.RenamedEventHandler(AddressOf watcher_Renamed)
        '監視を開始する
        watcher.EnableRaisingEvents = True
        '監視開始

        Console.WriteLine("監視を開始しました。")
        MsgBox("監視を開始しました。")

        'カラーを開始色へ変更
        Me.Button1.Enabled = False
        Me.Button2.Enabled = True
        Me.監視開始ToolStripMenuItem.Checked = True
        Me.監視終了ToolStripMenuItem.Checked = False
        Me.Button1.BackColor = Color.GreenYellow
        Me.Button2.BackColor = Color.LightCyan

    End Sub
    ''' <summary>
    ''' Callers must make sure watcher is not Nothing before calling this.
    ''' </summary>
    Private Sub kanshi_end()
        '監視を解除する
        'exitボタン
        watcher.EnableRaisingEvents = False
        ' Events are switched off before Dispose so that no handler runs against a watcher that is
        ' being torn down.
        watcher.Dispose()
        ' Resetting to Nothing lets the start handlers create a fresh watcher later.
        watcher = Nothing

        '監視終了
        Console.WriteLine("監視を終了しました。")
        MsgBox("監視を終了しました。")

        'カラーを終了色へ変更
        Me.Button1.Enabled = True
        Me.Button2.Enabled = False
        Me.WebBrowserclear()
        Me.ListBox1.Items.Clear()
        Me.監視開始ToolStripMenuItem.Checked = False
        Me.監視終了ToolStripMenuItem.Checked = True
    End Sub
    Private Sub watcher_Changed(ByVal source As Object, ByVal e As System.IO.FileSystemEventArgs)
        Select Case e.ChangeType


            ' Only creation and deletion are acted on; a Changed event matches no case and is
            ' ignored.
            Case System.IO.WatcherChangeTypes.Created
                '変更があった時
                filelistrenew(faxfolder)
                Me.soundstart()
                ' The popup blocks for up to four seconds, so the balloon below appears after it
                ' is answered or times out.
                Me.messagebox("新着FAX「" + e.Name + "」を受信ました。")
                Me.NotifyIcon1.BalloonTipIcon = ToolTipIcon.None ' ToolTipIcon.Error　エラー時のアイコン変更。
                Me.NotifyIcon1.BalloonTipTitle = "●"
                Me.NotifyIcon1.BalloonTipText = "F" & vbCrLf & "A" & vbCrLf & "X" & vbCrLf & "を" & vbCrLf & "受" & vbCrLf & "信" & vbCrLf & "し" & vbCrLf & "ま" & vbCrLf & "し" & vbCrLf & "た。"
                Me.NotifyIcon1.ShowBalloonTip(1000) 'バルーンヒント。
            Case System.IO.WatcherChangeTypes.Deleted

                ' With IncludeSubdirectories False, the directory of the deleted file is the
                ' watched folder itself.
                filelistrenew(System.IO.Path.GetDirectoryName(e.FullPath))

        End Select
    End Sub
    Private Sub watcher_Renamed(ByVal source As Object, ByVal e As System.IO.RenamedEventArgs)
        Me.messagebox("ファイル名が変更されました。" & vbCrLf & "変更前 「" & e.OldName & "」⇒◎変更後「" & e.Name & "」")
        filelistrenew(faxfolder)
    End Sub
    Public Sub WebBrowser1_show(ByVal filename As String)
        '選択されたファイルを表示する。


        WebBrowser1.Navigate(faxfolder & "\" & filename & "#toolbar=0")

        'タイマ1スタートさせる
        Timer1.Enabled = True
        ' Stopping and restarting resets the countdown, so each new selection gets the full 30
        ' seconds before Timer1_Tick blanks it.
        Timer1.Stop()
        Timer1.Start()
    End Sub
    Public Sub WebBrowserclear()
        WebBrowser1.Navigate("about:blank")
        ' DoEvents lets the navigation to the blank page run before ole32 is asked to unload COM
        ' libraries that are no longer in use.
        Application.DoEvents()
        CoFreeUnusedLibraries()
    End Sub


    ''' <summary>
    ''' The empty body is bound to the ole32 export at run time; ExactSpelling stops the runtime
    ''' from looking for A or W suffixed names.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("ole32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> Public Shared Sub CoFreeUnusedLibraries()
    End Sub
    ''' <summary>
    ''' Fires once 30 seconds after the last preview, then disables itself until WebBrowser1_show
    ''' restarts it.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'タイムアウトシタラタイマー中止とWEBブラウザクリア

        Timer1.Enabled = False
        Me.WebBrowserclear()
    End Sub
    'リストボックスの更新
    Public Sub filelistrenew(ByVal path)
        'ファイルリスト取得してリストボックスの更新
        Dim files As String() = System.IO.Directory.GetFiles(path, "*.pdf", System.IO.SearchOption.TopDirectoryOnly)
        'リストボックスへ表示
        Dim i As Integer
        For i = 0 To files.Length - 1
            ' Keeps only bare names, because every other method rebuilds full paths as faxfolder &
            ' "\" & name.
            files(i) = System.IO.Path.GetFileName(files(i))
        Next
        ' Clearing before AddRange means an empty folder leaves an empty list.
        Me.ListBox1.Items.Clear()
        Me.ListBox1.Items.AddRange(files)
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged


        Dim i As Integer
        For i = 0 To Me.ListBox1.SelectedItems.Count - 1
            Console.WriteLine(" {0}", ListBox1.SelectedItems(i))
        Next i
        ' Only SelectedItem, the first of a multiple selection, is previewed; the loop above only
        ' logs the others.
        If Me.ListBox1.SelectedItem Is Nothing OrElse CStr(Me.ListBox1.SelectedItem) = "" Then
            'なにもしない。
        Else
            WebBrowser1_show(Me.ListBox1.SelectedItem)
        End If

    End Sub

    ''' <summary>
    ''' Returns the chosen path, or "" if the dialog is cancelled. The dialog opens on faxfolder so
    ''' moves usually start near the watched folder.
    ''' </summary>
    Public Function folderselectdialog()
        'フォルダを指定するダイアログを設置する

        Dim fsd As New FolderBrowserDialog()
        'Description プロパティにダイアログの説明に表示する文字列を指定する
        fsd.Description = "フォルダを指定してください。"
        'ルートフォルダを指定する
        'デフォルトでDesktop
        fsd.RootFolder = Environment.SpecialFolder.Desktop
        '最初に選択するフォルダを指定する
        'RootFolder以下にあるフォルダである必要がある
        fsd.SelectedPath = faxfolder
        fsd.ShowNewFolderButton = True
        'ダイアログを表示する
        If fsd.ShowDialog(Me) = DialogResult.OK Then
            Return fsd.SelectedPath
        Else
            Return ""
        End If
    End Function

    Private Sub soundstart()
        '音声を読み込み再生
        merody = My.Settings.voice '設定
        ' Any value of setting a other than "web" or "beep" plays no sound, nor does a missing wav file.
        If My.Settings.a = "web" AndAlso System.IO.File.Exists(merody) Then
            ' Background mode returns immediately, so the popup and balloon are not held up by the
            ' sound.
            My.Computer.Audio.Play(merody, AudioPlayMode.Background)
        ElseIf My.Settings.a = "beep" Then
            Console.Beep()
        Else
        End If
    End Sub
    Public Sub messagebox(ByVal bun)
        'メッセージボックスを表示するスタンドアロン関数
        With CreateObject("WScript.Shell")
            ' Arguments to Popup: the message, a four-second timeout after which it closes on its
            ' own, the title, and 3 for Yes/No/Cancel buttons. The result is discarded.
            .Popup(bun, 4, "FAX格納通知ツール", 3)
        End With
    End Sub
    'コンテキストメニュー ＝　移動メニュー押下
    Private Sub 移動ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 移動ToolStripMenuItem.Click
        Dim folder
        folder = Me.folderselectdialog
        If folder Is "" Then
        Else

            'プレビューモードでそのファイルを開放している場合
            WebBrowserclear() ' ⇒ プレビューモードを開放
            'フォルダを指定してそこに移動

            Dim files() As String = Nothing
            ' メッセージの間に監視の知らせで一覧が作り直されるので、選択を先に写しておく。
            Dim selected As New ArrayList(ListBox1.SelectedItems)
            For i As Integer = 0 To selected.Count - 1
                ' files grows by one slot per selected name.
                ReDim Preserve files(i)
                '選択したファイル名を取得
                files(i) = selected(i)

                Try
                    ' Each file is moved on its own, so an IOException on one shows a message and
                    ' the loop goes on with the rest.
                    System.IO.File.Move(faxfolder & "\" & files(i), folder & "\" & files(i))
                Catch ex As IO.IOException
                    MsgBox("削除できませんでした。他のユーザー閲覧中。")
                End Try
            Next
        End If

        ' Runs even when the dialog was cancelled, which simply rebuilds the unchanged list.
        Me.filelistrenew(faxfolder)
    End Sub
    'コンテキストメニュー ＝　名前変更押下
    Private Sub 名前の変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 名前の変更ToolStripMenuItem.Click
        'プレビューモードでそのファイルを開放している場合
        Me.WebBrowserclear() ' ⇒ プレビューモードを開放


        Dim files() As String = Nothing
        ' 入力ボックスの間に監視の知らせで一覧が作り直されるので、選択を先に写しておく。
        Dim selected As New ArrayList(ListBox1.SelectedItems)
        For i As Integer = 0 To selected.Count - 1
            ReDim Preserve files(i)
            '選択したファイル名を取得
            files(i) = selected(i)

            Dim changename As String
            'inputboxで新しい名前を取り込む。
            changename = InputBox("変更後のファイル名を指定してください" & vbCrLf & "元のファイル名：" & files(i), "変更後のファイル名指定", files(i))
            ' InputBox returns "" both for Cancel and for an empty entry, and either one skips
            ' that file.
            If changename = "" Then
            Else
                Try
                    System.IO.File.Move(faxfolder & "\" & files(i), faxfolder & "\" & changename)
                Catch ex As IO.IOException
                    MsgBox(ex.ToString)

                    MsgBox("名前を変更できませんでした。他のユーザが使用中")
                End Try
            End If
        Next

        Me.filelistrenew(faxfolder)
    End Sub
    'コンテキストメニュー ＝　削除押下
    Private Sub 削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除ToolStripMenuItem.Click
        'プレビューモードでそのファイルを開放している場合
        Me.WebBrowserclear() ' ⇒ プレビューモードを開放

        Dim files() As String = Nothing
        ' メッセージの間に監視の知らせで一覧が作り直されるので、選択を先に写しておく。
        Dim selected As New ArrayList(ListBox1.SelectedItems)
        For i As Integer = 0 To selected.Count - 1
            ReDim Preserve files(i)
            '選択したファイル名を取得
            files(i) = selected(i)

            'ファイルを削除する
            Try

                ' File.Delete raises no error if the file is already gone, for example when
                ' someone else removed it while a message was showing.
                System.IO.File.Delete(faxfolder & "\" & files(i))

            Catch ex As IO.IOException
                MsgBox("ファイルを削除できませんでした。他のユーザが使用中")

            End Try
        Next

        '削除中に監視しているフォルダを消したらこまるのだけども

        Me.filelistrenew(faxfolder)
    End Sub
    'フォーム再表示 ＝ ダブルクリック
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Toggles the form, so the same double-click both hides it and brings it back.
        If Me.Visible = False Then
            Me.Visible = True
        Else
            Me.Visible = False
        End If

    End Sub
    'コンテキストメニュー ＝ 監視開始押下
    Private Sub 監視開始ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 監視開始ToolStripMenuItem.Click
        If watcher IsNot Nothing Then
        Else
            kanshi_start()

        End If
    End Sub
    'コンテキストメニュー ＝　監視終了
    Private Sub 監視終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 監視終了ToolStripMenuItem.Click
        If watcher Is Nothing Then

        Else
            kanshi_end()
            Me.Button1.BackColor = Color.LightCyan
            Me.Button2.BackColor = Color.LightCyan
            Me.監視開始ToolStripMenuItem.Checked = False
            Me.監視終了ToolStripMenuItem.Checked = True
        End If

    End Sub
    'コンテキストメニュー=終了
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        ' Goes through Form1_Closing with CloseReason.UserClosing, so the user gets the same
        ' confirmation as the window's close button.
        Me.Close()
    End Sub
    'コンテキストメニュー＝表示
    Private Sub フォーム再表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォーム再表示ToolStripMenuItem.Click
        Me.Visible = True
    End Sub

    'コンテキストメニュー キャンセル
    Private Sub キャンセルToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles キャンセルToolStripMenuItem.Click
        'キャンセル押下でメニューすぐ消える。
        Me.ContextMenuStrip2.Close()
    End Sub
    'メニューが終わらない
    Private Sub ContextMenuStrip2_MouseLeave() Handles ContextMenuStrip2.MouseLeave
        ' The tray menu closes as soon as the pointer leaves it, so it never stays open
        ' unattended.
        Me.ContextMenuStrip2.Close()
    End Sub
End Class
