' Windows Forms and the current directory belong to the whole process.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test runs the main window as the program makes it (My.Forms.Form1) in a temp folder that
' stands in for the machine: Form1_Load reads C:\ and c:\, which MONO_IOMAP=all finds as the
' folders "C:" and "c:" in the current directory. The picked folder's name holds a dot, which Start
' does not rename; no other path here holds a character that Start renames.
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly startDirectory As String = Directory.GetCurrentDirectory()
    Private ReadOnly machine As String = Path.Combine(Path.GetTempPath(), "wa1" & Guid.NewGuid().ToString("N"))
    Private ReadOnly tree As String = Path.Combine(machine, "picked.tree")
    Private ReadOnly form As Global.WindowsApplication1.Form1 = Global.WindowsApplication1.My.MyProject.Forms.Form1

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(machine, "C:"))
        Directory.CreateDirectory(Path.Combine(machine, "c:"))
        Directory.CreateDirectory(tree)
        Directory.SetCurrentDirectory(machine)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.SetCurrentDirectory(startDirectory)
        Directory.Delete(machine, True)
    End Sub

    ' Opens the window, puts the folder in TextBox1 and enables Start as Button2 does, and presses Start.
    Private Function Start() As List(Of String)
        form.Show()
        form.TextBox1.Text = tree
        form.Button1.Enabled = True
        form.Button1.PerformClick()
        Return form.ListBox1.Items.Cast(Of String)().ToList()
    End Function

    <Fact>
    Public Sub WindowOpensWithItsResourcesAndStartDisabledUntilAFolderIsPicked()
        Assert.Equal("Share Point File Renamer", form.Text)
        ' The blank placeholder icon is white; the default icon is grey.
        Assert.Equal(System.Drawing.Color.White.ToArgb(), form.Icon.ToBitmap().GetPixel(8, 8).ToArgb())
        Assert.Equal(New System.Drawing.Size(150, 50), form.PictureBox1.Image.Size)
        Assert.StartsWith("Pick a folder with ""..."" and press Start.", form.RichTextBox1.Text)
        Assert.False(form.Button1.Enabled)

        ' The folder browser is cancelled as soon as it is shown.
        Dim cancel As EventHandler =
            Sub()
                For Each open In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                    If open IsNot form Then open.Close()
                Next
            End Sub
        form.Show()
        AddHandler System.Windows.Forms.Application.Idle, cancel
        Try
            form.Button2.PerformClick()
        Finally
            RemoveHandler System.Windows.Forms.Application.Idle, cancel
        End Try
        Assert.Equal("", form.TextBox1.Text)
        Assert.False(form.Button1.Enabled)
    End Sub

    <Fact>
    Public Sub OpeningListsTheFilesOfDriveCOnTheConsole()
        File.WriteAllBytes(Path.Combine(machine, "C:", "a.bin"), New Byte(1535) {})
        File.WriteAllBytes(Path.Combine(machine, "C:", "b.txt"), New Byte(2559) {})
        Dim output As New StringWriter()
        Dim console = System.Console.Out
        System.Console.SetOut(output)
        Try
            form.Show()
        Finally
            System.Console.SetOut(console)
        End Try
        Dim lines = output.ToString().Split({Environment.NewLine}, StringSplitOptions.None)
        Assert.Contains("File Name: a.bin", lines)
        Assert.Contains("File Full Name: " & Path.Combine(machine, "C:", "b.txt"), lines)
        Assert.Contains("File Extension: .txt", lines)
        Assert.Equal(2, lines.Count(Function(line) line = "File Size (KB): 2"))
    End Sub

    <Fact>
    Public Sub StartRenamesTheTreeAndLogsEachRename()
        Directory.CreateDirectory(Path.Combine(tree, "a#b", "x&y"))
        Directory.CreateDirectory(Path.Combine(tree, "v1.2"))
        For Each name In {"a#b/.hidden", "z..txt", "f%1.txt"}
            File.WriteAllText(Path.Combine(tree, name), "")
        Next

        Dim log = Start()

        Assert.Equal({"a_b", "a_b/hidden", "a_b/x_y", "f_1.txt", "v1_2", "z.txt"},
                     Directory.GetFileSystemEntries(tree, "*", SearchOption.AllDirectories).Select(Function(entry) entry.Substring(tree.Length + 1)).OrderBy(Function(entry) entry, StringComparer.Ordinal))
        Assert.Equal("Task Started", log.First())
        Assert.Equal("Task Finished", log.Last())
        For Each line In {"folder a#b contains invalid character ""#""", "folder a#b renamed to " & tree & "/a_b",
                          "folder x&y contains invalid character ""&""", "folder x&y renamed to " & tree & "/a_b/x_y",
                          "file .hidden starts with "".""", "file .hidden renamed to hidden",
                          "folder v1.2 contains invalid character """"", "folder v1.2 renamed to " & tree & "/v1_2",
                          "file z..txt contains invalid character ""..""", "file z..txt renamed to " & tree & "/z.txt",
                          "file f%1.txt contains invalid character ""%""", "file f%1.txt renamed to " & tree & "/f_1.txt"}
            Assert.Contains(line, log)
        Next
    End Sub

    <Fact>
    Public Sub LongNamesAreAskedForAnewInDialog1()
        ' The folder is walked, and the file checked, under the names given in Dialog1.
        Dim longFolder = New String("d"c, 128)
        Dim longName = New String("n"c, 125) & "#.txt"
        Directory.CreateDirectory(Path.Combine(tree, longFolder))
        File.WriteAllText(Path.Combine(tree, longFolder, longName), "")
        Dim dialog = Global.WindowsApplication1.My.MyProject.Forms.Dialog1
        Dim answers As New Queue(Of String)({"dir", "short#.txt"})
        Dim opened As New List(Of String)
        Dim okAtOpen, okForLongName, okForShortName As Boolean
        ' Each time Dialog1 is shown with a long name, it is answered from its modal loop.
        Dim answer As EventHandler =
            Sub()
                If Not dialog.Visible OrElse dialog.TextBox1.Text.Length < 128 Then Return
                opened.Add(dialog.TextBox1.Text)
                okAtOpen = dialog.OK_Button.Enabled
                dialog.TextBox1.Text = New String("m"c, 128)
                okForLongName = dialog.OK_Button.Enabled
                dialog.TextBox1.Text = answers.Dequeue()
                okForShortName = dialog.OK_Button.Enabled
                dialog.OK_Button.PerformClick()
            End Sub
        AddHandler System.Windows.Forms.Application.Idle, answer
        Dim log As List(Of String)
        Try
            log = Start()
        Finally
            RemoveHandler System.Windows.Forms.Application.Idle, answer
        End Try

        Assert.Equal({longFolder, longName}, opened)
        Assert.False(okAtOpen)
        Assert.False(okForLongName)
        Assert.True(okForShortName)
        Assert.Equal(System.Windows.Forms.DialogResult.OK, dialog.DialogResult)
        Assert.Equal({Path.Combine(tree, "dir", "short_.txt")}, Directory.GetFiles(tree, "*", SearchOption.AllDirectories))
        Assert.Contains("folder " & longFolder & " renamed to dir", log)
        Assert.Contains("file " & longName & " renamed to short#.txt", log)
    End Sub

    <Fact>
    Public Sub FailedMoveIsReportedAndNotLoggedAsRenamed()
        Directory.CreateDirectory(Path.Combine(tree, "c#d"))
        Directory.CreateDirectory(Path.Combine(tree, "c_d"))
        File.WriteAllText(Path.Combine(tree, "c#d", "e#f.txt"), "")
        File.WriteAllText(Path.Combine(tree, "a#b.txt"), "#")
        File.WriteAllText(Path.Combine(tree, "a_b.txt"), "_")

        Dim log = Start()

        Assert.Equal("#", File.ReadAllText(Path.Combine(tree, "a#b.txt")))
        Assert.Equal("_", File.ReadAllText(Path.Combine(tree, "a_b.txt")))
        ' A folder that could not be renamed is left as it is, its contents included.
        Assert.True(File.Exists(Path.Combine(tree, "c#d", "e#f.txt")))
        Assert.Contains(log, Function(line) line.StartsWith("folder c#d could not be renamed: "))
        Assert.Contains(log, Function(line) line.StartsWith("file a#b.txt could not be renamed: "))
        Assert.DoesNotContain(log, Function(line) line.StartsWith("folder c#d renamed to ") OrElse line.StartsWith("file a#b.txt renamed to "))
        Assert.Equal("Task Finished", log.Last())
    End Sub

End Class
