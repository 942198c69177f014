''' <summary>
''' Settings dialog for the watched folder, the wav path and the notice mode, all kept in
''' My.Settings. On load it copies the saved values into its controls, and the save button writes
''' them back, saves, calls Form1.formreload and closes. The notice mode is stored as "web", "beep"
''' or empty and is shown as one of three radio buttons. Saving a non-empty folder also turns
''' Form1's start controls back on if they were off.
''' </summary>
Public Class Form2
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '現在の設定を表示する。
        Me.TextBox1.Text = My.Settings.faxfolderpath
        Me.TextBox2.Text = My.Settings.voice
        If My.Settings.a = "web" Then
            Me.RadioButton1.Checked = True
        ElseIf My.Settings.a = "beep" Then
            Me.RadioButton2.Checked = True
        Else
            ' Any stored value other than "web" or "beep", empty included, selects the third
            ' button.
            Me.RadioButton3.Checked = True
        End If
    End Sub
    'フォルダの参照ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim folder As String = Form1.folderselectdialog()
        ' 空文字はダイアログのキャンセルなので、何も変えない。
        If folder <> "" Then
            Me.TextBox1.Text = folder
        End If
    End Sub
    'wavファイルの参照ボタン
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Me.OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Me.TextBox2.Text = Me.OpenFileDialog1.FileName
        End If
    End Sub
    '保存ボタン
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        My.Settings.faxfolderpath = Me.TextBox1.Text
        My.Settings.voice = Me.TextBox2.Text
        If Me.RadioButton1.Checked Then
            My.Settings.a = "web"
        ElseIf Me.RadioButton2.Checked Then
            My.Settings.a = "beep"
        Else
            ' An empty string saved here is read back on load as the third button.
            My.Settings.a = ""
        End If
        My.Settings.Save()
        Form1.formreload()
        ' フォルダ未設定で無効にされた監視開始を、フォルダが保存されたら使えるようにする。
        If My.Settings.faxfolderpath <> "" AndAlso Not Form1.監視開始ToolStripMenuItem.Enabled Then
            Form1.Button1.Enabled = True
            Form1.監視開始ToolStripMenuItem.Enabled = True
        End If
        ' Closing raises FormClosed, which enables Form1 again.
        Me.Close()
    End Sub
    Private Sub Form2_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' どう閉じても Form1 を使えるように戻す。
        Form1.Enabled = True
    End Sub
End Class
