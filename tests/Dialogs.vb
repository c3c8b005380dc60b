Imports System.IO
Imports System.Linq
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'テストの中で開くモーダルの対話 (メッセージ ボックス、ファイル、フォント) に、利用者のように答えます。
Friend Module Dialogs

    ''' <summary>
    ''' Fixture files are written and saved output is read back with this one encoding, so the tests
    ''' compare against the same Shift-JIS bytes the form is expected to produce.
    ''' </summary>
    ReadOnly Property ShiftJis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

    '作業中に開いたモーダルの対話に順に答え、その題名を返す。答えの尽きた対話は閉じて "!" を付ける。
    Function Answering(ByVal work As Action, ByVal ParamArray replies() As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        ' Each dialog is recorded once, because HashSet.Add returns False for a repeat, so a
        ' dialog still open on a later 100 ms tick is not given a second reply.
        Dim answered As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread, and a modal dialog opened inside work
        ' keeps pumping messages, so this handler can reach dialogs that block work.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, _
            Sub()
                ' ToArray copies OpenForms first, because answering or closing a dialog changes
                ' that collection during the loop.
                For Each dialog In Application.OpenForms.Cast(Of Form)().ToArray()
                    If dialog.Modal AndAlso dialog.Visible AndAlso answered.Add(dialog) Then
                        If seen.Count < replies.Length Then
                            seen.Add(dialog.Text)
                            ' Replies go to dialogs in the order they appear: with two replies,
                            ' the first modal dialog gets replies(0), the second gets replies(1),
                            ' and a third is closed and recorded with a leading "!".
                            replies(seen.Count - 1)(dialog)
                        Else
                            seen.Add("!" & dialog.Text)
                            dialog.Close()
                        End If
                    End If
                Next
            End Sub
        timer.Start()
        Try
            work()
        Finally
            ' Disposing the timer in Finally stops the ticks even when work throws, so this
            ' handler does not answer dialogs opened by a later test.
            timer.Dispose()
        End Try
        Return seen
    End Function

    'ボタン (Yes, No, OK) を押す
    Function Press(ByVal button As String) As Action(Of Form)
        Return Sub(dialog) dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
    End Function

    'ファイルの対話でファイル名を入れて、開く・保存を押す
    Function Choose(ByVal path As String) As Action(Of Form)
        Return Sub(dialog)
                   ' The editable combo box (DropDown style) is taken as the file name field, and
                   ' AcceptButton stands in for the Open or Save button.
                   dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   dialog.AcceptButton.PerformClick()
               End Sub
    End Function

    'テキストの欄にファイルをドラッグして落とす
    Sub Drop(ByVal form As mmt1.Form1, ByVal ParamArray paths() As String)
        ' Effect starts at None, so the assert after OnDragEnter proves that the form's own
        ' handler chose Copy.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(form.TextBox1, "OnDragEnter", e)
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        Raise(form.TextBox1, "OnDragDrop", e)
    End Sub

    Private Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As DragEventArgs)
        ' OnDragEnter and OnDragDrop are protected members of Control, so they are called through
        ' reflection; they raise the DragEnter and DragDrop events as a real drop would.
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
    End Sub

    'テスト用の空のフォルダーを作る
    Function NewFolder() As String
        ' The GUID gives each test its own folder, and Form1Tests deletes that folder with its
        ' contents in Dispose.
        Dim folder = Path.Combine(Path.GetTempPath(), "mmt1-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    'フォルダーに Shift-JIS のファイルを作る
    Function WriteShiftJis(ByVal folder As String, ByVal name As String, ByVal text As String) As String
        Dim file = Path.Combine(folder, name)
        System.IO.File.WriteAllBytes(file, ShiftJis.GetBytes(text))
        Return file
    End Function

    ''' <summary>
    ''' Counterpart of WriteShiftJis: reads the whole file and decodes it as Shift-JIS.
    ''' </summary>
    Function ReadShiftJis(ByVal file As String) As String
        Return ShiftJis.GetString(System.IO.File.ReadAllBytes(file))
    End Function

End Module
