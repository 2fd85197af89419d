' Drives Form1 as Main makes it, in a working folder of its own. Mono reads the temp folder once,
' so the test command points TMPDIR at a folder of its own and each test removes the log first.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' A randomly named folder under the temp folder; the constructor makes it the current
    ''' directory, so each test's form starts in a folder holding only the entries that test makes.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Built by plain concatenation, which relies on GetTempPath ending with a separator; the log
    ''' lives beside the work folder rather than inside it, so deleting the work folder never
    ''' removes it.
    ''' </summary>
    Private ReadOnly log As String = Path.GetTempPath() & "CalviRa.back"
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A Tick handler means this is the WinForms timer, so it fires on the UI thread while a modal
    ''' message box runs its own loop, which is how boxes raised inside PerformClick get answered.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 50}
    Private form As Form1

    Public Sub New()
        ' Removed before the form exists, because the form reads any log left over at start and
        ' would show another test's undo data.
        File.Delete(log)
        Directory.CreateDirectory(work)
        Environment.CurrentDirectory = work
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        If form IsNot Nothing Then form.Dispose()
        ' Moves out of the work folder before deleting it recursively, so the process's current
        ' directory is not the one being removed.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(work, True)
    End Sub

    ' Makes the entries named (a name ending in "/" is a folder; a file holds its own name), then
    ' opens the form.
    Private Sub Open(ParamArray names As String())
        For Each n In names
            ' A name such as "a/x/" makes both nested folders in one call.
            If n.EndsWith("/") Then Directory.CreateDirectory(Path.Combine(work, n)) Else File.WriteAllText(Path.Combine(work, n), n)
        Next
        form = New Form1()
        form.Show()
        ' Started after Show, so only boxes raised by the test's own clicks are answered.
        answerer.Start()
    End Sub

    ' Answers each message box with OK and keeps its text.
    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        ' Copied to an array first, because answering a box closes it and changes OpenForms during
        ' the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            ' Only boxes still unanswered are taken, so a box that is answered but not yet closed
            ' is not recorded twice.
            If f IsNot form AndAlso f.DialogResult = DialogResult.None Then
                ' Reads the private field msgbox_text of the box's form type; if that field is
                ' absent, GetField returns Nothing and GetValue throws.
                messages.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Private Function Entries() As String()
        ' Ordinal order puts digits before letters, for example "999998.txt", "999999.txt",
        ' "b.txt".
        Return Directory.GetFileSystemEntries(work).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
    End Function

    Private Function Folders() As String()
        Return form.ListBox_folders.Items.Cast(Of String).ToArray()
    End Function

    Private Sub Undo()
        ' The Undo tab is selected first, because PerformClick raises Click only while the button
        ' can be selected.
        form.TabControl.SelectedTab = form.Undo
        form.Button_undo.PerformClick()
    End Sub

    <Fact>
    Public Sub StartListsTheWorkingFolder()
        Open("b/", "a/", "c.txt")
        ' "..." always comes first, and the file c.txt is left out because only folders are
        ' listed.
        Assert.Equal({"...", "a", "b"}, Folders())
        Assert.Equal(work, form.Label_olddir.Text)
        Assert.Equal("Нет данных", form.Label_chto_undo.Text)
    End Sub

    <Fact>
    Public Sub BrowseOpensASubfolderAndGoesBack()
        Open("a/x/", "b/")
        form.ListBox_folders.SelectedItem = "a"
        Assert.Equal(work & "\a", form.Label_olddir.Text)
        Assert.Equal({"...", "x"}, Folders())
        form.ListBox_folders.SelectedItem = "..."
        Assert.Equal(work, form.Label_olddir.Text)
        Assert.Equal({"...", "a", "b"}, Folders())
    End Sub

    <Fact>
    Public Sub ObjectBoxTakesFoldersOrElseFiles()
        Open()
        form.ComboBox_obj.Text = "Папки"
        Assert.Equal("Папки", form.ComboBox_obj.Text)
        ' "Папка" is not one of the offered values, so the box falls back to "Файлы".
        form.ComboBox_obj.Text = "Папка"
        Assert.Equal("Файлы", form.ComboBox_obj.Text)
    End Sub

    <Fact>
    Public Sub StartRenamesTheMatchingFilesAndLogsThem()
        Open("b.jpg", "a.jpg", "c.txt")
        form.TextBox_mask.Text = "*.png"
        form.MenuItem2.PerformClick()
        Assert.Equal("Нет файлов удовлетворяющих маске.", messages.Single())
        Assert.False(File.Exists(log))

        form.TextBox_mask.Text = "*.jpg"
        form.TextBox_before.Text = "img_"
        form.TextBox_after.Text = "_x"
        form.NumericUpDown_start.Value = 5
        form.NumericUpDown_step.Value = 2
        form.NumericUpDown_range.Value = 3
        form.MenuItem2.PerformClick()
        ' Start 5, step 2, width 3: a.jpg becomes img_005_x.jpg, then b.jpg becomes img_007_x.jpg,
        ' and c.txt is left out by the mask.
        Assert.Equal({"c.txt", "img_005_x.jpg", "img_007_x.jpg"}, Entries())
        Assert.Equal({"CalviRa v1.0", "FR", work, "res", "res", "res", "res", "res", "img_005_x.jpg*a.jpg", "img_007_x.jpg*b.jpg"}, File.ReadAllLines(log))
        ' Advanced past the two numbers used: 5 + 2 × 2 = 9.
        Assert.Equal(9D, form.NumericUpDown_start.Value)
        Assert.Equal("Переименование файлов в", form.Label_chto_undo.Text)
        Assert.Equal(work, form.Label_undo_path.Text)
        Assert.Equal({"img_007_x.jpg", "b.jpg"}, form.ListView_his.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
    End Sub

    <Fact>
    Public Sub UndoRestoresTheOldNamesAndCanItselfBeUndone()
        Open("a.txt", "b.txt")
        form.MenuItem2.PerformClick()
        Undo()
        Assert.Equal({"a.txt", "b.txt"}, Entries())
        ' The undo rewrites the log with "UFR" and swapped pairs, which is why a second Undo
        ' performs the rename again.
        Assert.Equal({"UFR", work, "res", "res", "res", "res", "res", "a.txt*0.txt", "b.txt*1.txt"}, File.ReadAllLines(log).Skip(1))
        Assert.Equal("Отмена переименование файлов в", form.Label_chto_undo.Text)
        Undo()
        Assert.Equal({"0.txt", "1.txt"}, Entries())
    End Sub

    <Fact>
    Public Sub FoldersAreRenamedAndTheRenameUndone()
        Open("a/", "b/")
        form.ComboBox_obj.Text = "Папки"
        form.TextBox_before.Text = "d"
        form.MenuItem2.PerformClick()
        Assert.Equal({"d0", "d1"}, Entries())
        Assert.Equal("DR", File.ReadAllLines(log)(1))
        Undo()
        Assert.Equal({"a", "b"}, Entries())
    End Sub

    <Fact>
    Public Sub KeptOldNameDropsOnlyTheLastExtension()
        Open("b", "a.txt.txt")
        form.TextBox_mask.Text = "*"
        form.CheckBox_org_nam.Checked = True
        form.MenuItem2.PerformClick()
        ' The number goes first and only the last extension is split off: "a.txt.txt" becomes "0"
        ' + "a.txt" + ".txt", and "b" becomes "1b".
        Assert.Equal({"0a.txt.txt", "1b"}, Entries())
    End Sub

    <Fact>
    Public Sub ProtectedNamesAreSkipped()
        Open("B.txt", "CalviRa.back", "D.txt")
        form.MenuItem2.PerformClick()
        ' The protected CalviRa.back is left as it is but still takes number 1, so D.txt gets 2.
        Assert.Equal({"0.txt", "2.txt", "CalviRa.back"}, Entries())
    End Sub

    <Fact>
    Public Sub ATakenNameIsSkippedByRaisingTheStart()
        Open("a.txt", "b.txt", "n0.txt")
        form.TextBox_mask.Text = "?.txt"
        form.TextBox_before.Text = "n"
        form.MenuItem2.PerformClick()
        ' n0.txt already exists and is not overwritten; its text is still its own name.
        Assert.Equal("n0.txt", File.ReadAllText(Path.Combine(work, "n0.txt")))
        ' Eight lines are skipped: the header, the kind, the folder and the five "res" lines.
        Assert.Equal({"n1.txt*a.txt", "n2.txt*b.txt"}, File.ReadAllLines(log).Skip(8))
    End Sub

    <Fact>
    Public Sub AMoveThatCannotBeRetriedIsReportedAndTheLogKept()
        Open("a.txt", "b.txt", "999999.txt")
        form.TextBox_mask.Text = "a.txt"
        ' A 300-character prefix makes the new name too long, so the move fails, yet the start
        ' still advances to 999991.
        form.TextBox_before.Text = New String("x"c, 300)
        form.NumericUpDown_start.Value = 999990
        form.MenuItem2.PerformClick()
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось переименовать a.txt"))
        Assert.Equal(999991D, form.NumericUpDown_start.Value)

        form.TextBox_mask.Text = "?.txt"
        form.TextBox_before.Text = ""
        form.NumericUpDown_start.Value = 999998
        ' 999999.txt already exists, so only a.txt is moved, to 999998.txt, b.txt keeps its name,
        ' and start stays at 999998.
        form.MenuItem2.PerformClick()
        Assert.Equal({"999998.txt", "999999.txt", "b.txt"}, Entries())
        Assert.Equal({"999998.txt*a.txt"}, File.ReadAllLines(log).Skip(8))
        Assert.Equal(999998D, form.NumericUpDown_start.Value)
    End Sub

    <Fact>
    Public Sub AnUnreadableLogIsReportedAndNotUndone()
        ' Written before the form opens, because the form reads the log only at start.
        File.WriteAllLines(log, {"CalviRa v1.0", "??"})
        Open("a.txt")
        Assert.Equal("Ошибка в данных отмены", form.Label_chto_undo.Text)
        Undo()
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub ExitClosesTheForm()
        Open()
        ' MenuItem3 closes the form, and closing a form shown with Show disposes it.
        form.MenuItem3.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
