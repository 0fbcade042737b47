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
        If IO.Directory.Exists(Dpath) Then IO.Directory.Delete(Dpath, True)
        IO.Directory.CreateDirectory(Work)
        ' Every dialog that opens while the form waits for it is answered: an input box gets Reply
        ' and OK, a message box is read into Said and closed.
        AddHandler Dialogs.Tick, Sub()
                                     For Each Dlg As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Dlg Is Form Then Continue For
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
        Dialogs.Start()
        Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dialogs.Dispose()
        Form.Close()
        IO.Directory.Delete(Work, True)
        If IO.Directory.Exists(Dpath) Then IO.Directory.Delete(Dpath, True)
    End Sub

    Private Sub Start()
        Form = New Form1
        Form.Show()
    End Sub

    Private Function Ctl(Name As String) As Control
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
        Return Enumerable.Range(1, 8).Select(Function(N) Ctl("Label" & N).Text).ToArray()
    End Function

    Private Sub Menu(Owner As String, Text As String, Optional Answer As String = "")
        Reply = Answer
        Ctl(Owner).ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(I) I.Text = Text).PerformClick()
    End Sub

    Private Sub Add(ParamArray Items() As String)
        For Each Item In Items
            Menu("ListView1", "新規追加", Item)
        Next
    End Sub

    Private Sub Mode(N As Integer)
        CType(Ctl("RadioButton" & N), RadioButton).Checked = True
    End Sub

    ' Drops the paths onto the control as the desktop hands them in.
    Private Sub Drop(Target As String, ParamArray Paths() As String)
        Dim Args As New DragEventArgs(New DataObject(DataFormats.FileDrop, Paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Target), {Args})
    End Sub

    Private Function MakeFile(Name As String) As String
        Dim Fpath As String = IO.Path.Combine(Work, Name)
        IO.File.WriteAllText(Fpath, Name)
        Return Fpath
    End Function

    Private Function Here() As String()
        Return IO.Directory.GetFileSystemEntries(Work).Select(Function(P) IO.Path.GetFileName(P)).OrderBy(Function(P) P, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub StartsOnDefaltWithEmptyListAndSlots()
        Assert.Equal("ドラッグ で リネーム", Form.Text)
        Assert.Equal("Defalt", Ctl("ComboBox1").Text)
        Assert.Empty(Names())
        Assert.All(Slots(), Sub(S) Assert.Equal("", S))
    End Sub
End Class
