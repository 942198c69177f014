' WScript.Shell の代用（スタブ）: Windows の WScript.Shell はこの環境にないため、CreateObject("WScript.Shell")
' がこのクラスを作る。Form1.messagebox が呼ぶ Popup だけを持つ。
<System.Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WScriptShell
    ''' <summary>
    ''' 小さなモーダル画面に title と text を表示し、seconds 秒たつかボタンが押されると閉じる。
    ''' 時間切れなら -1、ボタンなら 1 を返す。
    ''' </summary>
    Public Function Popup(ByVal text As String, ByVal seconds As Integer, ByVal title As String, ByVal type As Integer) As Integer
        Using f As New Form, l As New Label, b As New Button, t As New Timer
            f.Text = title
            f.AutoSize = True
            f.AutoSizeMode = AutoSizeMode.GrowAndShrink
            f.StartPosition = FormStartPosition.CenterScreen
            l.Text = text
            l.AutoSize = True
            l.Location = New Point(12, 12)
            ' WScript.Shell picks buttons and icon from type; this stub ignores type and shows one
            ' OK button.
            b.Text = "OK"
            b.DialogResult = DialogResult.OK
            b.Location = New Point(12, l.PreferredHeight + 24)
            f.Controls.Add(l)
            f.Controls.Add(b)
            f.AcceptButton = b
            '時間切れで閉じる
            t.Interval = seconds * 1000
            AddHandler t.Tick, Sub() f.Close()
            t.Start()
            If f.ShowDialog() = DialogResult.OK Then
                Return 1
            End If
            Return -1
        End Using
    End Function
End Class
