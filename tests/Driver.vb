<Assembly: CollectionBehavior(DisableTestParallelization:=True, MaxParallelThreads:=1)>

''' <summary>
''' テストの間に開くモーダルのダイアログ（MsgBox、InputBox、フォルダ選択、Popup）に、タイマーから順に答える。
''' 答えが尽きたダイアログには OK を押す。
''' </summary>
Friend Class Answerer
    Implements IDisposable
    ''' <summary>
    ''' Text of each dialog answered, in the order met, for tests to compare with expected messages.
    ''' </summary>
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' A closing dialog can stay in OpenForms for a tick, so this list keeps one dialog from taking
    ''' two answers.
    ''' </summary>
    Private ReadOnly answered As New List(Of Form)
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, so it also fires while a modal dialog
    ''' runs its own loop.
    ''' </summary>
    Private WithEvents timer As New Timer With {.Interval = 100}

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        For Each a In answers
            Me.answers.Enqueue(a)
        Next
        Me.timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        ' 後から開いたものほど上にあるので、上から答える。
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
            If f.Modal AndAlso f.Visible AndAlso Not Me.answered.Contains(f) Then
                Me.answered.Add(f)
                Me.Seen.Add(TextOf(f))
                If Me.answers.Count > 0 Then
                    Me.answers.Dequeue()(f)
                Else
                    Press(f, "OK")
                End If
                ' One dialog per tick, so a dialog opened by an answer is handled on a later tick.
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.timer.Dispose()
    End Sub

    ''' <summary>MsgBox なら本文、ほかはラベルの文言。</summary>
    Public Shared Function TextOf(ByVal f As Form) As String
        ' GetField gives Nothing on forms without this private field, and those fall back to their
        ' joined label texts.
        Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field IsNot Nothing Then Return CStr(field.GetValue(f))
        Return String.Join(vbLf, Controls(Of Label)(f).Select(Function(l) l.Text))
    End Function

    Public Shared Function Controls(Of T As Control)(ByVal parent As Control) As IEnumerable(Of T)
        ' Depth first: each child's descendants come before the child itself, and Press takes the
        ' first match in that order.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) Controls(Of T)(c).Concat(If(TypeOf c Is T, {CType(c, T)}, {})))
    End Function

    Public Shared Sub Press(ByVal f As Form, ByVal text As String)
        ' First throws InvalidOperationException when no button has exactly this text.
        Controls(Of Button)(f).First(Function(b) b.Text = text).PerformClick()
    End Sub
End Class
