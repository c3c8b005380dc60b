Imports System.IO
Imports System.Linq
Imports mmt1

'Form1 の仕事を、プログラムが組み立てるままのフォームで確かめます。
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Title for a memo with no file; tests append "*" when they expect the unsaved-changes mark.
    ''' </summary>
    Const Untitled = "Ma Memo Texter - 無題メモ"
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test starts with a fresh form and its
    ''' own empty folder.
    ''' </summary>
    Private ReadOnly form As New Form1
    Private ReadOnly folder As String = NewFolder()

    Public Sub New()
        ' The form is shown so its controls have window handles before a test types, clicks or
        ' drops files.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' Recursive delete removes every file the test wrote; it runs after form.Dispose.
        Directory.Delete(folder, True)
    End Sub

    Private Sub Type(ByVal text As String)
        ' AppendText changes the text box content as typing would, so the form's change tracking
        ' reacts to it.
        form.TextBox1.AppendText(text)
    End Sub

    Private Function Save(ByVal ParamArray replies() As Action(Of Form)) As List(Of String)
        ' PerformButtonClick triggers the split button's main part, which is the plain save, not
        ' its 別名で保存 drop-down item.
        Return Answering(AddressOf form.ToolStripSplitButton1.PerformButtonClick, replies)
    End Function

    <Fact>
    Public Sub Start_ShowsUntitledMemoWithToolbarIconAndSettingsFont()
        Assert.Equal(Untitled, form.Text)
        Assert.Equal({"新しいメモ用紙", "メモを開く", "メモを保存", "フォントの設定", "バージョン情報"}, _
                     form.ToolStrip1.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
        Assert.All(form.ToolStrip1.Items.Cast(Of ToolStripItem)(), Sub(i) Assert.NotNull(i.Image))
        Assert.Equal("別名で保存", form.ToolStripSplitButton1.DropDownItems(0).Text)
        Assert.NotNull(form.Icon)
        Assert.Equal(Global.mmt1.My.MySettings.Default.font, form.TextBox1.Font)
    End Sub

    <Fact>
    Public Sub Edit_MarksTheTitleOnce()
        Type("a")
        Type("b")
        ' Two edits still give a single "*", so the mark is not appended once per change.
        Assert.Equal(Untitled & "*", form.Text)
    End Sub

    <Fact>
    Public Sub New_WithChangesAnsweredYes_ClearsTheMemo()
        Type("a")
        ' Only 確認 is expected, which shows that answering Yes leads to no save dialog.
        Assert.Equal({"確認"}, Answering(AddressOf form.ToolStripButton1.PerformClick, Press("Yes")))
        Assert.Equal("", form.TextBox1.Text)
        Assert.Equal(Untitled, form.Text)
    End Sub

    <Fact>
    Public Sub Open_ReadsShiftJisFile()
        Dim file = WriteShiftJis(folder, "a.txt", "日本語のメモ")
        Assert.Equal({"メモを開く"}, Answering(AddressOf form.ToolStripButton2.PerformClick, Choose(file)))
        Assert.Equal("日本語のメモ", form.TextBox1.Text)
        Assert.Equal("Ma Memo Texter - a.txt", form.Text)
    End Sub

    <Fact>
    Public Sub Save_FirstAsksForName_LaterWritesSameFileInShiftJis()
        Dim file = Path.Combine(folder, "b.txt")
        Type("日本語")
        ' The first save has no file name and opens メモの保存; the empty list from the second Save()
        ' shows that no dialog appeared.
        Assert.Equal({"メモの保存"}, Save(Choose(file)))
        Assert.Equal("Ma Memo Texter - b.txt", form.Text)
        Type("です")
        Assert.Empty(Save())
        ' The bytes of the whole file are compared, so "日本語です" proves the second save wrote the
        ' full text in Shift-JIS over the first.
        Assert.Equal(ShiftJis.GetBytes("日本語です"), System.IO.File.ReadAllBytes(file))
        Assert.Equal("Ma Memo Texter - b.txt", form.Text)
    End Sub

    <Fact>
    Public Sub SaveAs_AlwaysAsks_LaterSavesGoToThatFile()
        Dim opened = WriteShiftJis(folder, "a.txt", "a")
        Dim other = Path.Combine(folder, "c.txt")
        ' The dropped file becomes the current memo, so the text is "ab" before save-as and "abc"
        ' after, while a.txt keeps "a".
        Drop(form, opened)
        Type("b")
        Assert.Equal({"メモの保存"}, Answering(AddressOf form.別名で保存ToolStripMenuItem.PerformClick, Choose(other)))
        Type("c")
        Assert.Empty(Save())
        Assert.Equal("abc", ReadShiftJis(other))
        Assert.Equal("a", ReadShiftJis(opened))
        Assert.Equal("Ma Memo Texter - c.txt", form.Text)
    End Sub

    <Fact>
    Public Sub Drop_WithChangesAnsweredYes_OpensFirstFile()
        Dim first = WriteShiftJis(folder, "a.txt", "日本語")
        Dim second = WriteShiftJis(folder, "b.txt", "b")
        Type("x")
        ' Only the first of the two dropped paths is opened; b.txt's "b" must not show up in the
        ' text.
        Assert.Equal({"確認"}, Answering(Sub() Drop(form, first, second), Press("Yes")))
        Assert.Equal("日本語", form.TextBox1.Text)
        Assert.Equal("Ma Memo Texter - a.txt", form.Text)
    End Sub

    <Fact>
    Public Sub Font_ChosenFontReachesTextAndSetting()
        Dim chooseSize20 As Action(Of Form) = _
            Sub(dialog)
                Dim sizes = dialog.Controls.OfType(Of ListBox)().First(Function(l) l.Items.Contains("20"))
                sizes.SelectedItem = "20"
                Press("OK")(dialog)
            End Sub
        Assert.Equal({"Font"}, Answering(AddressOf form.ToolStripButton3.PerformClick, chooseSize20))
        Assert.Equal(20, form.TextBox1.Font.Size)
        ' Equality with the setting shows that the chosen font is stored there as well as applied
        ' to the text.
        Assert.Equal(form.TextBox1.Font, Global.mmt1.My.MySettings.Default.font)
    End Sub

    <Fact>
    Public Sub About_OpensOwnedBoxWithNameAndVersion()
        form.ToolStripButton4.PerformClick()
        ' PerformClick returned without Answering, so the box is modeless, and Single confirms
        ' exactly one is open.
        Dim box = Application.OpenForms.OfType(Of AboutBox1)().Single()
        Try
            Assert.Same(form, box.Owner)
            Assert.Equal("Ma Memo Texter", box.LabelProductName.Text)
            Assert.Contains(GetType(Form1).Assembly.GetName().Version.ToString(), box.LabelVersion.Text)
        Finally
            ' OK is clicked in Finally so a failed assert does not leave the box open for later
            ' tests.
            box.OKButton.PerformClick()
        End Try
        Assert.True(box.IsDisposed)
    End Sub

    <Fact>
    Public Sub Close_WithChanges_NoCancelsAndSaves_YesCloses()
        Dim file = Path.Combine(folder, "d.txt")
        Type("x")
        ' Answering No to 確認 cancels the close and opens the save dialog, so the form stays
        ' visible and d.txt holds "x".
        Assert.Equal({"確認", "メモの保存"}, Answering(AddressOf form.Close, Press("No"), Choose(file)))
        Assert.True(form.Visible)
        Assert.Equal("x", ReadShiftJis(file))
        Type("y")
        ' Yes closes without saving: d.txt keeps "x" although "y" was typed.
        Assert.Equal({"確認"}, Answering(AddressOf form.Close, Press("Yes")))
        Assert.True(form.IsDisposed)
        Assert.Equal("x", ReadShiftJis(file))
    End Sub

    <Fact>
    Public Sub UnsavedChanges_NewAndDropAnsweredNo_AndOpen_KeepTheText()
        Dim file = WriteShiftJis(folder, "a.txt", "a")
        Type("x")
        Assert.Equal({"確認"}, Answering(AddressOf form.ToolStripButton1.PerformClick, Press("No")))
        Assert.Equal({"確認"}, Answering(Sub() Drop(form, file), Press("No")))
        ' Opening with unsaved changes shows a 質問 box with only OK, and the typed text stays.
        Assert.Equal({"質問"}, Answering(AddressOf form.ToolStripButton2.PerformClick, Press("OK")))
        Assert.Equal("x", form.TextBox1.Text)
        Assert.Equal(Untitled & "*", form.Text)
    End Sub

    <Fact>
    Public Sub PlainSave_WritesBackToTheOpenedOrDroppedFile_AfterASaveWithAName()
        Dim named = Path.Combine(folder, "named.txt")
        Dim dropped = WriteShiftJis(folder, "dropped.txt", "d")
        Dim opened = WriteShiftJis(folder, "opened.txt", "o")
        Type("n")
        ' The name given here is not kept as the save target once a file is dropped: plain saves
        ' then go to dropped.txt ("d2") and, after opening, to opened.txt ("o3"), while named.txt
        ' keeps "n".
        Save(Choose(named))
        Drop(form, dropped)
        Type("2")
        Assert.Empty(Save())
        Answering(AddressOf form.ToolStripButton2.PerformClick, Choose(opened))
        Type("3")
        Assert.Empty(Save())
        Assert.Equal({"n", "d2", "o3"}, {ReadShiftJis(named), ReadShiftJis(dropped), ReadShiftJis(opened)})
        Assert.Equal("Ma Memo Texter - opened.txt", form.Text)
    End Sub

    <Fact>
    Public Sub New_AfterOpeningUnchangedFile_LeavesNoMarkInTitle()
        Drop(form, WriteShiftJis(folder, "a.txt", "a"))
        ' This is called without Answering, because an unchanged file must not raise a
        ' confirmation; a modal box here would block the test.
        form.ToolStripButton1.PerformClick()
        Assert.Equal(Untitled, form.Text)
        Type("x")
        Assert.Equal(Untitled & "*", form.Text)
    End Sub

    <Fact>
    Public Sub New_AfterOpening_FirstSaveAsksForName_LaterSavesWriteThere()
        Dim opened = WriteShiftJis(folder, "a.txt", "a")
        Dim file = Path.Combine(folder, "b.txt")
        Drop(form, opened)
        form.ToolStripButton1.PerformClick()
        Type("x")
        ' Exactly one dialog, the save dialog, appears because New drops the opened file's name.
        Assert.Single(Save(Choose(file)))
        Type("y")
        Assert.Empty(Save())
        Assert.Equal("xy", ReadShiftJis(file))
        Assert.Equal("a", ReadShiftJis(opened))
        Assert.Equal("Ma Memo Texter - b.txt", form.Text)
    End Sub

End Class
