<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main form as the program does, and drives it as a user would.
''' </summary>
Friend Module Program

    Public ReadOnly IniPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "InFile Seeker", "settings.ini")

    ''' <summary>Shows a new Form1 that reads ini as its settings file, or none.</summary>
    Public Function Start(Optional ByVal ini As String = Nothing) As Form1
        Directory.CreateDirectory(Path.GetDirectoryName(IniPath))
        File.Delete(IniPath)
        If ini IsNot Nothing Then File.WriteAllText(IniPath, ini)
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Sub Pump(ByVal done As Func(Of Boolean))
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
        Do Until done() OrElse DateTime.Now > deadline
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Assert.True(done(), "timed out")
    End Sub

    ''' <summary>
    ''' A new folder where a.txt holds the keyword twice, b.txt not at all, sub/c.txt once, and
    ''' z.xml, which starts as a zip archive does, once.
    ''' </summary>
    Public Function MakeFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllText(Path.Combine(folder, "a.txt"), "needle one" & vbLf & "and needle two" & vbLf)
        File.WriteAllText(Path.Combine(folder, "b.txt"), "nothing here" & vbLf)
        File.WriteAllText(Path.Combine(folder, "sub", "c.txt"), "a needle" & vbLf)
        File.WriteAllText(Path.Combine(folder, "z.xml"), "PK" & ChrW(3) & "needle")
        Return folder
    End Function

    ''' <summary>Seeks keyword in folder from the Seeking setting tab and waits for the end.</summary>
    Public Sub Seek(ByVal form As Form1, ByVal keyword As String, ByVal folder As String, ByVal subfolders As Boolean, ByVal ParamArray types() As String)
        form.TabControl2.SelectedTab = form.TabPage3
        form.TextBoxKeyword.Focus()
        form.TextBoxKeyword.Text = keyword
        form.TextBox2.Text = folder
        form.CheckBox1.Checked = subfolders
        For Each type In types
            form.CheckedListBox1.SetItemChecked(form.CheckedListBox1.Items.IndexOf(type), True)
        Next
        form.Button1.Focus()
        form.Button1.PerformClick()
        Pump(Function() form.TabControl2.Enabled)
    End Sub

    ''' <summary>Types text as a custom extension and clicks "Add new file type".</summary>
    Public Sub AddType(ByVal form As Form1, ByVal text As String)
        form.TextBoxCustomExtension.Focus()
        form.TextBoxCustomExtension.Text = text
        form.Button3.Focus()
        form.Button3.PerformClick()
    End Sub

End Module

''' <summary>
''' While it lives, answers each modal dialog that opens (message boxes, input boxes, the
''' program's own dialogs) on the dialog's thread, and records each message box's text or other
''' dialog's title, so that no dialog waits for a user. A failure while answering closes the dialog
''' and is thrown again at the end.
''' </summary>
Friend NotInheritable Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answer As Action(Of Form)
    Private Running As Boolean = True
    Private Failure As Runtime.ExceptionServices.ExceptionDispatchInfo

    ''' <summary>Answers with the button labelled reply, after typing typed into the text box.</summary>
    Public Sub New(Optional ByVal reply As String = "OK", Optional ByVal typed As String = Nothing)
        Me.New(Sub(dialog)
                   If typed IsNot Nothing Then dialog.Controls.OfType(Of TextBox)().Single().Text = typed
                   dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text = reply).PerformClick()
               End Sub)
    End Sub

    Public Sub New(ByVal answer As Action(Of Form))
        Me.Answer = answer
        Dim watcher As New Thread(AddressOf Watch)
        watcher.IsBackground = True
        watcher.Start()
    End Sub

    Private Sub Watch()
        Dim answered As New HashSet(Of Form)
        Do While Running
            Dim forms As Form() = {}
            Try
                forms = Application.OpenForms.Cast(Of Form)().ToArray()
            Catch ex As InvalidOperationException
            End Try
            For Each dialog In forms
                If dialog.Modal AndAlso dialog.Visible AndAlso answered.Add(dialog) Then
                    Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    SyncLock Messages
                        Messages.Add(If(text Is Nothing, dialog.Text, text.GetValue(dialog)))
                    End SyncLock
                    dialog.BeginInvoke(Sub()
                                           Try
                                               Answer(dialog)
                                           Catch ex As Exception
                                               Failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                               dialog.Close()
                                           End Try
                                       End Sub)
                End If
            Next
            Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Running = False
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

End Class
