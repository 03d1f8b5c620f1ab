Imports System.Reflection

''' <summary>
''' Each job of Form1 on the user folder beside the tests' own exe, through its menu items and the
''' list's events as the program joins them.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Form1 is expected to show exactly this string in TextBox1 when it starts, so the tests build
    ''' every file path on it and never normalise the mixed separators.
    ''' </summary>
    Private ReadOnly Root As String = Application.StartupPath + "/data/{4FD56465-C1S88-C5S4S-FC4D8-CC5D00}/user1"
    ''' <summary>
    ''' A temp folder outside Root holds logs and drag or import sources, so nothing placed there
    ''' ever shows up in the listing that Names() reads.
    ''' </summary>
    Private ReadOnly Outside As String = Path.Combine(Path.GetTempPath(), "user1.Tests.outside")
    Private Form As Form1
    ''' <summary>Answers every modal window by clicking its button Answer, so that none is left waiting.</summary>
    Private WithEvents Answerer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' This is the button text the timer clicks. Answering puts it back to "OK" afterwards, so a
    ''' stray message box later in a test is still closed instead of blocking.
    ''' </summary>
    Private Answer As String = "OK"
    ''' <summary>
    ''' Answering replaces this list on each call, so each call returns only the captions of windows
    ''' opened during its own action.
    ''' </summary>
    Private Captions As New List(Of String)

    ''' <summary>
    ''' xunit builds a new instance for each test, so each test starts with both folders deleted and
    ''' made again empty.
    ''' </summary>
    Public Sub New()
        For Each folder As String In {Root, Outside}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
        Next
        ' The Windows Forms timer ticks on the UI message loop, which a modal window's own loop
        ' keeps pumping. That lets it click buttons while a ShowDialog or MessageBox call blocks
        ' the test's action.
        Answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping before disposing ends the ticks before the form they may touch is released.
        Answerer.Stop()
        Answerer.Dispose()
        If Form IsNot Nothing Then Form.Dispose()
    End Sub

    Private Sub AnswerModals() Handles Answerer.Tick
        ' ToArray takes a snapshot because clicking a button closes the modal window and changes
        ' Application.OpenForms mid-loop. The modeless Form1 is never clicked.
        For Each modal As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToArray()
            Captions.Add(modal.Text)
            modal.Controls.OfType(Of Button).First(Function(b) b.Text = Answer).PerformClick()
        Next
    End Sub

    ''' <summary>Runs action, answering each modal window it opens with the button answer; returns their captions.</summary>
    Private Function Answering(ByVal answer As String, ByVal action As Action) As List(Of String)
        ' The answer must be set before the action, since the action does not return until its
        ' modal window has been closed.
        Me.Answer = answer
        Captions = New List(Of String)
        action()
        Me.Answer = "OK"
        Return Captions
    End Function

    Private Sub ShowForm()
        Form = New Form1
        ' Showing the form must open no window needing an answer; an error message at start would
        ' fail here.
        Assert.Empty(Answering("OK", AddressOf Form.Show))
    End Sub

    Private Function Item(ByVal name As String) As ListViewItem
        ' This returns Nothing when no item has that text, so later use of a missing item fails on
        ' member access rather than on an assertion.
        Return Form.ListView1.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text = name)
    End Function

    Private Function Names() As String()
        Return Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Sub SelectItems(ByVal ParamArray items As String())
        ' Clearing first makes the selection exactly the given names. FocusedItem moves with each
        ' name and ends on the last one.
        Form.ListView1.SelectedItems.Clear()
        For Each name As String In items
            Item(name).Selected = True
            Form.ListView1.FocusedItem = Item(name)
        Next
    End Sub

    ''' <summary>Opens the item name with 打开(O) in the list's context menu.</summary>
    Private Sub OpenItem(ByVal name As String)
        SelectItems(name)
        Form.启动YToolStripMenuItem.PerformClick()
    End Sub

    Private Sub Raise(ByVal method As String, ByVal args As EventArgs)
        ' The protected On* methods of ListView are called through reflection, so the real event
        ' handlers of Form1 run with the given args, as if the user had acted.
        GetType(ListView).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.ListView1, {args})
    End Sub

    ''' <summary>Writes an executable sh script that appends its own name and its arguments to log.</summary>
    Private Sub WriteScript(ByVal script As String, ByVal log As String)
        Directory.CreateDirectory(Path.GetDirectoryName(script))
        ' The log path is single-quoted, so spaces in the temp path survive. "$(basename "$0") $*"
        ' writes the name, a space, then the arguments, so a run with no arguments logs "go.sh "
        ' with a trailing space.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$(basename ""$0"") $*"" >> '" & log & "'" & vbLf)
        ' The script gets its execute bit so it can be started as a program, and WaitForExit makes
        ' sure the mode is set before the test starts it.
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
    End Sub

    Private Function WaitForLines(ByVal log As String, ByVal count As Integer) As String()
        ' The loop polls every 100 ms for up to 10 seconds. On timeout it returns whatever lines
        ' exist, so the assertion shows what was actually logged.
        Dim deadline As Date = Date.Now.AddSeconds(10)
        While Date.Now < deadline AndAlso (Not File.Exists(log) OrElse File.ReadAllLines(log).Length < count)
            ' Task.Delay, not Thread.Sleep: it starts Mono's timer thread during the run, which xunit's
            ' exit watchdog would otherwise start while Mono shuts down, aborting the process.
            Task.Delay(100).Wait()
        End While
        Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
    End Function

    <Fact>
    Public Sub Start_ListsFoldersAndFilesOfTheUserFolder()
        Directory.CreateDirectory(Root + "/docs")
        File.WriteAllText(Root + "/a.txt", "hello")

        ShowForm()

        Assert.Equal(Root, Form.TextBox1.Text)
        Assert.Equal({"a.txt", "docs"}, Names().OrderBy(Function(n) n).ToArray())
        ' "hello" takes 5 bytes, since File.WriteAllText writes UTF-8 with no byte order mark.
        Assert.Equal("5 字节", Item("a.txt").SubItems(1).Text)
        ' The folders' icon at 0, then one icon per file.
        Assert.Equal(2, Form.SmallImageList.Images.Count)
        Assert.Equal({0, 1}, {Item("docs").ImageIndex, Item("a.txt").ImageIndex})
    End Sub

    <Fact>
    Public Sub Listing_ShowsWriteTimeAndNamesPagefileWithPlaceholders()
        File.WriteAllText(Root + "/a.txt", "hello")
        File.SetLastWriteTime(Root + "/a.txt", New Date(2020, 1, 2, 3, 4, 5))
        ' The access time differs from the write time, so column 3 proves the write time is shown
        ' and not the access time.
        File.SetLastAccessTime(Root + "/a.txt", New Date(2021, 6, 7, 8, 9, 10))
        File.WriteAllText(Root + "/pagefile.sys", "")

        ShowForm()

        Assert.Equal(New Date(2020, 1, 2, 3, 4, 5).ToString, Item("a.txt").SubItems(3).Text)
        ' Skip(1) drops the name, leaving the size, write-time and third columns, which for this
        ' file all hold placeholders.
        Assert.Equal({"未知大小", "未知日期", "未知日期"}, Item("pagefile.sys").SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text).ToArray())
    End Sub

    <Fact>
    Public Sub Open_Folder_ListsItAndBackReturns()
        Directory.CreateDirectory(Root + "/docs")
        File.WriteAllText(Root + "/docs/in.txt", "x")
        ShowForm()

        OpenItem("docs")
        Assert.Equal(Path.Combine(Root, "docs"), Form.TextBox1.Text)
        Assert.Equal({"in.txt"}, Names())

        Form.后退ToolStripMenuItem1.PerformClick()
        Assert.Equal(Root, Form.TextBox1.Text)
        ' The first folder stays: Back with nothing before it leaves the list as it is.
        Form.后退ToolStripMenuItem1.PerformClick()
        Assert.Equal(Root, Form.TextBox1.Text)
        Assert.Equal({"docs"}, Names())

        ' A folder gone from disk since the listing: the error is shown and the folder on screen
        ' is listed again.
        Directory.Delete(Root + "/docs", True)
        ' a.txt appears only after the listing, so seeing it, and not docs, proves that the folder
        ' is read again from disk after the error.
        File.WriteAllText(Root + "/a.txt", "a")
        Assert.Equal({"错误"}, Answering("OK", Sub() OpenItem("docs")))
        Assert.Equal(Root, Form.TextBox1.Text)
        Assert.Equal({"a.txt"}, Names())
        ' After the error the cursor must be back to the arrow.
        Assert.Equal(Cursors.Arrow, Form.Cursor)
    End Sub

    <Fact>
    Public Sub Activate_ExecutableFile_StartsIt()
        Dim log As String = Path.Combine(Outside, "started.log")
        WriteScript(Root + "/go.sh", log)
        ShowForm()

        SelectItems("go.sh")
        ' Item activation, not a menu click, runs the selected file; with no arguments the log
        ' line is "go.sh ".
        Raise("OnItemActivate", EventArgs.Empty)

        Assert.Equal({"go.sh "}, WaitForLines(log, 1))
    End Sub

    <Fact>
    Public Sub Refresh_ShowsFileMadeSinceListing()
        ShowForm()
        File.WriteAllText(Root + "/new.txt", "x")

        ' Refresh must read the folder again; without it the file written after ShowForm would not
        ' be listed.
        Form.刷新RToolStripMenuItem.PerformClick()

        Assert.Equal({"new.txt"}, Names())
    End Sub

    ''' <summary>Copies or cuts the folder docs and the file a.txt, opens target and pastes there.</summary>
    Private Sub CopyOrCutThenPasteIntoTarget(ByVal copyOrCut As Func(Of Form1, ToolStripMenuItem))
        Directory.CreateDirectory(Root + "/docs/inner")
        File.WriteAllText(Root + "/docs/inner/x.txt", "x")
        File.WriteAllText(Root + "/a.txt", "a")
        Directory.CreateDirectory(Root + "/target")
        ShowForm()

        SelectItems("docs", "a.txt")
        ' The callback returns the menu item to click, letting a test click others first, as the
        ' copy test does with cut.
        copyOrCut(Form).PerformClick()
        OpenItem("target")
        ' Paste goes into the folder on screen, so target is opened first. The single answered
        ' window is the finish message.
        Assert.Equal({"完成"}, Answering("OK", AddressOf Form.粘贴ToolStripMenuItem.PerformClick))

        Assert.Equal("x", File.ReadAllText(Root + "/target/docs/inner/x.txt"))
        Assert.Equal("a", File.ReadAllText(Root + "/target/a.txt"))
        ' After the paste the list shows target's contents, not Root's.
        Assert.Equal({"a.txt", "docs"}, Names().OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub CopyPaste_CopiesFoldersAndFilesIntoFolderOnScreen()
        ' Copy after a cut of the same items keeps the sources.
        CopyOrCutThenPasteIntoTarget(Function(f)
                                         ' Copy clicked after cut replaces it, so the paste below
                                         ' must leave the sources in place.
                                         f.剪切ToolStripMenuItem.PerformClick()
                                         Return f.复制ToolStripMenuItem
                                     End Function)
        Assert.True(File.Exists(Root + "/docs/inner/x.txt"))
        Assert.True(File.Exists(Root + "/a.txt"))
    End Sub

    <Fact>
    Public Sub CutPaste_MovesFoldersAndFilesIntoFolderOnScreen()
        CopyOrCutThenPasteIntoTarget(Function(f) f.剪切ToolStripMenuItem)
        Assert.False(Directory.Exists(Root + "/docs"))
        Assert.False(File.Exists(Root + "/a.txt"))
    End Sub

    <Fact>
    Public Sub Paste_IntoFolderGoneFromDisk_SaysItFailed()
        File.WriteAllText(Root + "/a.txt", "a")
        Directory.CreateDirectory(Root + "/target")
        ShowForm()
        SelectItems("a.txt")
        Form.复制ToolStripMenuItem.PerformClick()
        OpenItem("target")
        ' The target is deleted while it is still on screen, so the paste is aimed at a folder
        ' that no longer exists.
        Directory.Delete(Root + "/target")

        Assert.Equal({"错误"}, Answering("OK", AddressOf Form.粘贴ToolStripMenuItem.PerformClick))
    End Sub

    <Fact>
    Public Sub Delete_AsksThenNoKeepsAndYesDeletes()
        Directory.CreateDirectory(Root + "/docs/inner")
        File.WriteAllText(Root + "/a.txt", "a")
        File.WriteAllText(Root + "/b.txt", "b")
        ShowForm()

        SelectItems("docs", "a.txt")
        ' Answering "No" leaves both items. "Yes" below removes even docs, which still holds a
        ' subfolder.
        Assert.Equal({"小心"}, Answering("No", AddressOf Form.删除ToolStripMenuItem1.PerformClick))
        Assert.True(Directory.Exists(Root + "/docs") AndAlso File.Exists(Root + "/a.txt"))

        SelectItems("docs", "a.txt")
        Assert.Equal({"小心"}, Answering("Yes", AddressOf Form.删除ToolStripMenuItem1.PerformClick))
        Assert.False(Directory.Exists(Root + "/docs") OrElse File.Exists(Root + "/a.txt"))
        Assert.Equal({"b.txt"}, Names())
    End Sub

    <Fact>
    Public Sub Drop_OnlyFileDropsAreTaken_AndCopiedIntoFolderOnScreen()
        File.WriteAllText(Outside + "/dropped.txt", "d")
        ShowForm()
        Dim files As New DataObject(DataFormats.FileDrop, {Outside + "/dropped.txt"})
        ' A text-only drag starts with effect None; OnDragEnter must leave it None, while the file
        ' drop is set to Copy.
        Dim text As New DragEventArgs(New DataObject(DataFormats.Text, "words"), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Dim drop As New DragEventArgs(files, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)

        Raise("OnDragEnter", text)
        Raise("OnDragEnter", drop)
        Assert.Equal(DragDropEffects.None, text.Effect)
        Assert.Equal(DragDropEffects.Copy, drop.Effect)

        ' The drop copies into the folder on screen and lists it again.
        Raise("OnDragDrop", drop)
        Assert.Equal("d", File.ReadAllText(Root + "/dropped.txt"))
        Assert.Equal({"dropped.txt"}, Names())
    End Sub

    <Fact>
    Public Sub Import_CopiesChosenFileIntoFolderOnScreen()
        File.WriteAllText(Outside + "/chosen.txt", "c")
        Directory.CreateDirectory(Root + "/docs")
        ShowForm()
        OpenItem("docs")

        ' FileName is set before the click. The dialog is then answered like any modal window, by
        ' its Open button, and its caption is what the assertion checks.
        Form.OpenFileDialog1.FileName = Outside + "/chosen.txt"
        Assert.Equal({"请选择一个文件"}, Answering("Open", AddressOf Form.导入文件RToolStripMenuItem.PerformClick))

        Assert.Equal("c", File.ReadAllText(Root + "/docs/chosen.txt"))
        Assert.Equal({"chosen.txt"}, Names())
    End Sub

    <Fact>
    Public Sub HelpAndAbout_StartTheirPrograms_OrSayTheyAreMissing()
        Dim log As String = Path.Combine(Outside, "started.log")
        ' Plain sh scripts stand under the .exe names at the paths the help and about items start.
        WriteScript(Application.StartupPath + "/help/help.exe", log)
        WriteScript(Application.StartupPath + "/dstpdo.exe", log)
        ShowForm()

        Form.帮助主题ToolStripMenuItem.PerformClick()
        Assert.Equal({"help.exe "}, WaitForLines(log, 1))
        Form.关于ToolStripMenuItem.PerformClick()
        ' The second line shows that About starts its program with one argument.
        Assert.Equal({"help.exe ", "dstpdo.exe belsator"}, WaitForLines(log, 2))

        ' With both programs deleted, each item must show a message instead of starting anything.
        File.Delete(Application.StartupPath + "/help/help.exe")
        File.Delete(Application.StartupPath + "/dstpdo.exe")
        Assert.Equal({"帮助"}, Answering("OK", AddressOf Form.帮助主题ToolStripMenuItem.PerformClick))
        Assert.Equal({"帮助"}, Answering("OK", AddressOf Form.关于ToolStripMenuItem.PerformClick))
    End Sub

End Class
