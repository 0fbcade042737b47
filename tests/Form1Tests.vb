''' <summary>
''' Works the real Form1 as a user does: menu clicks, drops of files and folders made in a
''' temporary folder, and answers to the dialogs that the form opens.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly Dpath As String = IO.Path.Combine(Application.StartupPath, "Data")
    Private ReadOnly Work As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly Dialogs As New Timer With {.Interval = 100}
    Private Form As Form1
    ' What the next input box is answered with, and the text of the last message box.
    Private Reply As String = ""
    Private Said As String

    Public Sub New()
        ' Data is removed before the form is created, so each Form1 starts with no group files
        ' from an earlier test; StartsOnDefaltWithEmptyListAndSlots relies on this.
        If IO.Directory.Exists(Dpath) Then IO.Directory.Delete(Dpath, True)
        IO.Directory.CreateDirectory(Work)
        ' Every dialog that opens while the form waits for it is answered: an input box gets Reply
        ' and OK, a message box is read into Said and closed.
        AddHandler Dialogs.Tick, Sub()
                                     ' The open forms are copied with ToList before any is closed,
                                     ' because closing a dialog changes Application.OpenForms
                                     ' while it is being walked.
                                     For Each Dlg As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Dlg Is Form Then Continue For
                                         ' A message box is told apart from an input box only by a
                                         ' non-public instance field named msgbox_text on its form
                                         ' type. Any other form that is not Form is treated as an
                                         ' input box.
                                         Dim Text = Dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         If Text IsNot Nothing Then
                                             Said = Text.GetValue(Dlg)
                                             Dlg.Close()
                                         Else
                                             Dlg.Controls.OfType(Of TextBox).First().Text = Reply
                                             Dlg.AcceptButton.PerformClick()
                                         End If
                                     Next
                                 End Sub
        ' A Windows Forms timer ticks through the message loop. A modal dialog runs its own loop,
        ' so the handler still fires while a menu click waits on ShowDialog.
        Dialogs.Start()
        Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the form comes first, because the tests show a group is written on close. Data
        ' is then deleted after it, so nothing is left for the next test.
        Form.Close()
        Dialogs.Dispose()
        IO.Directory.Delete(Work, True)
        If IO.Directory.Exists(Dpath) Then IO.Directory.Delete(Dpath, True)
    End Sub

    ''' <summary>
    ''' Tests call Start again after Form.Close to open a fresh Form1 and check what the closed one
    ''' saved.
    ''' </summary>
    Private Sub Start()
        Form = New Form1
        Form.Show()
    End Sub

    Private Function Ctl(Name As String) As Control
        ' Find with True searches nested containers too. Index 0 throws if no control has that
        ' name.
        Return Form.Controls.Find(Name, True)(0)
    End Function

    Private ReadOnly Property List As ListView
        Get
            Return Ctl("ListView1")
        End Get
    End Property

    Private Function Names() As String()
        Return List.Items.Cast(Of ListViewItem).Select(Function(I) I.Text).ToArray()
    End Function

    Private Function Slots() As String()
        ' Label1 to Label8 are the eight slots filled from the selected name. Label9 is used apart
        ' from them as the random drop target.
        Return Enumerable.Range(1, 8).Select(Function(N) Ctl("Label" & N).Text).ToArray()
    End Function

    ''' <summary>
    ''' Reply is set before the click because the click may open an input box, which the timer fills
    ''' with Reply. The default "" suits items that ask for nothing.
    ''' </summary>
    Private Sub Menu(Owner As String, Text As String, Optional Answer As String = "")
        Reply = Answer
        Ctl(Owner).ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(I) I.Text = Text).PerformClick()
    End Sub

    Private Sub Add(ParamArray Items() As String)
        For Each Item In Items
            ' Each name takes its own menu click and input box.
            ' ListByHandAddsChangesAndRemovesNames shows that a blank answer such as two spaces
            ' adds no item.
            Menu("ListView1", "新規追加", Item)
        Next
    End Sub

    Private Sub Mode(N As Integer)
        ' RadioButton1 to RadioButton3 pick the rename mode. The tests show mode 1 uses the plain
        ' name, mode 2 adds circled numbers, and mode 3 adds numbers in brackets.
        CType(Ctl("RadioButton" & N), RadioButton).Checked = True
    End Sub

    ' Raises the control's event through its protected On method, as the desktop does.
    Private Sub Raise(Target As String, Handler As String, Args As EventArgs)
        ' The On method is looked up on Control and called by reflection because it is Protected.
        ' Handlers added to the matching event then run as they would for a real desktop event.
        GetType(Control).GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Target), {Args})
    End Sub

    ' Drops the paths onto the control as the desktop hands them in.
    Private Sub Drop(Target As String, ParamArray Paths() As String)
        ' The paths go in under DataFormats.FileDrop, the format a file drop from the desktop
        ' carries. Key state and the coordinates are zero.
        Raise(Target, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, Paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Private Function MakeFile(Name As String) As String
        Dim Fpath As String = IO.Path.Combine(Work, Name)
        ' Each file holds its own name as text, so after a rename ReadAllText shows which original
        ' file ended up under which new name.
        IO.File.WriteAllText(Fpath, Name)
        Return Fpath
    End Function

    Private Function Here() As String()
        ' Ordinal order makes the expected arrays culture-independent; for example "b.txt" sorts
        ' before "新" by code point.
        Return IO.Directory.GetFileSystemEntries(Work).Select(Function(P) IO.Path.GetFileName(P)).OrderBy(Function(P) P, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub StartsOnDefaltWithEmptyListAndSlots()
        Assert.Equal("ドラッグ で リネーム", Form.Text)
        Assert.Equal("Defalt", Ctl("ComboBox1").Text)
        Assert.Empty(Names())
        Assert.All(Slots(), Sub(S) Assert.Equal("", S))
    End Sub

    <Fact>
    Public Sub ListByHandAddsChangesAndRemovesNames()
        Add("山田", "佐藤", "  ", "鈴木", "田中")
        Assert.Equal({"山田", "佐藤", "鈴木", "田中"}, Names())
        List.Items(1).Selected = True
        Menu("ListView1", "変更", "高橋")
        Assert.Equal({"山田", "高橋", "鈴木", "田中"}, Names())
        List.Items(0).Selected = True
        List.Items(2).Selected = True
        Menu("ListView1", "削除")
        Assert.Equal({"田中"}, Names())
    End Sub

    <Fact>
    Public Sub PasteMakesANameOfEachCell()
        Clipboard.SetText("A" & vbTab & "B" & vbCrLf & "C" & vbCrLf)
        Menu("ListView1", "貼り付け")
        Assert.Equal({"A", "B", "C"}, Names())
    End Sub

    <Fact>
    Public Sub FilesDroppedOnTheListAddTheirNames()
        Drop("ListView1", MakeFile("写真.jpg"), MakeFile("memo.txt"))
        Assert.Equal({"写真", "memo"}, Names())
    End Sub

    <Fact>
    Public Sub SelectingANameFillsTheSlotsFromIt()
        ' Ten names are added. Selecting index 1 fills the eight slots with 1 through 8, and
        ' selecting index 7 leaves only 7, 8 and 9, with the rest blank.
        Add("0", "1", "2", "3", "4", "5", "6", "7", "8", "9")
        List.Items(1).Selected = True
        Assert.Equal({"1", "2", "3", "4", "5", "6", "7", "8"}, Slots())
        List.Items(1).Selected = False
        List.Items(7).Selected = True
        Assert.Equal({"7", "8", "9", "", "", "", "", ""}, Slots())
    End Sub

    <Fact>
    Public Sub SlotDropRenamesFilesAndFoldersToItsName()
        Add("新")
        List.Items(0).Selected = True
        Mode(1)
        Dim Folder As String = IO.Path.Combine(Work, "dir")
        IO.Directory.CreateDirectory(Folder)
        ' In mode 1 with the name 新, a.txt becomes 新.txt, keeping its extension, and the folder
        ' becomes 新. b.txt then clashes with 新.txt, so the message counts 1 failure.
        Drop("Label1", MakeFile("a.txt"), Folder, MakeFile("b.txt"))
        Assert.Equal({"b.txt", "新", "新.txt"}, Here())
        Assert.Equal("a.txt", IO.File.ReadAllText(IO.Path.Combine(Work, "新.txt")))
        Assert.Equal("1 個のファイルのリネームに失敗しました。", Said)
    End Sub

    <Fact>
    Public Sub NumberedModesMoveOnToTheNextNumberOnAClash()
        Add("X")
        List.Items(0).Selected = True
        Mode(2)
        MakeFile("X①.txt")
        ' Worked clash: X①.txt already exists, so a.txt goes to X②.txt and b.txt to X③.txt. Then
        ' in mode 3, c.txt becomes X(1).txt and d.txt becomes X(2).txt.
        Drop("Label1", MakeFile("a.txt"), MakeFile("b.txt"))
        Mode(3)
        Drop("Label1", MakeFile("c.txt"), MakeFile("d.txt"))
        Assert.Equal({"X(1).txt", "X(2).txt", "X①.txt", "X②.txt", "X③.txt"}, Here())
        Assert.Equal("X①.txt", IO.File.ReadAllText(IO.Path.Combine(Work, "X①.txt")))
        Assert.Equal("b.txt", IO.File.ReadAllText(IO.Path.Combine(Work, "X③.txt")))
        Assert.Equal("d.txt", IO.File.ReadAllText(IO.Path.Combine(Work, "X(2).txt")))
        Assert.Null(Said)
    End Sub

    <Fact>
    Public Sub RandomDropRenamesEachFileToANameOfTheList()
        Mode(3)
        ' With the list still empty, neither file can be renamed, so both stay and the message
        ' counts 2.
        Drop("Label9", MakeFile("a.txt"), MakeFile("b.txt"))
        Assert.Equal("2 個のファイルのリネームに失敗しました。", Said)
        Assert.Equal({"a.txt", "b.txt"}, Here())
        Add("P", "Q")
        Drop("Label9", IO.Path.Combine(Work, "a.txt"), IO.Path.Combine(Work, "b.txt"))
        ' Which of P or Q each file gets is random, so only the name pattern and the file count
        ' are checked.
        Assert.All(Here(), Sub(F) Assert.Matches("^[PQ]\(\d\)\.txt$", F))
        Assert.Equal(2, Here().Length)
    End Sub

    <Fact>
    Public Sub GroupsAreSavedAndLoadedByName()
        Add("テスト", "B")
        Mode(1)
        ' The input box answers with the new group's name. The form then switches to that group
        ' with an empty list.
        Menu("ComboBox1", "新しいグループ", "仕事")
        Dim Combo As ComboBox = Ctl("ComboBox1")
        Assert.Equal("仕事", Combo.Text)
        Assert.Empty(Names())
        Assert.Equal({"Defalt", "仕事"}, Combo.Items.Cast(Of String).OrderBy(Function(N) N, StringComparer.Ordinal).ToArray())
        Add("C")
        Mode(2)
        ' A choice in the combo box: the click saves this group, the new text loads the other.
        Raise("ComboBox1", "OnClick", EventArgs.Empty)
        ' Choosing Defalt brings back its names and mode 1, so the group file keeps the mode along
        ' with the list.
        Combo.SelectedItem = "Defalt"
        Assert.Equal({"テスト", "B"}, Names())
        Assert.True(CType(Ctl("RadioButton1"), RadioButton).Checked)
        Combo.SelectedItem = "仕事"
        Assert.Equal({"C"}, Names())
        Assert.True(CType(Ctl("RadioButton2"), RadioButton).Checked)
        Menu("ComboBox1", "削除")
        ' A group's file sits in Data under the bare group name, with no extension. After the
        ' delete, the form falls back to Defalt.
        Assert.False(IO.File.Exists(IO.Path.Combine(Dpath, "仕事")))
        Assert.Equal("Defalt", Combo.Text)
        Assert.Equal({"テスト", "B"}, Names())
        Add("D")
        ' Reopening the form shows that D, added after the delete, was saved into Defalt.
        Form.Close()
        Start()
        Assert.Equal({"テスト", "B", "D"}, Names())
        ' From a new group back to one chosen in the list, which is then deleted.
        Menu("ComboBox1", "新しいグループ", "趣味")
        Combo = Ctl("ComboBox1")
        Combo.SelectedItem = "Defalt"
        Assert.Equal({"テスト", "B", "D"}, Names())
        Menu("ComboBox1", "削除")
        Assert.Empty(Names())
    End Sub

    <Fact>
    Public Sub TypedAndDottedGroupNamesAreKeptAndAFailedSaveIsShown()
        Add("A")
        Raise("ComboBox1", "OnClick", EventArgs.Empty)
        Dim Combo As ComboBox = Ctl("ComboBox1")
        ' Typed one character at a time, a new name loads nothing and creates no group file.
        Combo.Text = "v"
        Combo.Text = "v1.2"
        Assert.Equal({"A"}, Names())
        ' Only Defalt has a file, so neither partial text "v" nor "v1.2" made one yet.
        Assert.Equal({"Defalt"}, IO.Directory.GetFiles(Dpath).Select(Function(F) IO.Path.GetFileName(F)).ToArray())
        Add("B")
        Form.Close()
        Start()
        Combo = Ctl("ComboBox1")
        ' After reopening, v1.2 can be chosen and holds both names, so the dot did not cut the
        ' name short.
        Combo.SelectedItem = "v1.2"
        Assert.Equal({"A", "B"}, Names())
        ' A group file that can't be written is reported when the form closes.
        IO.File.Delete(IO.Path.Combine(Dpath, "v1.2"))
        ' A folder with the group's name makes writing the group file fail.
        IO.Directory.CreateDirectory(IO.Path.Combine(Dpath, "v1.2"))
        Form.Close()
        Assert.StartsWith("v1.2 の保存に失敗しました。", Said)
        ' A new form is opened so that Dispose has one to close.
        Start()
    End Sub

    <Fact>
    Public Sub EmptySlotsIgnoreDropsAndCircledMarksEndAfterTwenty()
        Add("X")
        List.Items(0).Selected = True
        Dim Moto As String = MakeFile("a.txt")
        ' Label2 is blank because the list has only one name, so the drop is ignored and no
        ' message appears.
        Drop("Label2", Moto)
        Assert.Equal({"a.txt"}, Here())
        Assert.Null(Said)
        Mode(2)
        ' All twenty circled marks from ① to ⑳ are taken, so mode 2 has no number left. The rename
        ' fails, the file stays, and the count is 1.
        For Each Mark In "①②③④⑤⑥⑦⑧⑨⑩⑪⑫⑬⑭⑮⑯⑰⑱⑲⑳"
            MakeFile("X" & Mark & ".txt")
        Next
        Drop("Label1", Moto)
        Assert.True(IO.File.Exists(Moto))
        Assert.Equal("1 個のファイルのリネームに失敗しました。", Said)
    End Sub
End Class
