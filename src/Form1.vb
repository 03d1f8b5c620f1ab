' A WinForms file browser that lists one folder at a time in ListView1 and lets the user open,
' copy, cut, paste, delete, import and drag-drop files into the folder on screen. InitList2 fills
' the list and both image lists. ShowFolder and folder activation also push the listed path onto
' pre, and Back walks that history. TextBox1.Text holds the folder on screen and is the target of
' every paste, drop, import and refresh. Copy and cut only record paths in selectedPaths and set
' isCut, so one of them must run before PasteCopied has anything to do.
Imports System.IO
Imports System.Runtime.InteropServices
Public Class Form1

    Private Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
#Region "相关API声明"
    ''' <summary>
    ''' Sequential layout and the fixed-length ByValTStr strings of 260 and 80 characters let this
    ''' structure be passed by reference to SHGetFileInfo, which writes the icon handle into hIcon.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Structure SHFILEINFO

        Public hIcon As System.IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String
    End Structure '结构体返回文件的名字，相关信息，以及图标句柄

    ''' <summary>
    ''' A return of zero means the lookup failed, and SetIcon then adds nothing; a nonzero return
    ''' means hIcon holds a handle.
    ''' </summary>
    Private Declare Function SHGetFileInfo Lib "shell32.dll" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr

    Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInst As Integer, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As Integer

    ''' <summary>
    ''' SetIcon calls this on each handle it gets from SHGetFileInfo, after the icon has been added
    ''' to an image list.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Integer
#End Region
    ''' <summary>
    ''' The last entry of pre is the folder on screen. Back moves that entry into iNext and lists
    ''' the entry before it.
    ''' </summary>
    Dim pre As New System.Collections.Specialized.StringCollection  'pre前、next后进先出
    Dim iNext As New System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' Lists the folder in the field folderToShow and pushes it on pre. Refresh, paste and delete
    ''' all call this, so each of them adds another entry that Back has to pass.
    ''' </summary>
    Public Sub ShowFolder() '获取主要信息并输出

        InitList2(folderToShow)
        pre.Add(folderToShow)
    End Sub
    ''' <summary>
    ''' Set only at the end of a successful InitList2, so after a failed listing it still names the
    ''' previous folder, which the activation handlers fall back to.
    ''' </summary>
    Dim strFilePath As String = ""
    Dim treenode As TreeNode
    Dim isSplit As Boolean = True
    ''' <summary>
    ''' Set by cut, cleared by copy, and cleared again by PasteCopied before it deletes the sources.
    ''' </summary>
    Dim isCut As Boolean = False
    ''' <summary>
    ''' Rebuilds the whole view for strName: image lists and items are cleared, the folder icon is
    ''' added, then subfolder items and file items are added with their icons.
    ''' </summary>
    Private Sub InitList2(ByVal strName As String)
        Cursor = Cursors.WaitCursor '修改光标图标
        LargeImageList.Images.Clear()
        SmallImageList.Images.Clear()
        ListView1.SmallImageList = SmallImageList
        ' ListView.Clear removes the columns as well as the items, which is why the four columns
        ' are added again on every listing.
        ListView1.Clear()
        ' Index 0 is the folder icon that every folder uses; the files' icons follow from 1.
        SetIcon(SmallImageList, strName, False)
        SetIcon(LargeImageList, strName, True)

        ListView1.Columns.Add("文件名", 160, HorizontalAlignment.Left)
        ListView1.Columns.Add("文件大小", 120, HorizontalAlignment.Left)
        ListView1.Columns.Add("创建时间", 120, HorizontalAlignment.Left)
        ListView1.Columns.Add("修改时间", 200, HorizontalAlignment.Left)


        Dim i As Integer = 0
        Dim dir As System.IO.DirectoryInfo
        dir = New System.IO.DirectoryInfo(strName)
        ' An exception from GetDirectories leaves InitList2 after the view is already cleared; the
        ' activation handlers rely on this to report a folder that cannot be opened. Folder items
        ' carry only a name, so their SubItems.Count is 1, and that is how files are told apart
        ' from folders.
        For Each chFolder As System.IO.DirectoryInfo In dir.GetDirectories
            Dim folderItem As New ListViewItem(chFolder.Name, 0)
            folderItem.Tag = chFolder.FullName
            ListView1.Items.Insert(i, folderItem)
            i += 1
        Next chFolder


        Dim fis() As System.IO.FileInfo
        ' If GetFiles fails, only the folder items are shown, and the method returns before
        ' strFilePath, TextBox1 and the cursor are updated.
        Try
            fis = dir.GetFiles()
        Catch ex As Exception
            Return
        End Try
        ' cells(3) gives four slots, indexes 0 to 3, one for each column.
        Dim cells(3) As String
        Dim position As Integer = 0
        Dim iconIndex As Integer = 1
        Dim fileName As String = "" '临时转换变量
        Dim fullName As String = ""

        For Each fi As System.IO.FileInfo In fis
            fileName = fi.Name  '得到文件的名字，例如：aaa.txt
            fullName = fi.FullName '得到文件的路径和名字，例如：C：/aaa/aaa.txt
            cells(0) = fileName
            ' pagefile.sys gets placeholder text instead of its length and dates.
            If fileName <> "pagefile.sys" Then
                cells(1) = fi.Length & " 字节"
                cells(2) = fi.CreationTime.ToString
                cells(3) = fi.LastWriteTime.ToString
            Else
                cells(1) = "未知大小"
                cells(2) = "未知日期"
                cells(3) = "未知日期"
            End If

            Try
                ' SmallImageList gets the small icon (&H1) and LargeImageList the large one.
                SetIcon(SmallImageList, fullName, False)
                SetIcon(LargeImageList, fullName, True)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            ' iconIndex counts on exactly one icon being added to SmallImageList per file. A file
            ' whose icon lookup returns 0 adds none and shifts the icons of the files after it.
            Dim lvi As New ListViewItem(cells, iconIndex)
            ' position restarts at 0, so files go in ahead of the folders. With folders A and B
            ' already at 0 and 1, file x inserted at 0 gives x, A, B, and file y inserted at 1
            ' gives x, y, A, B.
            ListView1.Items.Insert(position, lvi)
            lvi.Tag = fullName
            position += 1
            iconIndex += 1

        Next fi
        strFilePath = strName
        TextBox1.Text = strName

        Cursor = Cursors.Arrow '归位光标图标

    End Sub
    '窗体加载（一开始启动时运行的代码）
#Region "修改显示图标"
    ''' <summary>
    ''' 设置指定项的图标
    ''' </summary>
    ''' <param name="imageList">ImageList控件</param>
    ''' <param name="FileName">文件名</param>
    ''' <param name="large">大小图标（小图标，大图标）</param>
    Private Sub SetIcon(ByVal imageList As ImageList, ByVal FileName As String, ByVal large As Boolean)
        Dim shfi As New SHFILEINFO
        If large = True Then
            Dim r As IntPtr = SHGetFileInfo(FileName, 0, shfi, 100, &H4000 Or &H100)
            Try
                ' ToInt32 turns the returned pointer into a number so it can be tested against
                ' zero.
                If r.ToInt32 > 0 Then
                    Dim MyIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(shfi.hIcon)
                    imageList.Images.Add(MyIcon)
                    DestroyIcon(shfi.hIcon)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            Dim r As IntPtr = SHGetFileInfo(FileName, 0, shfi, 100, &H1 Or &H100)
            Try
                If r.ToInt32 > 0 Then
                    Dim MyIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(shfi.hIcon)
                    imageList.Images.Add(MyIcon)
                    DestroyIcon(shfi.hIcon)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

    End Sub
#End Region
    ''' <summary>
    ''' TextBox1 first shows the startup path, but ShowFolder lists folderToShow, and a successful
    ''' listing overwrites TextBox1 with that folder.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView1.AllowDrop = True
        ListView1.MultiSelect = True '允许多选
        ListView1.FullRowSelect = True
        ListView1.View = View.Details
        Me.TextBox1.Text = Application.StartupPath
        ShowFolder()
    End Sub
    ''' <summary>
    ''' The path comes from strFilePath plus the item's text, not from its Tag. A file (more than
    ''' one subitem) is opened with the shell. A folder is listed and pushed onto pre only after
    ''' InitList2 succeeds.
    ''' </summary>
    Private Sub ListView1_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.ItemActivate
        Dim fullPath As String = System.IO.Path.Combine(strFilePath, ListView1.FocusedItem.Text)
        Try
            If ListView1.FocusedItem.SubItems.Count > 1 Then '如果选中的是文件，则打开文件
                System.Diagnostics.Process.Start(fullPath)
            Else
                Try
                    InitList2(fullPath)
                    pre.Add(fullPath) '其他则作为文件夹，再列出文件夹中的列表
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "错误")
                    ' strFilePath still holds the folder that was on screen, because the failed
                    ' InitList2 never reached the line that sets it, so this restores the previous
                    ' view.
                    InitList2(strFilePath)
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    Dim selectedPaths As New ArrayList()
    ''' <summary>
    ''' Initial folder under the startup path. Refresh, paste, delete, drop and import all set it
    ''' from TextBox1.Text before calling ShowFolder.
    ''' </summary>
    Dim folderToShow As String = Application.StartupPath + "/data/{4FD56465-C1S88-C5S4S-FC4D8-CC5D00}/user1"
    ''' <summary>
    ''' Pastes every path in selectedPaths into TextBox1.Text. All copies run before any delete, so
    ''' an exception during copying leaves every source in place even in cut mode.
    ''' </summary>
    Private Sub PasteCopied()
        ' Form2 stays open while copying and is closed before the completion message.
        Dim copyingWindow As New Form2
        copyingWindow.Show()
        Try
            For Each source As Object In selectedPaths
                If IO.Directory.Exists(source.ToString) = True Then
                    ' A folder is copied as a new subfolder of the target, named after the
                    ' folder's last path segment. A file overwrites any file of the same name
                    ' there.
                    CopyFiles(source.ToString, TextBox1.Text)
                End If
                If IO.File.Exists(source.ToString) = True Then
                    IO.File.Copy(source.ToString(), TextBox1.Text & "\" & New IO.FileInfo(source.ToString).Name, True)
                End If
            Next
            ' isCut is cleared before the deletions start; a source that cannot be deleted is
            ' reported and the others are still deleted.
            If isCut = True Then
                isCut = False
                For Each source As Object In selectedPaths
                    If IO.Directory.Exists(source.ToString) = True Then
                        Try
                            IO.Directory.Delete(source.ToString, True)
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "错误")
                        End Try
                    End If
                    If IO.File.Exists(source.ToString) = True Then
                        Try
                            IO.File.Delete(source.ToString)
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "错误")
                        End Try
                    End If

                Next
            End If
            copyingWindow.Close()
            MsgBox("复制完成!", MsgBoxStyle.Information, "完成")
            folderToShow = TextBox1.Text
            ShowFolder()
        Catch ex As Exception
            ' Once the window has been closed after a successful copy, a later exception, for
            ' example from ShowFolder, is caught with no message.
            If copyingWindow.Visible = True Then
                copyingWindow.Close()
                MsgBox("复制失败!", MsgBoxStyle.Critical, "错误")
            End If

        End Try



    End Sub
    ''' <summary>
    ''' Copies varFromDirectory into varToDirectory under its own last name, recursing into
    ''' subfolders first and then copying files with overwrite.
    ''' </summary>
    Private Sub CopyFiles(ByVal varFromDirectory As String, ByVal varToDirectory As String)
        '复制文件夹
        Dim subFolder As String
        Dim sourceFile As String
        ' The target is varToDirectory plus the last separator and segment of the source. From
        ' C:\a\b into D:\x gives D:\x\b. The subfolder C:\a\b\c then recurses with D:\x\b and
        ' becomes D:\x\b\c, and the file C:\a\b\f.txt becomes D:\x\b\f.txt.
        Directory.CreateDirectory(varToDirectory + varFromDirectory.Substring(varFromDirectory.LastIndexOf(IO.Path.DirectorySeparatorChar)))
        ' The target folder is created before this check, so a source that does not exist still
        ' leaves an empty folder behind.
        If Not Directory.Exists(varFromDirectory) Then Exit Sub
        Dim subFolders() As String
        Dim files() As String
        subFolders = Directory.GetDirectories(varFromDirectory)
        If subFolders.Length > 0 Then
            For Each subFolder In subFolders
                CopyFiles(subFolder, varToDirectory + varFromDirectory.Substring(varFromDirectory.LastIndexOf(IO.Path.DirectorySeparatorChar)))
            Next
        End If
        files = Directory.GetFiles(varFromDirectory)
        If files.Length > 0 Then
            For Each sourceFile In files
                File.Copy(sourceFile, varToDirectory + varFromDirectory.Substring(varFromDirectory.LastIndexOf(IO.Path.DirectorySeparatorChar)) + sourceFile.Substring(sourceFile.LastIndexOf(IO.Path.DirectorySeparatorChar)), True)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Stores only the full paths from Tag and touches no files; cut differs only in setting isCut
    ''' first.
    ''' </summary>
    Private Sub CopySelected()
        Dim item As ListViewItem
        selectedPaths.Clear()
        For Each item In ListView1.SelectedItems
            selectedPaths.Add(item.Tag)
        Next

    End Sub
    Private Sub 删除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DeleteSelected()
    End Sub


    ''' <summary>
    ''' Asks for confirmation, records the selected Tags, removes the items from the view, then
    ''' deletes each path from disk, recursively for folders.
    ''' </summary>
    Private Sub DeleteSelected()
        Try
            If ListView1.SelectedItems.Count > 0 Then
                If MessageBox.Show("真的要删除吗？", "小心", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Dim item As ListViewItem
                    selectedPaths.Clear()
                    For Each item In ListView1.SelectedItems
                        selectedPaths.Add(item.Tag)
                    Next
                    For Each item In ListView1.SelectedItems
                        ListView1.Items.Remove(item)
                    Next
                    Dim i As Integer = 0
                    For i = 0 To selectedPaths.Count - 1
                        If IO.Directory.Exists(selectedPaths.Item(i).ToString) = True Then
                            Try
                                IO.Directory.Delete(selectedPaths.Item(i).ToString, True)
                            Catch ex As Exception
                                ' A failed delete is reported; the later entries are still deleted
                                ' and the list is refreshed.
                                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "错误")
                            End Try
                        End If
                        If IO.File.Exists(selectedPaths.Item(i).ToString) = True Then
                            Try
                                IO.File.Delete(selectedPaths.Item(i).ToString)
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "错误")
                            End Try
                        End If

                    Next
                End If
            End If

            ' This refresh runs even when nothing was selected or the user answered No.
            selectedPaths.Clear()
            folderToShow = TextBox1.Text
            ShowFolder()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "错误")
        End Try

    End Sub
    Private Sub 剪切ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 剪切ToolStripMenuItem.Click
        ' isCut must be set before PasteCopied runs, because paste deletes the sources only when
        ' it is true.
        isCut = True
        CopySelected()
    End Sub

    Private Sub 复制ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 复制ToolStripMenuItem.Click
        ' Clearing isCut here means an earlier cut that was never pasted is not applied on the
        ' next paste.
        isCut = False
        CopySelected()
    End Sub

    Private Sub 粘贴ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 粘贴ToolStripMenuItem.Click
        PasteCopied()
    End Sub

    Private Sub 删除ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除ToolStripMenuItem1.Click
        DeleteSelected()
    End Sub

    ''' <summary>
    ''' Reads TextBox1.Text, so typing a path into TextBox1 and refreshing lists that folder.
    ''' </summary>
    Private Sub 刷新RToolStripMenuItem_Click() Handles 刷新RToolStripMenuItem.Click
        folderToShow = TextBox1.Text
        ShowFolder()
    End Sub

    ''' <summary>
    ''' With pre = A, B, C, this lists B, adds C to iNext, and leaves pre = A, B. If InitList2
    ''' throws, it does so before pre or iNext change.
    ''' </summary>
    Private Sub 后退ToolStripMenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 后退ToolStripMenuItem1.Click
        If pre.Count > 1 Then 'pre保留最开始的一个，否则从开始往前面都没有元素了
            InitList2(pre.Item(pre.Count - 2))
            iNext.Add(pre.Item(pre.Count - 1))
            pre.RemoveAt(pre.Count - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same logic as ListView1_ItemActivate, reached from the menu, and it uses the focused item.
    ''' </summary>
    Private Sub 启动YToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 启动YToolStripMenuItem.Click
        Dim fullPath As String = System.IO.Path.Combine(strFilePath, ListView1.FocusedItem.Text)
        Try
            If ListView1.FocusedItem.SubItems.Count > 1 Then '如果选中的是文件，则打开文件
                System.Diagnostics.Process.Start(fullPath)
            Else
                Try
                    InitList2(fullPath)
                    pre.Add(fullPath) '其他则作为文件夹，再列出文件夹中的列表
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "错误")
                    InitList2(strFilePath)
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only file drops get the Copy effect. Any other data keeps the effect at None, so DragDrop is
    ''' not raised for it.
    ''' </summary>
    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub


    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragDrop
        '-----------------------------------------------------
        '事件说明:将文件由浏览器拖放到ListView1中
        '-----------------------------------------------------
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim droppedPaths() As String
            ' FileDrop data is an array of full paths. Assigning it from Object to a String array
            ' needs Option Strict to be off.
            droppedPaths = e.Data.GetData(DataFormats.FileDrop)
            For i As Integer = 0 To droppedPaths.Length - 1
                ' Each dropped file or folder overwrites one of the same name in the current folder,
                ' and the list reloads after every one.
                If IO.Directory.Exists(droppedPaths(i)) = True Then
                    CopyFiles(droppedPaths(i), TextBox1.Text)
                Else
                    System.IO.File.Copy(droppedPaths(i), TextBox1.Text & "\" & New System.IO.FileInfo(droppedPaths(i)).Name, True)
                End If
                folderToShow = TextBox1.Text
                ShowFolder()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handles two menu items. The filter holds description and pattern pairs separated by bars,
    ''' and the image entry lists several patterns joined by semicolons.
    ''' </summary>
    Private Sub 导入文件ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导入文件ToolStripMenuItem.Click, 导入文件RToolStripMenuItem.Click
        OpenFileDialog1.Filter = "应用程序|*.exe|文本文件|*.txt|图片文件|*.gif;*.png;*.jpg;*.tif;*.bmp|所有文件(*.*)|*.*"
        ' Cancelling the dialog copies nothing and keeps the current view.
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The target is TextBox1.Text, the folder on screen, as for paste and drop.
        System.IO.File.Copy(OpenFileDialog1.FileName, TextBox1.Text & "\" & New System.IO.FileInfo(OpenFileDialog1.FileName).Name, True)
        folderToShow = TextBox1.Text
        ShowFolder()
    End Sub
    ''' <summary>
    ''' End stops the whole process at once, without raising FormClosing for other open forms.
    ''' </summary>
    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click
        End
    End Sub

    Private Sub 属性ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 属性ToolStripMenuItem.Click
        MsgBox("无法使用该功能", MsgBoxStyle.Critical, "错误")
    End Sub

    ''' <summary>
    ''' Shell raises an exception when the program cannot be started, and the catch turns that into
    ''' a message.
    ''' </summary>
    Private Sub 帮助主题ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助主题ToolStripMenuItem.Click
        Try
            Shell(Application.StartupPath + "/help/help.exe", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox("找不到文件", MsgBoxStyle.Critical, "帮助")
        End Try

    End Sub

    Private Sub 关于ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于ToolStripMenuItem.Click
        Try
            ' Shell passes the text after the space as the program's command-line argument.
            Shell(Application.StartupPath + "/dstpdo.exe belsator", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox("找不到文件", MsgBoxStyle.Critical, "帮助")
        End Try
    End Sub


    ''' <summary>
    ''' Closing this form ends the whole application with End, which also closes any other open form
    ''' such as Form2.
    ''' </summary>
    Private Sub Form1_FormClosing() Handles MyBase.FormClosing
        End
    End Sub

End Class
