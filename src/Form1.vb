' Walks a chosen folder tree and renames subfolders and files whose names are 128 characters or
' longer or contain any of a fixed set of characters, logging each finding and each rename to
' ListBox1. Button2 puts the picked root into TextBox1 and enables Button1, whose handler clears
' the log and calls TraverseFolder. TraverseFolder handles each subfolder of the root, recurses
' into it under its final path, then handles the files directly in the root. Renames go through a
' late-bound Scripting.FileSystemObject, and long names are replaced with the text left in
' Dialog1.TextBox1 after Dialog1 is shown. On load, the form also changes the current directory
' through the folders of C:\ and writes details of the files in C:\ to the console.
Imports System.IO

Public Class Form1


    ''' <summary>
    ''' Runs once when the form loads, before any folder is picked, and always works on the
    ''' hard-coded C:\ rather than on TextBox1.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both listings below read only the top level of C:\; neither one recurses.
        Dim Folder As New System.IO.DirectoryInfo("C:\")

        'get all files in folder
        Dim Files As System.IO.FileInfo() = Folder.GetFiles("*.*")
        'get all subfolders in folder
        Dim subFolders As System.IO.DirectoryInfo() = Folder.GetDirectories()

        Dim SubFolder As System.IO.DirectoryInfo
        For Each SubFolder In subFolders
        Next

        ' ChDir changes the process-wide current directory, and On Error Resume Next makes a
        ' folder that cannot be entered be skipped. After the loop, the current directory is the
        ' last folder of C:\ that ChDir entered, or is unchanged if none could be entered.
        For Each fold As String In My.Computer.FileSystem.GetDirectories("c:\")
            On Error Resume Next
            ChDir(fold)

        Next

        Dim zFile As System.IO.FileInfo
        Dim sizeInKB As String
        For Each zFile In Files
            ' Length is in bytes and Math.Round on a Double rounds halves to even. So 1536 bytes
            ' (1.5) gives "2", 2560 bytes (2.5) also gives "2", and a 300-byte file (0.29) gives
            ' "0".
            sizeInKB = Math.Round(zFile.Length / 1024).ToString()
            Console.WriteLine("File Name: {0}", zFile.Name)
            Console.WriteLine("File Full Name: {0}", zFile.FullName)
            Console.WriteLine("File Size (KB): {0}", sizeInKB)
            Console.WriteLine("File Extension: {0}", zFile.Extension)
        Next zFile
    End Sub


    ''' <summary>
    ''' Handles one directory level: first every subfolder of root (checks, renames, then a
    ''' recursive call into it), then every file directly in root. The name of root itself is never
    ''' checked or renamed. It is called by Button1_Click with TextBox1.Text and by itself for each
    ''' subfolder.
    ''' </summary>
    Private Sub TraverseFolder(ByVal root As String)
        ' A new late-bound COM object is created on each call, including each recursive one, so
        ' MoveFolder and MoveFile are resolved at run time.
        Dim fso = CreateObject("Scripting.FileSystemObject")
        Dim arr() As Object
        ' sName, x and newName have no type and so are Object; calls such as sName.Length and
        ' sName.Chars are late-bound.
        Dim sName
        Dim newFolderPath As String
        Dim f As String
        Dim file As String
        Dim newFilePath As String
        Dim x
        Dim newName
        Dim newPath As String
        ' The collection of full subfolder paths is read once before the loop, so renames made
        ' inside the loop do not change which entries are visited.
        For Each f In My.Computer.FileSystem.GetDirectories(root)
            ' A move that fails goes to FolderNotRenamed, which logs the error in place of the
            ' "renamed to" entry and skips the remaining checks and the contents of this folder.
            On Error GoTo FolderNotRenamed
            ' For f = "C:\data\old#dir" this gives {"C:", "data", "old#dir"}, so sName is
            ' "old#dir".
            arr = f.Split(Path.DirectorySeparatorChar)
            ' sName is the bare name after the last directory separator. The checks below test
            ' this value, even after f has changed; only a new name from Dialog1 replaces it.
            sName = arr(arr.Length - 1)
            'checks character lenght > 128 ----------------------------------------------------------------
            If sName.Length >= 128 Then
                ListBox1.Items.Add("folder" & sName & " is bigger than 128 characters")
                ' Dialog1 receives the current name and has its OK_Button disabled before
                ' ShowDialog, which blocks until Dialog1 closes. The result of ShowDialog is not
                ' checked: whatever TextBox1 holds afterwards becomes the new name.
                Dialog1.TextBox1.Text = sName
                Dialog1.OK_Button.Enabled = False
                Dialog1.ShowDialog()
                newFolderPath = ""
                ' Rebuilds the parent path from every piece but the last. For f =
                ' "C:\data\longname" and a new name "short", this gives "C:\data\", then
                ' "C:\data\\short", and the collapse below makes it "C:\data\short".
                For i = 0 To arr.Length - 2
                    newFolderPath = newFolderPath & arr(i) & "\"
                Next
                newFolderPath &= "\" & Dialog1.TextBox1.Text
                ' Every "\\" anywhere in the string is collapsed, not only the one added just
                ' above.
                newFolderPath = Replace(newFolderPath, "\\", "\")
                fso.MoveFolder(f, newFolderPath)
                ListBox1.Items.Add("folder " & sName & " renamed to " & Dialog1.TextBox1.Text)
                ' Both f and sName are updated, so the character checks below test the name from
                ' the dialog and move the folder from its new location.
                f = newFolderPath
                sName = Dialog1.TextBox1.Text
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If

            ' folder replace special characters
            ''---single quotes------------------------------------------------------------------------------
            x = Split(sName, """", , CompareMethod.Binary)
            ' Split returns one more piece than there are matches, so a count above zero means the
            ' character occurs at least once; "a#b#c" gives three pieces and 3 - 1 = 2.
            ' CompareMethod.Binary matches the exact character.
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""'""")
                fso.MoveFolder(f, f.Replace("""", "_"))
                ' Keeps f equal to the path now on disk, so the next check moves from the right
                ' source and the recursive call below goes into the renamed folder. Each check
                ' tests sName, the name before these replacements, while the replacement is made
                ' on the whole path in f.
                f = f.Replace("""", "_")
                ' Logs the full new path in f, unlike the length check, which logs only the new
                ' name.
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '#----------------------------------------------------------------------------------------------
            x = Split(sName, "#", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""#""")

                ' String.Replace changes every occurrence at once, so a name with several "#" is
                ' fixed by one move.
                fso.MoveFolder(f, f.Replace("#", "_"))
                f = f.Replace("#", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '/----------------------------------------------------------------------------------------------
            x = Split(sName, "/", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""/""")

                fso.MoveFolder(f, f.Replace("/", "_"))
                f = f.Replace("/", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---back slash---------------------------------------------------------------------------------
            x = Split(sName, "\", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""\""")

                fso.MoveFolder(f, f.Replace("\", "_"))
                f = f.Replace("\", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '?----------------------------------------------------------------------------------------------
            x = Split(sName, "?", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""?""")

                fso.MoveFolder(f, f.Replace("?", "_"))
                f = f.Replace("?", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---squiggly brackets--------------------------------------------------------------------------
            x = Split(sName, "{", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""{""")

                fso.MoveFolder(f, f.Replace("{", "_"))
                f = f.Replace("{", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '}----------------------------------------------------------------------------------------------
            x = Split(sName, "}", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""}""")

                fso.MoveFolder(f, f.Replace("}", "_"))
                f = f.Replace("}", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---single vertical bar -----------------------------------------------------------------------
            x = Split(sName, "|", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""|""")

                fso.MoveFolder(f, f.Replace("|", "_"))
                f = f.Replace("|", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---asteriks-----------------------------------------------------------------------------------
            x = Split(sName, "*", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""*""")

                fso.MoveFolder(f, f.Replace("*", "_"))
                f = f.Replace("*", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---collon-------------------------------------------------------------------------------------
            x = Split(sName, ":", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character "":""")

                fso.MoveFolder(f, f.Replace(":", "_"))
                f = f.Replace(":", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---PERCENTAGE---------------------------------------------------------------------------------
            x = Split(sName, "%", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""%""")

                fso.MoveFolder(f, f.Replace("%", "_"))
                f = f.Replace("%", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---TILDA--------------------------------------------------------------------------------------
            x = Split(sName, "~", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""~""")

                fso.MoveFolder(f, f.Replace("~", "_"))
                f = f.Replace("~", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---AMPERSAND----------------------------------------------------------------------------------
            x = Split(sName, "&", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character ""&""")

                fso.MoveFolder(f, f.Replace("&", "_"))
                f = f.Replace("&", "_")
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---....---------------------------------------------------------------------------------------
            x = Split(sName, ".", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("folder " & sName & " contains invalid character """"")

                ' Only the folder's own name is changed; a dot in the picked folder's path stays.
                fso.MoveFolder(f, Path.Combine(Path.GetDirectoryName(f), Path.GetFileName(f).Replace(".", "_")))
                ' For f = "C:\data\v1.2" this gives "C:\data\v1_2", the same target as the move
                ' just above.
                f = Path.Combine(Path.GetDirectoryName(f), Path.GetFileName(f).Replace(".", "_"))
                ListBox1.Items.Add("folder " & sName & " renamed to " & f)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ' Recursion comes after all renames of this folder, so it walks the folder under its
            ' final path. ChDir changes the process-wide current directory, and it is not restored
            ' when the call returns. Errors from here on skip to the next statement.
            On Error Resume Next
            ChDir(f)
            ' Each call has its own On Error state, so the handlers set in the recursive call do
            ' not carry over to this one. When the call returns, errors here are still under
            ' Resume Next.
            TraverseFolder(f)
            ' Jumps over the handler on the normal path; without it, every folder would also be
            ' logged as not renamed.
            GoTo FolderChecked
' Reached only through On Error GoTo. sName holds the last name set before the failing step, and
' Err.Description gives the error text.
FolderNotRenamed:
            ListBox1.Items.Add("folder " & sName & " could not be renamed: " & Err.Description)
            ' Resume clears the error and leaves handler mode, so that the On Error GoTo at the
            ' top of the next iteration can catch a new failure.
            Resume FolderChecked
FolderChecked:
        Next

        ' Runs only after every subfolder, including all recursion into it, is done. Only the
        ' files directly in root are listed, and their paths already reflect any rename of root's
        ' subfolders.
        For Each file In My.Computer.FileSystem.GetFiles(root, FileIO.SearchOption.SearchTopLevelOnly)
            ' As for folders, a move that fails is logged and skips the remaining checks of this file.
            On Error GoTo FileNotRenamed
            ' Same split as for folders; sName is the bare file name, extension included.
            arr = file.Split(Path.DirectorySeparatorChar)
            sName = arr(arr.Length - 1)
            'check file name length------------------------------------------------------------------------
            If sName.Length >= 128 Then
                ListBox1.Items.Add("file" & sName & " is bigger than 128 characters")
                Dialog1.TextBox1.Text = sName
                Dialog1.OK_Button.Enabled = False
                ' As for folders, the text left in Dialog1.TextBox1 is used as the new file name
                ' whatever result ShowDialog returns.
                Dialog1.ShowDialog()
                newFilePath = ""
                For i = 0 To arr.Length - 2
                    newFilePath = newFilePath & arr(i) & "\"
                Next
                newFilePath = newFilePath & "\" & Dialog1.TextBox1.Text
                newFilePath = Replace(newFilePath, "\\", "\")
                ' Same path rebuild as for folders: "C:\d\longname.txt" with new name "a.txt"
                ' becomes "C:\d\a.txt".
                fso.MoveFile(file, newFilePath)
                ListBox1.Items.Add("file " & sName & " renamed to " & Dialog1.TextBox1.Text)
                file = newFilePath
                sName = Dialog1.TextBox1.Text
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ' file replace special characters---------------------------------------------------------------
            ''---SINGLE QUOTE-------------------------------------------------------------------------------
            x = Split(sName, """", , CompareMethod.Binary)

            ' As for folders, sName stays the name before these replacements while file follows the
            ' current path on disk.
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""'""")

                fso.MoveFile(file, file.Replace("""", "_"))
                ' Kept in step with the move so that each later check moves the file from where it
                ' now is.
                file = file.Replace("""", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '#----------------------------------------------------------------------------------------------
            x = Split(sName, "#", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""#""")

                fso.MoveFile(file, file.Replace("#", "_"))
                file = file.Replace("#", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '/----------------------------------------------------------------------------------------------
            x = Split(sName, "/", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""/""")

                fso.MoveFile(file, file.Replace("/", "_"))
                file = file.Replace("/", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '\----------------------------------------------------------------------------------------------
            x = Split(sName, "\", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""\""")

                fso.MoveFile(file, file.Replace("\", "_"))
                file = file.Replace("\", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '?----------------------------------------------------------------------------------------------
            x = Split(sName, "?", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""?""")

                fso.MoveFile(file, file.Replace("?", "_"))
                file = file.Replace("?", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---squiggly bracket opening-------------------------------------------------------------------
            x = Split(sName, "{", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""{""")

                fso.MoveFile(file, file.Replace("{", "_"))
                file = file.Replace("{", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            '}----------------------------------------------------------------------------------------------
            x = Split(sName, "}", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""}""")

                fso.MoveFile(file, file.Replace("}", "_"))
                file = file.Replace("}", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---single vertical bar------------------------------------------------------------------------
            x = Split(sName, "|", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""|""")

                fso.MoveFile(file, file.Replace("|", "_"))
                file = file.Replace("|", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---asteriks-----------------------------------------------------------------------------------
            x = Split(sName, "*", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""*""")

                fso.MoveFile(file, file.Replace("*", "_"))
                file = file.Replace("*", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---collon-------------------------------------------------------------------------------------
            x = Split(sName, ":", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character "":""")

                fso.MoveFile(file, file.Replace(":", "_"))
                file = file.Replace(":", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---PERCENTAGE---------------------------------------------------------------------------------
            x = Split(sName, "%", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""%""")

                fso.MoveFile(file, file.Replace("%", "_"))
                file = file.Replace("%", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---TILDA--------------------------------------------------------------------------------------
            x = Split(sName, "~", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""~""")

                fso.MoveFile(file, file.Replace("~", "_"))
                file = file.Replace("~", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---AMPERSAND----------------------------------------------------------------------------------
            x = Split(sName, "&", , CompareMethod.Binary)
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""&""")

                fso.MoveFile(file, file.Replace("&", "_"))
                file = file.Replace("&", "_")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''---double dot ''..''--------------------------------------------------------------------------
            x = Split(sName, "..", , CompareMethod.Binary)
            ' The search string is two characters, so a single dot never matches; "a.b.txt" gives
            ' one piece and is left alone.
            If x.Length - 1 > 0 Then
                ListBox1.Items.Add("file " & sName & " contains invalid character ""..""")

                ' Replace scans left to right without overlap and runs once: "a..b.txt" becomes
                ' "a.b.txt", but "a...b" becomes "a..b".
                fso.MoveFile(file, file.Replace("..", "."))
                file = file.Replace("..", ".")

                ListBox1.Items.Add("file " & sName & " renamed to " & file)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ''--- file starts with "."----------------------------------------------------------------------
            If sName.Chars(0) = "." Then
                ' Tests the name before the replacements above, then re-reads it from the current
                ' path, so the log and newName show it after them. Only one leading character is
                ' dropped, so ".config" becomes "config".
                arr = file.Split(Path.DirectorySeparatorChar)
                sName = arr(arr.Length - 1)
                ' Removes exactly one character, so "..x" becomes ".x".
                newName = sName.Remove(0, 1)
                newPath = ""
                For i = 0 To arr.Length - 2
                    newPath = newPath & arr(i) & "\"
                Next

                ' For "C:\d\.config" this gives "C:\d\\config", which the collapse below turns
                ' into "C:\d\config".
                newPath = newPath & "\" & newName
                newPath = Replace(newPath, "\\", "\")


                ' Logged before the move, so a failed move leaves this line followed by the "could
                ' not be renamed" entry.
                ListBox1.Items.Add("file " & sName & " starts with "".""")
                fso.MoveFile(file, newPath)
                ListBox1.Items.Add("file " & sName & " renamed to " & newName)
                ListBox1.Items.Add(" ")
                ListBox1.Items.Add("---------------")
                ListBox1.Items.Add(" ")
            End If
            ' Skips the handler on the normal path, as for folders.
            GoTo FileChecked
FileNotRenamed:
            ' sName here is the name tested by the failing step, or the re-read name if the
            ' leading-dot step failed.
            ListBox1.Items.Add("file " & sName & " could not be renamed: " & Err.Description)
            ' Clears the error so that the next file's On Error GoTo can take effect.
            Resume FileChecked
FileChecked:
        Next

    End Sub

    ''' <summary>
    ''' Runs the whole traversal synchronously in the click handler, between the "Task Started" and
    ''' "Task Finished" entries; the log is cleared first, so only this run's entries remain.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ListBox1.Items.Clear()
        ListBox1.Items.Add("Task Started")
        ' Uses whatever TextBox1 holds at click time, including edits made after picking a folder.
        TraverseFolder(TextBox1.Text)
        ListBox1.Items.Add("Task Finished")
    End Sub

    Private Sub FolderBrowserDialog1_HelpRequest(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderBrowserDialog1.HelpRequest

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Cancelling the dialog leaves TextBox1 and Button1 as they were.
        If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
        ' Start is disabled in the designer and enabled here, once a folder has been picked.
        Button1.Enabled = True
    End Sub

    ''' <summary>
    ''' The End statement stops the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

End Class
