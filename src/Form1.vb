' Runs a single-window memo editor whose text lives in TextBox1 and is read from and written to
' disk as Shift-JIS, driven by toolbar buttons, a menu item, file drag-and-drop and the form's
' close event. The public fields are shared state: txtChanged marks unsaved edits and drives the
' "*" in the title, while opened, sinki, saved_file, opened_path and saved_path decide whether
' file_save writes in place or asks for a name. Every path that replaces the text assigns
' TextBox1.Text, which lets the TextChanged handler fire, and clears txtChanged afterwards.
Imports System.Text
Imports System.IO

Public Class Form1


    ''' <summary>
    ''' Only sinki gets True here; opened_path and saved_path start as Nothing, and every field without
    ''' a type is an Object.
    ''' </summary>
    Public opened_path, saved_path
    Public sinki = True
    Public default_title = "Ma Memo Texter"
    ''' <summary>
    ''' True from the first edit after a load, new or save until the next one; only the TextChanged
    ''' handler sets it to True, and while it is True the actions that replace the text refuse or
    ''' ask first.
    ''' </summary>
    Public txtChanged = False
    ''' <summary>
    ''' True once the text is tied to a file by open, drop or a dialog save; False after new, so the
    ''' next file_save asks for a name.
    ''' </summary>
    Public opened = False
    ''' <summary>
    ''' Set True by a dialog save and False by open or drop; in file_save it picks saved_path over
    ''' opened_path as the write target.
    ''' </summary>
    Public saved_file


    Private Sub file_open()
        ' The empty Then branch lets unchanged text fall through to the dialog; with unsaved edits
        ' only a notice is shown and nothing is opened.
        If txtChanged = False Then

        Else
            MessageBox.Show("ファイルの内容が変更されています。保存しますか？", "質問")
            Exit Sub
        End If
        Dim open_dialog As New OpenFileDialog()


        open_dialog.InitialDirectory = ""


        open_dialog.Filter = "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"


        open_dialog.FilterIndex = 1


        open_dialog.Title = "メモを開く"


        open_dialog.RestoreDirectory = True


        If open_dialog.ShowDialog() = DialogResult.OK Then

            ' Reads the whole file with Shift-JIS, the same encoding the save routines write.
            Dim sr As New StreamReader(open_dialog.FileName, System.Text.Encoding.GetEncoding("Shift-JIS"))

            TextBox1.Text = sr.ReadToEnd()

            sr.Close()


            opened = True


            Me.Text = default_title + " - " + open_dialog.SafeFileName

            ' Assigning TextBox1.Text raises TextChanged, which sets this flag and appends "*", so
            ' the flag must be cleared after the load, and the title set above drops that "*".
            txtChanged = False

            ' sinki False together with opened True sends the next file_save to the in-place write
            ' branch.
            sinki = False

            opened_path = open_dialog.FileName
            ' Cleared so the next save writes to the opened file, not to an earlier saved_path.
            saved_file = False
            Me.Text = Me.Text + ""

        Else
            Return
        End If
    End Sub

    Private Sub sinki_file()
        If txtChanged = True Then
            ' The prompt defaults to No (Button2), so pressing Enter keeps the current text.
            If MessageBox.Show("内容が変更されています。続行しますか？", _
                             "確認", MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Question, _
                             MessageBoxDefaultButton.Button2) = _
                             DialogResult.Yes Then

                Me.Text = default_title + " - " + "無題メモ"

                ' txtChanged is already True in this branch, so clearing the text does not append
                ' "*" to the title just set.
                TextBox1.Text = ""

                txtChanged = False

                ' opened False makes the next file_save ask for a name; opened_path and saved_path
                ' keep their old values but that branch does not read them.
                sinki = True
                opened = False
                Me.Text = Me.Text + ""
                Exit Sub
                '新規作成を選択した場合のルーチン

            Else
                Exit Sub
            End If
            '確認対話Yes以外の選択がされた場合のルーチン()
        Else

            ' Cleared before the title is set: txtChanged is False here, so the handler appends
            ' "*" to the old title and the title assignment below overwrites it.
            TextBox1.Text = ""

            Me.Text = default_title + " - " + "無題メモ"

            txtChanged = False

            sinki = True
            opened = False
            Exit Sub
        End If
        '変更されていない場合のルーチン()
    End Sub
    Public Sub file_save()
        Dim save_dialog As New SaveFileDialog()

        ' opened False means nothing has a path yet, so the name is asked for; opened True with
        ' sinki False writes back to saved_path if saved_file is True, else to opened_path.
        If opened = True Then


            If sinki = False Then


                If saved_file = True Then
                    ' False overwrites the file instead of appending; Dir gives just the file name
                    ' of the path, which exists after the write, and the new title also drops the
                    ' "*".
                    Dim sw_s As New StreamWriter(saved_path, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw_s.Write(TextBox1.Text)
                    sw_s.Close()
                    Me.Text = default_title + " - " + Dir(saved_path)

                    txtChanged = False

                Else

                    ' After an open or drop, saved_file is False, so the text goes back to the
                    ' file it came from.
                    Dim sw_s As New StreamWriter(opened_path, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw_s.Write(TextBox1.Text)
                    sw_s.Close()
                    Me.Text = default_title + " - " + Dir(opened_path)
                    txtChanged = False

                End If

            Else

                If saved_file = True Then
                    MsgBox("新規保存した後の状態です")

                Else
                    save_dialog.FileName = "無題.txt"


                    save_dialog.Filter = _
                        "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"

                    save_dialog.FilterIndex = 1

                    save_dialog.Title = "メモを保存"

                    save_dialog.RestoreDirectory = True

                    If save_dialog.ShowDialog() = DialogResult.OK Then

                        Dim sw_s As New StreamWriter(save_dialog.FileName, False, System.Text.Encoding.GetEncoding("shift_jis"))

                        sw_s.Write(TextBox1.Text)
                        sw_s.Close()

                        txtChanged = False

                        saved_path = save_dialog.FileName
                        saved_file = True
                        Me.Text = default_title + " - " + Dir(save_dialog.FileName)
                    End If

                End If

            End If

        Else

            save_dialog.FileName = "無題.txt"


            save_dialog.Filter = _
                "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"

            save_dialog.FilterIndex = 1

            save_dialog.Title = "メモの保存"


            save_dialog.RestoreDirectory = True

            ' Cancelling leaves every field as it was, including txtChanged.
            If save_dialog.ShowDialog() = DialogResult.OK Then

                Dim sw_s As New StreamWriter(save_dialog.FileName, False, System.Text.Encoding.GetEncoding("shift_jis"))

                sw_s.Write(TextBox1.Text)
                sw_s.Close()
                ' From here on, plain saves write to saved_path without a dialog.
                opened = True
                sinki = False
                txtChanged = False
                saved_file = True
                saved_path = save_dialog.FileName
                Me.Text = default_title + " - " + Dir(save_dialog.FileName)
            End If
            Return
        End If

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    'テキストを変更した場合に*を表示する
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' The guard appends "*" once per dirty period; later keystrokes leave the title alone
        ' until something clears the flag.
        If txtChanged = False Then
            Me.Text = Me.Text + "*"
            txtChanged = True
        End If

    End Sub

    Private Sub TextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragEnter
        ' Only file drops get the Copy effect; other data keeps the default None, so DragDrop is
        ' not raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    'ドロップでファイルを開く
    Private Sub TextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragDrop
        Dim Open_path As String
        Dim Open_path_o As String
        ' Unlike file_open, a drop with unsaved edits asks whether to continue and discards the
        ' edits on Yes.
        If txtChanged = False Then

            ' FileDrop data is a string array; only its first entry is opened and any other
            ' dropped files are ignored.
            Open_path = e.Data.GetData(DataFormats.FileDrop)(0)

            Dim sr As New StreamReader(Open_path, System.Text.Encoding.GetEncoding("Shift-JIS"))

            TextBox1.Text = sr.ReadToEnd()

            sr.Close()

            Me.Text = default_title + " - " + Dir(Open_path)


            opened = True
            ' Clears the flag that the load just set through the TextChanged handler.
            txtChanged = False
            sinki = False
            Me.Text = default_title + " - " + Dir(Open_path)
            opened_path = Open_path
            saved_file = False
            Me.Text = Me.Text + ""

        Else
            If MessageBox.Show("内容が変更されています。続行しますか？", _
                             "確認", MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Question, _
                             MessageBoxDefaultButton.Button2) = _
                             DialogResult.Yes Then


                Open_path_o = e.Data.GetData(DataFormats.FileDrop)(0)


                Dim sr_o As New StreamReader(Open_path_o, System.Text.Encoding.GetEncoding("Shift-JIS"))
                TextBox1.Text = sr_o.ReadToEnd()
                sr_o.Close()

                Me.Text = default_title + " - " + Dir(Open_path_o)


                opened = True
                txtChanged = False
                sinki = False
                opened_path = Open_path_o
                saved_file = False
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always asks for a name and then makes saved_path the target of later plain saves.
    ''' </summary>
    Private Sub betumei()
        Dim save_dialog As New SaveFileDialog()
        save_dialog.FileName = "無題.txt"


        save_dialog.Filter = _
            "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"

        save_dialog.FilterIndex = 1

        save_dialog.Title = "メモの保存"


        save_dialog.RestoreDirectory = True

        If save_dialog.ShowDialog() = DialogResult.OK Then

            ' Same write and field changes as the first-save branch of file_save, but reached even
            ' when a path is already known.
            Dim sw_s As New StreamWriter(save_dialog.FileName, False, System.Text.Encoding.GetEncoding("shift_jis"))

            sw_s.Write(TextBox1.Text)
            sw_s.Close()
            opened = True
            sinki = False
            txtChanged = False
            saved_file = True
            saved_path = save_dialog.FileName
            Me.Text = default_title + " - " + Dir(save_dialog.FileName)
        End If


    End Sub


    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If txtChanged = True Then
            ' Yes lets the close go ahead and drops the edits; No cancels this close and runs
            ' file_save, so the window stays open and must be closed again after saving. If that
            ' save dialog is cancelled, txtChanged stays True and the prompt returns on the next
            ' close.
            If MessageBox.Show("保存されていないデータがあります。廃棄しますがよろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then


            Else
                e.Cancel = True
                file_save()
            End If
        End If
    End Sub
    'フォントの設定を行う
    Private Sub font_set()
        Dim font_dialog As New FontDialog

        ' The dialog starts from the current font and colour, but only Font is copied back, and
        ' any result other than Cancel applies it.
        font_dialog.Font = TextBox1.Font
        font_dialog.Color = TextBox1.ForeColor

        '存在するフォントのみを表示するように指定する
        font_dialog.FontMustExist = True
        '縦書きフォントを表示しないようにする
        font_dialog.AllowVerticalFonts = False

        'ダイアログを表示する
        If font_dialog.ShowDialog() <> DialogResult.Cancel Then
            '選択されたフォントをTextBox1に設定する
            TextBox1.Font = font_dialog.Font
        End If
        font_dialog = Nothing
    End Sub

    Private Sub about_call()
        Dim about_box As New AboutBox1
        ' Show with an owner opens a new modeless AboutBox1 on each call, so several can be open
        ' at once.
        about_box.Show(Me)
    End Sub




    ''' <summary>
    ''' These toolbar and menu handlers only forward to the routines above: new, open, save, font,
    ''' about and save-as.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        sinki_file()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        file_open()
    End Sub


    Private Sub ToolStripSplitButton1_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton1.ButtonClick
        file_save()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        font_set()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        about_call()
    End Sub


    Private Sub 別名で保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 別名で保存ToolStripMenuItem.Click
        betumei()
    End Sub
End Class
