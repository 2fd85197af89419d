' A Windows Forms batch renamer: the user browses folders, picks files or folders by a wildcard
' mask, and gives each match a numbered name built from a prefix, a zero-padded number, a suffix,
' optionally the original name, and the old extension. Every rename or undo run rewrites a text
' log in the temp folder. The log holds a header line, a kind code, the directory, five "res"
' filler lines, then one "current*old" pair per object. inilv loads that log into the history
' view, and undo_sub renames each pair back while writing the pairs swapped, so an undo can itself
' be undone. Label_olddir holds the current directory, shared by browsing, reflist and renam.
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' The folder list, defaults and history are filled only after InitializeComponent has created
    ''' the controls that ini writes to.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Call ini()

    End Sub

    ''' <summary>
    ''' Entry point: runs the message loop on a new form until it closes.
    ''' </summary>
    Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Confirmation is asked only when the current directory is exactly the root "\"; any other
    ''' directory goes straight to renam, which asks its own question.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        If Label_olddir.Text = "\" Then
            If MsgBox("Вы пытаетесь переименовать объекты в корневом каталоге устройства." & _
                 "Это может привести к его неработоспособности или зависанию приложения." & _
                 " Отмена этой операции будет невозможна. Все равно продолжить?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            Call renam()
        Else : Call renam()
        End If
    End Sub

    ''' <summary>
    ''' Any entry other than "Папки" is replaced by "Файлы", so renam and undo_sub only ever see
    ''' these two values.
    ''' </summary>
    Private Sub ComboBox_obj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_obj.TextChanged
        If ComboBox_obj.Text = "Папки" Then
        Else : ComboBox_obj.Text = "Файлы"
        End If
    End Sub

    Private Sub ListBox_folders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_folders.SelectedIndexChanged
        Dim selpath As String = ListBox_folders.SelectedItem
        Dim nwpath As DirectoryInfo
        ListBox_folders.Items.Clear()
        ' "..." moves to the parent directory. At a root, Parent is Nothing and reading FullName
        ' throws, so the label becomes "\" and no "..." entry is added, since that line is
        ' skipped.
        If selpath = "..." Then
            Try
                nwpath = New DirectoryInfo(Label_olddir.Text)
                Label_olddir.Text = nwpath.Parent.FullName
                ListBox_folders.Items.Add("...")
            Catch ex As Exception
                Label_olddir.Text = "\"
            End Try
            Call reflist("")
        Else : ListBox_folders.Items.Add("...") : Call reflist(selpath)
        End If

    End Sub

    Private Sub Button_undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_undo.Click
        Call undo_sub()
    End Sub

    ''' <summary>
    ''' Appends seldirpt to Label_olddir and lists the names of its subdirectories, sorted by full
    ''' path, after whatever the caller already put in the list. A "\" separator is added only when
    ''' the label does not already end with one and seldirpt is not empty. For example, "\Storage
    ''' Card" plus "Photos" gives "\Storage Card\Photos", and "\" plus "Photos" gives "\Photos".
    ''' </summary>
    Public Sub reflist(ByVal seldirpt As String)
        Dim dirs As String()
        Dim dirin As DirectoryInfo
        If Label_olddir.Text.EndsWith("\") Or seldirpt = "" Then
        Else : seldirpt = "\" & seldirpt
        End If
        dirs = System.IO.Directory.GetDirectories(Label_olddir.Text & seldirpt)
        Array.Sort(dirs)
        Label_olddir.Text = Label_olddir.Text & seldirpt
        For i As Long = 0 To dirs.GetUpperBound(0)
            dirin = New DirectoryInfo(dirs(i))
            ListBox_folders.Items.Add(dirin.Name)
        Next
    End Sub

    Public Sub ini()
        Dim dirs As String()
        Dim dirin As DirectoryInfo
        ' Starts in the current directory with a "..." entry. If that fails, it falls back to the
        ' root, which gets no "..." entry.
        Try
            dirs = System.IO.Directory.GetDirectories(System.IO.Directory.GetCurrentDirectory())
            Label_olddir.Text = System.IO.Directory.GetCurrentDirectory()
            ListBox_folders.Items.Add("...")
        Catch ex As Exception
            dirs = System.IO.Directory.GetDirectories("\")
            Label_olddir.Text = "\"
        End Try
        Array.Sort(dirs)
        For i As Long = 0 To dirs.GetUpperBound(0)
            dirin = New DirectoryInfo(dirs(i))
            ListBox_folders.Items.Add(dirin.Name)
        Next
        TextBox_mask.Text = "*.*"
        ComboBox_obj.Text = "Файлы"
        '------------------------------------ Обработка Undo --------------------------------------------
        If System.IO.File.Exists(System.IO.Path.GetTempPath() + "CalviRa.back") = False Then
            Label_chto_undo.Text = "Нет данных"
        Else : Call inilv(System.IO.Path.GetTempPath() + "CalviRa.back")
        End If
    End Sub
    ''' <summary>
    ''' Fills the history view from a log written by renam or undo_sub, and sets the labels that
    ''' undo_sub later checks. Clear removes columns as well as items, so both columns are re-added
    ''' each time.
    ''' </summary>
    Public Sub inilv(ByVal loghis As String)
        Dim pair() As String
        Dim Reader As System.IO.StreamReader = New System.IO.StreamReader(loghis)
        ListView_his.Clear()
        ListView_his.Columns.Add("Текущие имя", ListView_his.Width \ 2, HorizontalAlignment.Left)
        ListView_his.Columns.Add("Старое имя", ListView_his.Width \ 2, HorizontalAlignment.Left)
        Dim undo_data As String
        ' The first read drops the header line; the second gets the kind code.
        undo_data = Reader.ReadLine
        undo_data = Reader.ReadLine

        Select Case undo_data

            Case "FR"
                Label_chto_undo.Text = "Переименование файлов в"
            Case "DR"
                Label_chto_undo.Text = "Переименование папок в"
            Case "UFR"
                Label_chto_undo.Text = "Отмена переименование файлов в"
            Case "UDR"
                Label_chto_undo.Text = "Отмена переименование папок в"
            Case Else
                Label_chto_undo.Text = "Ошибка в данных отмены"
                Reader.Close()
                Exit Sub
        End Select
        ' The third line is the directory the pairs belong to; the next five reads skip the "res"
        ' filler lines.
        Label_undo_path.Text = Reader.ReadLine
        undo_data = Reader.ReadLine
        undo_data = Reader.ReadLine
        undo_data = Reader.ReadLine
        undo_data = Reader.ReadLine
        undo_data = Reader.ReadLine
        ' In VB, Nothing and "" compare equal, so the loop ends at end of file or at the first
        ' empty line. The check inside keeps that last read out of the view.
        Do Until undo_data = vbNullString
            undo_data = Reader.ReadLine
            If undo_data <> "" Then
                ' "*" cannot occur in Windows file names, so each pair splits into the current
                ' name (column 1) and the old name (column 2).
                pair = undo_data.Split("*")
                ListView_his.Items.Add(New ListViewItem(pair))
            End If
        Loop
        Reader.Close()


    End Sub
    ''' <summary>
    ''' Renames every match of the mask in Label_olddir, in sorted order, and logs each success.
    ''' </summary>
    Public Sub renam()
        Dim objs() As String
        Dim osn, obj, name1, name2 As String
        Dim ind As Long
        Dim number As Long
        Dim objinfo As System.IO.FileInfo
        If ComboBox_obj.Text = "Папки" Then
            objs = System.IO.Directory.GetDirectories(Label_olddir.Text, TextBox_mask.Text)
            name1 = "папок"
        Else
            objs = System.IO.Directory.GetFiles(Label_olddir.Text, TextBox_mask.Text)
            name1 = "файлов"
        End If
        Array.Sort(objs)
        ' With no match, nothing is renamed and the old log is kept. With 9 or fewer matches
        ' (upper bound 8) the confirmation lists their names; with more, it shows only the count.
        If objs.GetUpperBound(0) + 1 = 0 Then
            MsgBox("Нет " & name1 & " удовлетворяющих маске.", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf objs.GetUpperBound(0) > 8 Then
            If MsgBox("Переименовать " & (objs.GetUpperBound(0) + 1) & " " & name1 & _
                " в директории " & Label_olddir.Text & "?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
        Else
            For i As Long = 0 To objs.GetUpperBound(0)
                osn = osn & New FileInfo(objs(i)).Name & vbCrLf
            Next
            If MsgBox("Переименовать следующие " & ComboBox_obj.Text.ToLower & _
                ":" & vbCrLf & osn & "в директории " & Label_olddir.Text & " ?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel _
                Then Exit Sub
        End If
        'Создаем бэкап на случай если непонятки с переименованием приведут к загрузки всего устройства
        Dim sWrite As New StreamWriter(System.IO.Path.GetTempPath() + "CalviRa.back")
        sWrite.WriteLine("CalviRa v1.0")
        If ComboBox_obj.Text = "Папки" Then
            sWrite.WriteLine("DR")
        Else
            sWrite.WriteLine("FR")
        End If
        sWrite.WriteLine(Label_olddir.Text)
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        Dim format_n As String
        ' A range of 3 gives "000", so Format(7, "000") yields "007".
        format_n = StrDup(Convert.ToInt32(NumericUpDown_range.Value), "0")
        For ind = 0 To objs.GetUpperBound(0)
            ' osn now holds the extension, including its dot; it is appended unchanged to the new
            ' name.
            osn = New FileInfo(objs(ind)).Extension ' Находим расширение файла
            objinfo = New FileInfo(objs(ind))
            '---------------------------------------------не дать  переименовать данную программу---------------------------------
            '-----------------------------HBP - Hard-Coded -Black- Protection     --------------------------------------
            If objinfo.Name = "CalviRa.exe" Or objinfo.Name = "CalviRa.back" Or objinfo.Name = "RenamerMainIcon.ico" Or objinfo.Name = "CalviRa" Or objinfo.Name = "Program Files" Or objinfo.Name = "Windows" Or objinfo.Name = "Temp" Then
                ' At the last index, Exit For ends the loop just as Continue For would.
                If ind < objs.GetUpperBound(0) Then
                    Continue For
                Else : Exit For
                End If
                '----------'HSXP - Hard-Coded -- exp - Black-Protection
            ElseIf (objinfo.Extension = ".exe" Or objinfo.Extension = ".dll" Or objinfo.Extension = ".cpl") AndAlso MsgBox("Среди файлов удовлетворяющих маске обнаружен файл " & objinfo.Name & ". Его переименование может привести к неработоспособности некоторых приложений или всего устройства. Переименовать его?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                If ind < objs.GetUpperBound(0) Then
                    Continue For
                Else : Exit For
                End If
            End If
            Do
                ' ind counts every match, skipped ones included, so a skipped object leaves a gap
                ' in the numbers. For example, with start 1, step 2 and ind 3, number is 7. With
                ' prefix "IMG_", range 3, no suffix, the original-name box unchecked and ".jpg",
                ' name2 becomes "IMG_007.jpg".
                number = NumericUpDown_start.Value + NumericUpDown_step.Value * ind
                name2 = Format(number, format_n)
                name2 = TextBox_before.Text & name2 & TextBox_after.Text
                If CheckBox_org_nam.Checked = True Then name2 = name2 & Path.GetFileNameWithoutExtension(objinfo.Name)
                name2 = name2 & osn
                If Label_olddir.Text.EndsWith("\") Then
                Else : name2 = "\" & name2
                End If
                Try
                    obj = objinfo.Name
                    Rename(objinfo.FullName, Label_olddir.Text & name2)
                    ' The log stores bare names; inilv and undo_sub join them to the directory
                    ' again.
                    If name2.StartsWith("\") Then name2 = name2.Substring(1)
                    sWrite.WriteLine(name2 & "*" & obj)
                Catch ex As Exception
                    ' A move that fails on a taken name raises the start value and retries the same
                    ' object. This also shifts the numbers of all later objects. Any other failure,
                    ' or no start value left, is shown and the object keeps its name.
                    If (File.Exists(Label_olddir.Text & name2) = False And Directory.Exists(Label_olddir.Text & name2) = False) Or number + NumericUpDown_step.Value > NumericUpDown_start.Maximum Then
                        MsgBox("Не удалось переименовать " & obj & ". " & ex.Message, MsgBoxStyle.Critical)
                        Exit Do
                    End If
                    NumericUpDown_start.Value = number + NumericUpDown_step.Value
                    Continue Do
                End Try
                Exit Do
            Loop
        Next
        ' Leaves the start value past the last number used, so a new run continues the sequence,
        ' or at its maximum.
        NumericUpDown_start.Value = Math.Min(number + NumericUpDown_step.Value, NumericUpDown_start.Maximum)
        sWrite.Close()
        ' Reloads the new log into the history view, then rebuilds the folder list for
        ' Label_olddir with a fresh "..." entry.
        Call inilv(System.IO.Path.GetTempPath() + "CalviRa.back") 'Заполняем Listview
        MsgBox("Готово!", MsgBoxStyle.Information)
        ListBox_folders.Items.Clear()

        ListBox_folders.Items.Add("...")
        Call reflist("")
    End Sub

    ''' <summary>
    ''' Exits without asking when inilv found no log or a bad kind code.
    ''' </summary>
    Public Sub undo_sub()
        Dim curname As FileInfo
        Dim obj, scur As String
        If Label_chto_undo.Text = "Ошибка в данных отмены" Or Label_chto_undo.Text = "Нет данных" Then
            Exit Sub
        End If
        Dim undomsg As String
        undomsg = "Отменить переименование " & ListView_his.Items.Count & _
            " объектов в " & Label_undo_path.Text & " ?"
        ' Stops at the first entry whose current name is no longer a file or folder; setting i to
        ' the last index ends the loop, and the question changes to a warning.
        For i As Integer = 0 To ListView_his.Items.Count - 1
            If System.IO.File.Exists(Label_undo_path.Text & "\" & ListView_his.Items.Item(i).Text) = False And System.IO.Directory.Exists(Label_undo_path.Text & "\" & ListView_his.Items.Item(i).Text) = False Then
                undomsg = "Один или несколько переименованных объектов были перемещены или удалены. Все равно отменить?"
                i = ListView_his.Items.Count - 1
            End If
        Next
        If MsgBox(undomsg, MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
        Dim sWrite As New StreamWriter(System.IO.Path.GetTempPath() + "CalviRa.back")
        sWrite.WriteLine("CalviRa v1.0")
        ' Only the folder labels have these lengths: "Переименование папок в" has 22 characters
        ' and "Отмена переименование папок в" has 29. The file labels have 23 and 30, so this
        ' picks the folder kind code.
        If Label_chto_undo.Text.Length = 22 Or Label_chto_undo.Text.Length = 29 Then
            sWrite.WriteLine("UDR")
        Else
            sWrite.WriteLine("UFR")
        End If
        sWrite.WriteLine(Label_undo_path.Text)
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        sWrite.WriteLine("res")
        For i As Integer = 0 To ListView_his.Items.Count - 1
            curname = New FileInfo(Label_undo_path.Text & "\" & ListView_his.Items.Item(i).Text)
            ' A missing object writes no pair, so it drops out of the new log. When the last entry
            ' is missing, the run ends here with the same closing steps as a normal finish.
            If curname.Exists = False And System.IO.Directory.Exists(Label_undo_path.Text & "\" & ListView_his.Items.Item(i).Text) = False Then
                If i < ListView_his.Items.Count - 1 Then Continue For
                sWrite.Close()
                Call inilv(System.IO.Path.GetTempPath() + "CalviRa.back")
                MsgBox("Готово!", MsgBoxStyle.Information)
                ListBox_folders.Items.Clear()

                ListBox_folders.Items.Add("...")
                Call reflist("")
                Exit Sub
            End If
            Try
                obj = curname.Name
                ' Rename is the VB runtime call, used here for folders as well as files, since
                ' FileInfo only supplies Name and FullName.
                Rename(curname.FullName, Label_undo_path.Text & "\" & ListView_his.Items.Item(i).SubItems(1).Text)
                ' The old name, now current, is written first, so the new log has the same column
                ' order and can be undone in turn.
                sWrite.WriteLine(ListView_his.Items.Item(i).SubItems(1).Text & "*" & obj)
            Catch ex As Exception
                ' The object keeps its current name, so its pair stays in the log as it was.
                sWrite.WriteLine(ListView_his.Items.Item(i).Text & "*" & ListView_his.Items.Item(i).SubItems(1).Text)
                scur = "Не удалось переименовать " & ListView_his.Items.Item(i).Text & _
                ", объект с именем " & ListView_his.Items.Item(i).SubItems(1).Text & " уже существует."
                ' The message blames a name clash only if the old name is taken; otherwise it
                ' shows the exception text.
                If File.Exists(Label_undo_path.Text & "\" & ListView_his.Items.Item(i).SubItems(1).Text) = False And Directory.Exists(Label_undo_path.Text & "\" & ListView_his.Items.Item(i).SubItems(1).Text) = False Then scur = "Не удалось переименовать " & ListView_his.Items.Item(i).Text & ". " & ex.Message
                MsgBox(scur, MsgBoxStyle.Critical)
            End Try
        Next
        ' Same closing steps as renam: reload the history, report, and rebuild the folder list for
        ' Label_olddir.
        sWrite.Close()
        Call inilv(System.IO.Path.GetTempPath() + "CalviRa.back")
        MsgBox("Готово!", MsgBoxStyle.Information)
        ListBox_folders.Items.Clear()
        ListBox_folders.Items.Add("...")
        Call reflist("")
    End Sub
End Class
