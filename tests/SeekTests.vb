''' <summary>
''' Drives Form1 the way a user would, through Start, Seek and Pump, while a Dialogs watcher answers
''' every modal box. The tests check what a seek finds, how the results view steps through instances
''' and files, the folder picker, and opening a found file with a custom application. Each test
''' builds its own folder with MakeFolder, so the expected hits follow from its fixed contents:
''' a.txt twice, sub/c.txt once, b.txt never, and z.xml refused as an archive. Seek returns only
''' once the settings tab control is enabled again, so the assertions after it see a finished seek.
''' </summary>
Public Class SeekTests

    <Fact>
    Public Sub SeekListsTheFilesThatHoldTheKeyword()
        Dim folder As String = MakeFolder()
        ' The watcher is created together with the form, so the message raised by the
        ' empty-keyword click below is answered with OK instead of blocking PerformClick.
        Using form = Start(), boxes As New Dialogs()
            form.Button1.Focus()
            form.Button1.PerformClick()
            ' With no keyword the click yields exactly one message and no seek, which is why the
            ' archive message below is at index 1.
            Assert.Equal({"You have not set a keyword to seek"}, boxes.Messages)

            ' Subfolders are off, so sub/c.txt is skipped, b.txt lacks the keyword and z.xml is
            ' refused, which leaves a.txt as the only hit.
            Seek(form, "needle", folder, False, "*.txt", "*.xml")
            Assert.Equal({Path.Combine(folder, "a.txt")}, form.ListBoxFilesFound.Items.Cast(Of String)())
            Assert.Equal("The file format *.xml is a compressed archive and it can't be opened", boxes.Messages(1))
            ' A seek with hits switches the form to the results tab.
            Assert.Same(form.TabPage4, form.TabControl2.SelectedTab)

            ' The file shown is no longer held open.
            File.Open(Path.Combine(folder, "a.txt"), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()

            ' A folder or a file that can't be read, even by root, is passed over.
            Dim locked As String = Path.Combine(folder, "sub", "locked")
            ' lone holds nothing but an unreadable link, so the folder itself can be read while
            ' none of its files can.
            Dim lone As String = Directory.CreateDirectory(Path.Combine(folder, "lone")).FullName
            ' locked links to a folder that cannot be listed, and it sits inside sub so that the
            ' subfolder walk meets it.
            Process.Start("ln", "-s /proc/1/map_files """ & locked & """").WaitForExit()
            Process.Start("ln", "-s /proc/1/environ """ & Path.Combine(lone, "locked.txt") & """").WaitForExit()
            ' No types are passed, but *.txt and *.xml stay ticked from the earlier call because
            ' Seek only ever ticks items; sub/c.txt now joins a.txt and both links are passed
            ' over.
            Seek(form, "needle", folder, True)
            Assert.Equal({Path.Combine(folder, "a.txt"), Path.Combine(folder, "sub", "c.txt")}, form.ListBoxFilesFound.Items.Cast(Of String)())
            ' The label counts files, not instances, so a.txt's two hits count once.
            Assert.Equal("Keyword sought: ""needle"" - files containing the keyword: 2", form.Label5.Text)
            ' Each unreadable place is tried as the start folder both with and without subfolders;
            ' the seek still ends and the list is empty.
            For Each place In {locked, lone}
                Seek(form, "needle", place, False)
                Seek(form, "needle", place, True)
                Assert.Empty(form.ListBoxFilesFound.Items)
            Next

            ' A seek from C:\ still ends, and the box keeps the path as typed.
            Seek(form, "needle", "C:\", False)
            Assert.Equal("C:\", form.TextBox2.Text)

            Seek(form, "absent", folder, True)
            Assert.Empty(form.ListBoxFilesFound.Items)
            ' When nothing is found, file stepping is disabled, and the archive refusal still
            ' shows because *.xml stays ticked.
            Assert.False(form.ButtonNextFile.Enabled)
            Assert.Equal("The file format *.xml is a compressed archive and it can't be opened", boxes.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub ResultsHighlightEachInstanceAndWrapRound()
        Using form = Start()
            ' Only *.txt is ticked, so the list holds a.txt and then sub/c.txt, and the first file
            ' opens with its first instance selected.
            Seek(form, "needle", MakeFolder(), True, "*.txt")
            Dim content As RichTextBox = form.TextBoxFileContent
            Assert.Equal("Keyword instances in the file: 2", form.Label1.Text)
            ' Both group boxes must lie wholly inside the results tab; if one doesn't, its bounds
            ' appear in the failure.
            Assert.True(form.TabPage4.ClientRectangle.Contains(form.GroupBox2.Bounds), form.GroupBox2.Bounds.ToString())
            Assert.True(form.TabPage4.ClientRectangle.Contains(form.GroupBox4.Bounds), form.GroupBox4.Bounds.ToString())
            Assert.Equal(0, content.SelectionStart)

            form.ButtonNextInst.PerformClick()
            ' 15 is where the second needle starts: "needle one" is 10 characters, the line feed
            ' makes 11, and "and " brings it to 15.
            Assert.Equal(15, content.SelectionStart)
            form.ButtonNextInst.PerformClick()
            ' Next from the last instance wraps to the first, and Prev from the first wraps to the
            ' last.
            Assert.Equal(0, content.SelectionStart)
            form.ButtonPrevInst.PerformClick()
            Assert.Equal(15, content.SelectionStart)
            ' The selection covers the six letters of needle and uses the default white-on-red
            ' highlight.
            Assert.Equal(6, content.SelectionLength)
            Assert.Equal(Color.White.ToArgb(), content.SelectionColor.ToArgb())
            Assert.Equal(Color.Red.ToArgb(), content.SelectionBackColor.ToArgb())

            ' Next file moves to sub/c.txt, whose single needle starts at 2 after "a "; with only
            ' one instance, Next instance is disabled.
            form.ButtonNextFile.PerformClick()
            Assert.Equal(1, form.ListBoxFilesFound.SelectedIndex)
            Assert.Equal("a needle" & vbLf, content.Text)
            Assert.Equal(2, content.SelectionStart)
            Assert.False(form.ButtonNextInst.Enabled)
            ' Next file from the last file wraps to the first, and Prev file wraps back again.
            form.ButtonNextFile.PerformClick()
            Assert.Equal(0, form.ListBoxFilesFound.SelectedIndex)
            form.ButtonPrevFile.PerformClick()
            Assert.Equal(1, form.ListBoxFilesFound.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub SelectFolderPutsThePickedFolderInTheBox()
        Using form = Start()
            Dim description As String = Nothing
            ' The answer reads the dialog's description label, then selects the Personal node
            ' under the first root node and confirms.
            Using boxes As New Dialogs(Sub(dialog)
                                           description = dialog.Controls.OfType(Of Label)().Single().Text
                                           Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().Single()
                                           tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Personal")
                                           dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                                       End Sub)
                form.Button2.PerformClick()
            End Using
            Assert.Equal("Select the folder where to start the seek:", description)
            ' The folder placed in the box is the path Environment reports for Personal.
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), form.TextBox2.Text)

            ' A random name under the temp folder that is never created.
            Dim missing As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            form.TextBox2.Text = missing
            Using boxes As New Dialogs()
                ' Button12 reports the missing folder and leaves the typed text in the box.
                form.Button12.PerformClick()
                Assert.Equal({"The selected folder doesn't exist"}, boxes.Messages)
            End Using
            Assert.Equal(missing, form.TextBox2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FoundFileOpensWithTheCustomApplication()
        Dim folder As String = MakeFolder()
        Dim editor As String = Path.Combine(folder, "editor.sh")
        ' The script writes its first argument to a file named opened in the folder, which shows
        ' the path the program passed.
        File.WriteAllText(editor, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & folder & "/opened""" & vbLf)
        Process.Start("chmod", "+x """ & editor & """").WaitForExit()
        Using form = Start()
            Seek(form, "needle", folder, False, "*.txt")
            ' The menu item asks for the application in an input box; Dialogs types the script's
            ' path there and answers OK.
            Using boxes As New Dialogs("OK", editor)
                form.ToolStripMenuItem4.PerformClick()
            End Using
            form.ToolStripMenuItem3.PerformClick()
            ' The file can appear before the script has finished writing it, hence the short sleep
            ' before reading.
            Pump(Function() File.Exists(Path.Combine(folder, "opened")))
            Thread.Sleep(100)
            Assert.Equal(Path.Combine(folder, "a.txt") & vbLf, File.ReadAllText(Path.Combine(folder, "opened")))
        End Using
    End Sub

End Class
