''' <summary>
''' Keeps named groups of target names and renames dropped files and folders to them. Each group is
''' a file in the Data folder beside the program, holding a mode digit and the names joined by
''' commas. GetList fills ComboBox1 from that folder, LoadData reads the chosen group into ListView1
''' and the radio buttons, and SaveData writes it back when the dropdown is clicked, before a new
''' group is made and on closing. Selecting a name shows it and the next seven in Label1 to Label8;
''' dropping paths on one of those labels renames them to that name through RenameMain, and dropping
''' on Label9 gives each path a name drawn at random from the list. The radio buttons choose the
''' bare name, the name plus a circled-number mark, or the name plus a bracketed counter; the last
''' two count upward until ReName finds a free target.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Paths from the latest drop on Label1 to Label8, filled by the drop handler and read by
    ''' RenameMain, which takes no path argument.
    ''' </summary>
    Private Sfile() As String
    ''' <summary>
    ''' Failed renames in the current drop, reset at the start of each drop and reported in one
    ''' message at the end.
    ''' </summary>
    Private ErrCo As Integer
    ''' <summary>
    ''' The twenty marks tried in order by the circled-number mode. They are split on commas at use,
    ''' so SMaru(0) is ① and SMaru(19) is ⑳.
    ''' </summary>
    Private Const Maru As String = "①,②,③,④,⑤,⑥,⑦,⑧,⑨,⑩,⑪,⑫,⑬,⑭,⑮,⑯,⑰,⑱,⑲,⑳"

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One full-width detail column with grid lines; LoadData repeats this setup because
        ' ListView.Clear also removes the columns.
        With ListView1
            .Clear()
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .Columns.Add("名称", -2, HorizontalAlignment.Left)
        End With

        ' Setting the text in GetList can already load data through TextChanged; the explicit call
        ' covers the case where the text did not change or names no group file yet.
        GetList()
        LoadData()
    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing always writes the current group, so edits made since the last switch are kept
        ' without a separate save command.
        SaveData()
    End Sub

    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter
        ' Each drop target accepts only file drops. Without a Copy effect here, the matching
        ' DragDrop handler is not raised.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Label1_DragEnter(sender As Object, e As DragEventArgs) Handles Label1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Label2_DragEnter(sender As Object, e As DragEventArgs) Handles Label2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Label3_DragEnter(sender As Object, e As DragEventArgs) Handles Label3.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Label4_DragEnter(sender As Object, e As DragEventArgs) Handles Label4.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Label5_DragEnter(sender As Object, e As DragEventArgs) Handles Label5.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Label6_DragEnter(sender As Object, e As DragEventArgs) Handles Label6.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Label7_DragEnter(sender As Object, e As DragEventArgs) Handles Label7.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub


    Private Sub Label8_DragEnter(sender As Object, e As DragEventArgs) Handles Label8.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub


    Private Sub ListView1_DragDrop(sender As Object, e As DragEventArgs) Handles ListView1.DragDrop
        Try
            With ListView1
                ' Each dropped path is added as a name without folder or extension, so
                ' "C:\x\Report.txt" becomes "Report". The drop list is fetched again for every
                ' element.
                For intLoop As Long = 0 To UBound(e.Data.GetData(DataFormats.FileDrop))
                    .Items.Add(System.IO.Path.GetFileNameWithoutExtension(e.Data.GetData(DataFormats.FileDrop)(intLoop)))
                Next
                ' Refits the only column so that longer new names are not cut off.
                .Columns(0).Width = -2
            End With
        Catch ex As Exception
            'おきない
        End Try
    End Sub


    Public Sub GetList()
        Try

            Dim Dpath As String = IO.Path.Combine(Application.StartupPath, "Data")

            With ComboBox1
                ' Keeps the typed or selected group name so it can be restored after the list is
                ' rebuilt.
                Dim Stmp As String = .Text
                .Items.Clear()

                ' With no Data folder there is nothing to list, and the group falls back to
                ' "Defalt".
                If System.IO.Directory.Exists(Dpath) = False Then
                    .Text = "Defalt"
                    Exit Sub
                End If
                Dim Aname() As String = System.IO.Directory.GetFiles(Dpath, "*.*")
                Dim Sname As String
                For lp As Integer = 0 To Aname.Length - 1

                    ' Only the file name is listed, so each item is a group name that LoadData and
                    ' SaveData can join back onto the Data folder.
                    Sname = Trim(System.IO.Path.GetFileName(Aname(lp)))
                    If Sname <> "" Then .Items.Add(Sname)
                Next

                ' リストに存在したか
                If System.IO.File.Exists(IO.Path.Combine(Dpath, Stmp)) = True Then
                    ' Setting Text raises ComboBox1_TextChanged, which loads the group when its
                    ' file exists.
                    .Text = Stmp
                Else
                    .Text = "Defalt"
                End If

            End With

        Catch ex As Exception

        End Try
    End Sub

    Public Sub LoadData()
        Try

            ' The group file is named exactly as the combo text, with no extension added.
            Dim Fpath As String = IO.Path.Combine(Application.StartupPath, "Data\" & ComboBox1.Text)

            With ListView1
                ' Clear drops all items and columns, so the old group's names never mix with the
                ' loaded ones.
                .Clear()
                .View = View.Details
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("名称", -2, HorizontalAlignment.Left)

                ' An unknown group gets an empty file at once, so it is listed by the next
                ' GetList. If the Data folder is missing, the writer throws, the Catch skips the
                ' rest, and the list stays empty.
                If System.IO.File.Exists(Fpath) = False Then
                    Dim swWriter As New System.IO.StreamWriter(Fpath, False, SubRu.Enc)
                    swWriter.Close()
                    Exit Sub
                End If


                Dim srReader As New System.IO.StreamReader(Fpath, SubRu.Enc)
                Dim SData As String = srReader.ReadToEnd()
                ' Field 0 is the mode digit and the rest are names. For example, "1,Cat,Dog"
                ' selects RadioButton2 and lists Cat and Dog; an empty file yields one empty field
                ' and selects RadioButton3.
                Dim SAry() As String = SData.Split(",")
                srReader.Close()

                Select Case SAry(0)
                    Case "0"
                        RadioButton1.Checked = True
                    Case "1"
                        RadioButton2.Checked = True
                    Case Else
                        RadioButton3.Checked = True
                End Select


                For lp As Integer = 1 To SAry.Length - 1
                    ' Blank or space-only fields, such as the one after a trailing comma, are
                    ' skipped. Other names are added untrimmed.
                    If Trim(SAry(lp)) <> "" Then
                        .Items.Add(SAry(lp))
                    End If
                Next
                .Columns(0).Width = -2
            End With
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SaveData()
        Try
            Dim Dpath As String = IO.Path.Combine(Application.StartupPath, "Data")
            Dim Fpath As String = IO.Path.Combine(Dpath, ComboBox1.Text)
            ' The folder is created here so that saving works on first use, before any group file
            ' exists.
            If System.IO.Directory.Exists(Dpath) = False Then
                System.IO.Directory.CreateDirectory(Dpath)
            End If
            Dim swWriter As New System.IO.StreamWriter(Fpath, False, SubRu.Enc)
            With ListView1
                ' VB sizes by upper bound, so this holds Count + 1 fields: the mode digit and then
                ' one per item. For example, two items in RadioButton3 mode are written as
                ' "2,Cat,Dog".
                Dim SAry(.Items.Count) As String

                ' The digit matches what LoadData reads: 0 and 1 for the first two buttons and
                ' anything else for the third.
                If RadioButton1.Checked = True Then
                    SAry(0) = "0"
                ElseIf RadioButton2.Checked = True Then
                    SAry(0) = "1"
                Else
                    SAry(0) = "2"
                End If

                For lp As Integer = 0 To .Items.Count - 1
                    SAry(lp + 1) = .Items(lp).Text
                Next lp
                swWriter.Write(Join(SAry, ","))
            End With
            swWriter.Close()
        Catch ex As Exception
            ' This is the only handler in the form that reports an exception; the others ignore
            ' their failures silently.
            MsgBox(ComboBox1.Text & " の保存に失敗しました。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "保存失敗")
        End Try
    End Sub


    Private Sub 新しいグループToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 新しいグループToolStripMenuItem1.Click
        Try
            Dim SGrp As String = InputBox("新しいグループ名を入力してください。", "新規グループ")
            ' Entering the current name does nothing, so the group is not saved and reloaded onto
            ' itself.
            If SGrp = ComboBox1.Text Then
                Exit Sub
            End If
            ' The old group is saved before the text changes, because SaveData writes to whatever
            ' name ComboBox1 holds.
            SaveData()

            ComboBox1.Text = SGrp
            ' LoadData creates the empty file before GetList runs. Otherwise GetList would not
            ' find the new name and would reset the text to "Defalt".
            LoadData()
            GetList()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox1_Click(sender As Object, e As EventArgs) Handles ComboBox1.Click
        ' Saves the current group before a dropdown choice changes the text and ComboBox1_TextChanged
        ' loads another group.
        SaveData()
    End Sub

    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged, ComboBox1.SelectedIndexChanged
        ' Only an existing group is loaded: a name being typed keeps the list and creates no file.
        ' A choice in the list raises SelectedIndexChanged even where the text raises no TextChanged.
        If System.IO.File.Exists(IO.Path.Combine(Application.StartupPath, "Data\" & ComboBox1.Text)) Then LoadData()
    End Sub

    Private Sub 削除ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 削除ToolStripMenuItem1.Click
        Try
            Dim Dpath As String = IO.Path.Combine(Application.StartupPath, "Data")
            Dim Fpath As String = IO.Path.Combine(Dpath, ComboBox1.Text)

            ' Kill throws when the file does not exist, and the Catch then skips the reload.
            Kill(Fpath)
            ' The group file is gone, so GetList falls back to "Defalt" and LoadData loads that group.
            GetList()
            LoadData()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub 新規作成ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 新規作成ToolStripMenuItem.Click
        Try
            Dim SFile As String = InputBox("ファイル名を入力してください。", "新規入力")
            If Trim(SFile) <> "" Then
                ' The text is added as typed, without trimming or a duplicate check.
                ListView1.Items.Add(SFile)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub 変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 変更ToolStripMenuItem.Click
        Try
            If ListView1.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            With ListView1.SelectedItems(0)

                ' Only the first selected item is edited; the old text is offered as the default
                ' answer.
                Dim SFile As String = InputBox("ファイル名を入力してください。", "変更入力", .Text)
                If Trim(SFile) <> "" Then
                    ListView1.SelectedItems(0).Text = SFile
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub 貼り付けToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 貼り付けToolStripMenuItem.Click
        Try
            If Clipboard.ContainsText() = False Then Exit Sub

            Dim Stmp As String = Clipboard.GetText()
            ' CRLF is reduced to CR, and tabs are turned into CR as well, so each row and each
            ' tab-separated cell becomes one name after the split on CR.
            Stmp = Replace(Stmp, vbCrLf, vbCr)
            Stmp = Replace(Stmp, vbTab, vbCr)


            Dim Nary() As String = Stmp.Split(vbCr)
            With ListView1.Items
                For lp As Integer = 0 To Nary.Length - 1
                    ' Blank pieces, such as those left by trailing line breaks, are dropped.
                    If Trim(Nary(lp)) <> "" Then
                        .Add(Nary(lp))
                    End If
                Next
            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub 削除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 削除ToolStripMenuItem.Click
        With ListView1
            ' The count is read once when the loop starts, and removing SelectedItems(0) shifts
            ' the next selected item to index 0, so every selected item is removed.
            For lp As Integer = 0 To .SelectedItems.Count - 1
                .SelectedItems(0).Remove()
            Next
        End With

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            With ListView1

                ' Clicking off all items keeps the labels as they are instead of clearing them.
                If .SelectedItems.Count = 0 Then Exit Sub
                Dim Ent As Integer = .SelectedItems(0).Index
                ' All labels are cleared first. When fewer than seven items follow the selection,
                ' the first out-of-range lookup jumps to the Catch and the remaining labels stay
                ' empty, which the drop handlers treat as no target.
                Label1.Text = ""
                Label2.Text = ""
                Label3.Text = ""
                Label4.Text = ""
                Label5.Text = ""
                Label6.Text = ""
                Label7.Text = ""
                Label8.Text = ""

                Label1.Text = .Items(Ent).Text
                Label2.Text = .Items(Ent + 1).Text
                Label3.Text = .Items(Ent + 2).Text
                Label4.Text = .Items(Ent + 3).Text
                Label5.Text = .Items(Ent + 4).Text
                Label6.Text = .Items(Ent + 5).Text
                Label7.Text = .Items(Ent + 6).Text
                Label8.Text = .Items(Ent + 7).Text
            End With
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Label1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label1.DragDrop
        Try

            ' An empty label has no target name, so the drop is ignored.
            If Label1.Text = "" Then Exit Sub
            ' Copies the dropped paths into the shared Sfile array, which RenameMain reads, before
            ' the rename runs.
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label1.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub


    Private Sub Label2_DragDrop(sender As Object, e As DragEventArgs) Handles Label2.DragDrop
        Try

            If Label2.Text = "" Then Exit Sub
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label2.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub


    Private Sub Label3_DragDrop(sender As Object, e As DragEventArgs) Handles Label3.DragDrop
        Try

            If Label3.Text = "" Then Exit Sub
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label3.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub

    Private Sub Label4_DragDrop(sender As Object, e As DragEventArgs) Handles Label4.DragDrop
        Try

            If Label4.Text = "" Then Exit Sub
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label4.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub

    Private Sub Label5_DragDrop(sender As Object, e As DragEventArgs) Handles Label5.DragDrop
        Try

            If Label5.Text = "" Then Exit Sub
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label5.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub

    Private Sub Label6_DragDrop(sender As Object, e As DragEventArgs) Handles Label6.DragDrop
        Try

            If Label6.Text = "" Then Exit Sub
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label6.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub

    Private Sub Label7_DragDrop(sender As Object, e As DragEventArgs) Handles Label7.DragDrop
        Try

            If Label7.Text = "" Then Exit Sub
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label7.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub

    Private Sub Label8_DragDrop(sender As Object, e As DragEventArgs) Handles Label8.DragDrop
        Try

            If Label8.Text = "" Then Exit Sub
            ReDim Sfile(UBound(e.Data.GetData(DataFormats.FileDrop)))
            ErrCo = 0
            For intLoop As Long = 0 To Sfile.Length - 1
                Sfile(intLoop) = e.Data.GetData(DataFormats.FileDrop)(intLoop)
            Next
            RenameMain(Label8.Text)
        Catch ex As Exception
            'おきない
        End Try
    End Sub


    Public Sub RenameMain(ByVal ToName As String)
        ' These hold values per dropped path and are reset for each path in the loop.
        Dim SExt As String
        Dim Folsep As String
        Dim Retry As Boolean

        Try
            Dim Numb As Long = 1

            Dim SMaru() As String = Maru.Split(",")

            ErrCo = 0
            ' Each path is renamed inside its own folder; SExt is re-added by ReName for files, so
            ' only the base name changes.
            For lp As Long = 0 To Sfile.Length - 1

                SExt = IO.Path.GetExtension(Sfile(lp))
                Folsep = IO.Path.GetDirectoryName(Sfile(lp))
                Numb = 1
                ' The loop keeps trying new suffixes until ReName succeeds, an error is counted,
                ' or the suffix range runs out.
                While True
                    If RadioButton1.Checked Then
                        Dim Epath As String = IO.Path.Combine(Folsep, ToName)
                        ' Bare-name mode makes exactly one attempt, and any existing target counts
                        ' as a failure.
                        If ReName(Sfile(lp), Epath, SExt, Retry) = False Then
                            ErrCo += 1
                        End If
                        Exit While
                    ElseIf RadioButton2.Checked Then
                        ' Numb starts at 1 and picks SMaru(Numb - 1), so with 20 marks the tries
                        ' run ① to ⑳; passing SMaru.Length counts as a failure.
                        If Numb > SMaru.Length Then
                            ErrCo += 1
                            Exit While
                        End If
                        Dim Epath As String = IO.Path.Combine(Folsep, ToName & SMaru(Numb - 1))

                        If ReName(Sfile(lp), Epath, SExt, Retry) = True Then Exit While
                    Else
                        ' Counter mode tries "(1)", "(2)" and so on. For example, with Cat(1).jpg
                        ' already present, Photo.jpg is moved to Cat(2).jpg on the second pass.
                        Dim Epath As String = IO.Path.Combine(Folsep, ToName & "(" & Numb & ")")
                        If ReName(Sfile(lp), Epath, SExt, Retry) = True Then Exit While
                    End If
                    ' Retry is False only when ReName caught an exception, which counts as one
                    ' failure instead of trying more suffixes.
                    If Not Retry Then
                        ErrCo += 1
                        Exit While
                    End If
                    Numb = Numb + 1
                    ' Caps the counter so the loop ends: attempts run up to "(99998)".
                    If Numb = 99999 Then
                        ErrCo += 1
                        Exit While
                    End If
                End While
            Next lp
            If ErrCo <> 0 Then
                MsgBox(ErrCo.ToString & " 個のファイルのリネームに失敗しました。", MsgBoxStyle.Exclamation, "リネーム失敗")
            End If
        Catch ex As Exception
            'おきない
        End Try
    End Sub


    ''' <summary>
    ''' Moves Moto to Hen and returns True. A file keeps its extension MExt appended to Hen, but a
    ''' folder is moved to Hen as is. The result is False with Retry True when the target already
    ''' exists or Moto is neither a file nor a folder, and False with Retry False when the move
    ''' throws.
    ''' </summary>
    Function ReName(ByVal Moto As String, ByVal Hen As String, ByVal MExt As String, ByRef Retry As Boolean) As Boolean
        Try
            Retry = True
            ' Existence is checked before the move so that an occupied name returns False and the
            ' caller can try the next suffix.
            If System.IO.File.Exists(Moto) Then

                If System.IO.File.Exists(Hen & MExt) = False Then
                    Hen = Hen & MExt
                    System.IO.File.Move(Moto, Hen)
                    Return True
                End If
            ElseIf System.IO.Directory.Exists(Moto) Then
                If System.IO.Directory.Exists(Hen) = False Then
                    System.IO.Directory.Move(Moto, Hen)
                    Return True
                End If
            End If
            Return False

        Catch ex As Exception
            Retry = False
            Return False
        End Try
    End Function

    Private Sub Label9_DragEnter(sender As Object, e As DragEventArgs) Handles Label9.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub Label9_DragDrop(sender As Object, e As DragEventArgs) Handles Label9.DragDrop
        Try
            Dim SMaru() As String = Maru.Split(",")
            Dim Rand As New System.Random(Environment.TickCount)
            Dim OutData As Integer
            Dim OutNumb As Integer
            Dim Pnt As Integer
            Dim Numb As Integer
            Dim SName As String
            Dim SExt As String
            Dim Epath As String
            Dim Folsep As String
            Dim MRand() As Boolean
            Dim SNames() As String
            Dim Retry As Boolean

            ErrCo = 0
            With ListView1
                ' The names are copied once, so every dropped path draws from the same snapshot.
                ' With an empty list Pnt is -1, and each path counts as one failure at once.
                Pnt = .Items.Count - 1
                ReDim SNames(Pnt)
                For Lp As Integer = 0 To SNames.Length - 1
                    SNames(Lp) = .Items(Lp).Text
                Next
            End With

            For intLoop As Integer = 0 To UBound(e.Data.GetData(DataFormats.FileDrop))
                SName = e.Data.GetData(DataFormats.FileDrop)(intLoop)
                SExt = System.IO.Path.GetExtension(SName)
                Folsep = System.IO.Path.GetDirectoryName(SName)

                ' MRand marks which names this path has already tried and is reset for each
                ' dropped path.
                ReDim MRand(Pnt)
                Numb = 0
                While True
                    ' Numb counts the distinct names tried; after all Pnt + 1 have failed, the
                    ' path counts as one failure.
                    If Numb > Pnt Then
                        ErrCo += 1
                        Exit While
                    End If
                    ' The upper bound of Random.Next is exclusive, so OutNumb runs from 0 to Pnt.
                    ' Repeats are drawn again until an unused name comes up.
                    OutNumb = Rand.Next(0, SNames.Length)
                    If MRand(OutNumb) = True Then Continue While
                    OutData = 1
                    MRand(OutNumb) = True
                    Numb += 1
                    ' For the drawn name, suffixes are tried as in RenameMain. A success moves on
                    ' to the next dropped path, while exhausted suffixes or a thrown error draw
                    ' another name instead of counting a failure.
                    While True

                        If RadioButton1.Checked Then
                            Epath = System.IO.Path.Combine(Folsep, SNames(OutNumb))
                            If ReName(SName, Epath, SExt, Retry) = False Then
                                ' In bare-name mode, an occupied name leaves this inner loop, and
                                ' the outer loop draws a different name.
                                Exit While
                            Else
                                Continue For
                            End If
                        ElseIf RadioButton2.Checked Then
                            If OutData > SMaru.Length Then
                                Exit While
                            End If
                            Epath = System.IO.Path.Combine(Folsep, SNames(OutNumb) & SMaru(OutData - 1))
                        Else
                            Epath = System.IO.Path.Combine(Folsep, SNames(OutNumb) & "(" & OutData & ")")
                        End If
                        If ReName(SName, Epath, SExt, Retry) = True Then Continue For

                        If Retry = False Then Exit While
                        OutData = OutData + 1
                        If OutData = 99999 Then Exit While
                    End While

                End While

            Next
            If ErrCo <> 0 Then
                MsgBox(ErrCo.ToString & " 個のファイルのリネームに失敗しました。", MsgBoxStyle.Exclamation, "リネーム失敗")
            End If
        Catch ex As Exception
            'おきない
        End Try

    End Sub
End Class
