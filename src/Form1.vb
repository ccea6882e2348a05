' Runs a keyword search over files of the checked types in a folder, optionally including all its
' subfolders, and saves the form's settings to an INI file on close. The search button validates
' the keyword, folder and file types, copies them into fields, clears the previous results and
' starts a worker thread running DoSearch. The worker optionally gathers every listable subfolder
' into AvailableDirs, then calls a seek routine once per checked type with FileExtension set. It
' finishes through SearchEnded, which moves itself onto the UI thread to report the outcome and
' enable result navigation. On closing, a running search is aborted and the options, window bounds
' and extension list are written through the kernel32 profile-string API.
Imports System.Threading
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxKeyword As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ListBoxFilesFound As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonNextFile As System.Windows.Forms.Button
    Friend WithEvents ButtonPrevFile As System.Windows.Forms.Button
    Friend WithEvents TextBoxFileContent As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonPrevInst As System.Windows.Forms.Button
    Friend WithEvents ButtonNextInst As System.Windows.Forms.Button
    Friend WithEvents ButtonOpenFolder As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Only "it" and "en" produce message boxes and status texts; with any other value the
    ''' validation checks still exit, but silently.
    ''' </summary>
    Public Language As String
    ''' <summary>
    ''' Cleared when a search starts and read by SearchEnded, which shows one warning per entry
    ''' whether or not any file matched.
    ''' </summary>
    Public ArchiveExtensions As New ArrayList
    Private KeyWordPositionInFile As New ListBox
    Private KeyWord As String
    ''' <summary>
    ''' In subfolder mode, holds the root plus every subfolder that could be listed, sorted before
    ''' any seeking starts.
    ''' </summary>
    Private AvailableDirs As New ListBox
    ''' <summary>
    ''' DoSearch sets this to one checked item before each seek call, so the seek routines handle
    ''' one type at a time.
    ''' </summary>
    Private FileExtension As String
    Private SearchFolder As String
    Private SearchSubFolders As Boolean
    Private SearchExtensions As ArrayList
    Private CustomEditorPath As String
    ''' <summary>
    ''' Created per search in Button1_Click; FormClosing aborts it if it is still running.
    ''' </summary>
    Private SearchThread As System.Threading.Thread

    Private Declare Auto Function GetPrivateProfileString Lib "kernel32" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Auto binds to the Unicode entry point on NT-based Windows, and each non-string argument is
    ''' converted to String, so Booleans are written as True or False.
    ''' </summary>
    Private Declare Auto Function WritePrivateProfileString Lib "kernel32" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Every validation failure re-enables TabControl2 before leaving. On success TabControl2 stays
    ''' disabled until SearchEnded enables it again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ArchiveExtensions.Clear()
        TabControl2.Enabled = False
        ' Grey text marks the placeholder shown when no keyword was typed, so an empty keyword is
        ' detected by colour rather than by content.
        If TextBoxKeyword.ForeColor = Drawing.Color.FromKnownColor(KnownColor.GrayText) Then
            If Language = "it" Then
                MsgBox("Non hai impostato una parola chiave da cercare", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            If Language = "en" Then
                MsgBox("You have not set a keyword to seek", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            TabControl2.Enabled = True
            Exit Sub
        Else
            KeyWord = TextBoxKeyword.Text
        End If
        If TextBox2.Text = "" Then
            If Language = "it" Then
                MsgBox("Non hai selezionato la cartella dove effettuare la ricerca", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            If Language = "en" Then
                MsgBox("You have not selected the folder where to seek in", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            TabControl2.Enabled = True
            Exit Sub
        End If
        ' Remove(0, Length - 1) keeps only the last character, so this tests for a trailing
        ' backslash. The text cannot be empty here because of the check above. For example,
        ' "C:\Docs\" becomes "C:\Docs", while a drive root such as "C:\" keeps its backslash.
        If TextBox2.Text.Remove(0, TextBox2.Text.Length - 1) = "\" And Not TextBox2.Text.EndsWith(":\") Then
            TextBox2.Text = TextBox2.Text.Remove(TextBox2.Text.Length - 1, 1)
        End If
        ' The existence check runs on the trimmed path, which is also the value later copied into
        ' SearchFolder.
        If Not System.IO.Directory.Exists(TextBox2.Text) Then
            If Language = "it" Then
                MsgBox("La cartella selezionata non esiste", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            If Language = "en" Then
                MsgBox("The selected folder doesn't exist", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            TabControl2.Enabled = True
            Exit Sub
        End If
        ' At least one file type must be checked, because DoSearch runs one seek pass per checked
        ' item and would otherwise do nothing.
        If CheckedListBox1.CheckedItems.Count = 0 Then
            If Language = "it" Then
                MsgBox("Non hai selezionato nessun tipo file in cui effettuare la ricerca", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            If Language = "en" Then
                MsgBox("You have not selected any file type to seek in", MsgBoxStyle.Critical, Application.ProductName & " " & Application.ProductVersion)
            End If
            TabControl2.Enabled = True
            Exit Sub
        End If
        SearchThread = New Thread(AddressOf DoSearch)
        If Language = "it" Then
            ToolStripStatusLabel1.Text = "Stato: Ricerca in corso..."
        End If
        If Language = "en" Then
            ToolStripStatusLabel1.Text = "Status: Seeking..."
        End If
        ' The marquee style animates without a known total. SearchEnded switches it back to
        ' Blocks.
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ListBoxFilesFound.Items.Clear()
        KeyWordPositionInFile.Items.Clear()
        TextBoxFileContent.Text = ""
        If Language = "it" Then
            Label5.Text = "Nessuna informazione da visualizzare"
        End If
        If Language = "en" Then
            Label5.Text = "No information to show"
        End If
        AvailableDirs.Items.Clear()
        KeyWord = TextBoxKeyword.Text
        ' The worker reads the folder, the subfolder option and the checked types from these
        ' fields, taken here on the UI thread, and not from the controls.
        SearchFolder = TextBox2.Text
        SearchSubFolders = CheckBox1.Checked
        SearchExtensions = New ArrayList(CheckedListBox1.CheckedItems)
        ' DoEvents lets the cleared lists, status text and marquee repaint before the worker takes
        ' over.
        Application.DoEvents()
        SearchThread.Start()
    End Sub
    ''' <summary>
    ''' Runs on SearchThread and reads only the fields copied in Button1_Click. For a root C:\Docs
    ''' with subfolders A and B, the queue starts as [A, B], A's children are appended after B, and
    ''' AvailableDirs ends as C:\Docs, A, B and all deeper folders.
    ''' </summary>
    Private Sub DoSearch()
        ' SearchSubFolders holds CheckBox1, the subfolder option, saved as SearchOptions/SubFolder on
        ' exit.
        If SearchSubFolders Then
            Dim dirContaining As New System.IO.DirectoryInfo(SearchFolder)
            Dim FolderQueue As New ListBox
            Dim CurrentSubDir As DirectoryInfo
            Dim SubDir As DirectoryInfo
            ' The root goes first so its own files are included alongside those of its subfolders.
            AvailableDirs.Items.Add(SearchFolder)
            Try
                For Each SubDir In dirContaining.GetDirectories
                    FolderQueue.Items.Add(SubDir.FullName)
                    AvailableDirs.Items.Add(SubDir.FullName)
                Next
            Catch ex As UnauthorizedAccessException
                ' GetDirectories throws before any child is added, so an unlistable root leaves
                ' both the queue and AvailableDirs empty.
                AvailableDirs.Items.Remove(SearchFolder)
            End Try
            ' FolderQueue works as a breadth-first queue. The head's children are appended, then the
            ' head is removed, so the loop ends when no unvisited folder remains.
            Do Until FolderQueue.Items.Count = 0
                Dim CurrDirStr As String = FolderQueue.Items(0).ToString
                CurrentSubDir = New System.IO.DirectoryInfo(CurrDirStr)
                Try
                    For Each SubDir In CurrentSubDir.GetDirectories
                        FolderQueue.Items.Add(SubDir.FullName)
                        AvailableDirs.Items.Add(SubDir.FullName)
                    Next
                Catch ex As UnauthorizedAccessException
                    ' A folder that can't be read is dropped, so its files aren't sought either.
                    AvailableDirs.Items.Remove(CurrDirStr)
                End Try
                FolderQueue.Items.RemoveAt(0)
            Loop
            ' Setting Sorted reorders the items already added, so the seek passes visit folders
            ' alphabetically by full path rather than in discovery order.
            AvailableDirs.Sorted = True
            Dim i As Integer
            ' Each checked type is sought over the whole folder set before the next type begins.
            For i = 1 To SearchExtensions.Count
                FileExtension = SearchExtensions.Item(i - 1)
                SeekInSubFolders()
            Next
        Else
            Dim i As Integer
            For i = 1 To SearchExtensions.Count
                FileExtension = SearchExtensions.Item(i - 1)
                SeekInFolders()
            Next
        End If
        Application.DoEvents()
        ' SearchEnded runs only after every seek pass has returned, so the results list is
        ' complete when it is reported.
        SearchEnded()
    End Sub
    ''' <summary>
    ''' When called from the worker, Invoke reruns this method on the UI thread and waits for it;
    ''' that call takes the Else branch.
    ''' </summary>
    Private Sub SearchEnded()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SearchEnded))
        Else
            If Language = "it" Then
                ToolStripStatusLabel1.Text = "Stato: Ricerca completata"
            End If
            If Language = "en" Then
                ToolStripStatusLabel1.Text = "Status: Seek completed"
            End If
            TabControl2.Enabled = True
            ProgressBar1.Style = ProgressBarStyle.Blocks
            ' With at least one match, archive warnings come first, then the menu items, the
            ' folder button and the results tab are enabled.
            If ListBoxFilesFound.Items.Count > 0 Then
                If ArchiveExtensions.Count > 0 Then
                    For Each item As String In ArchiveExtensions
                        If Language = "it" Then
                            MsgBox("Il formato file " & item & " è un archivio compresso e non può essere aperto", MsgBoxStyle.Exclamation, Application.ProductName & " " & Application.ProductVersion)
                        End If
                        If Language = "en" Then
                            MsgBox("The file format " & item & " is a compressed archive and it can't be opened", MsgBoxStyle.Exclamation, Application.ProductName & " " & Application.ProductVersion)
                        End If
                    Next item
                End If
                Me.ToolStripMenuItem1.Enabled = True
                Me.ToolStripMenuItem2.Enabled = True
                Me.ToolStripMenuItem3.Enabled = True
                ButtonOpenFolder.Enabled = True
                TabControl2.SelectedTab = TabPage4
                ' Sorting before selecting index 0 makes the alphabetically first matching file
                ' the one shown.
                ListBoxFilesFound.Sorted = True
                ListBoxFilesFound.SelectedIndex = 0
                If Language = "it" Then
                    Label5.Text = "Parola chiave cercata: """ & KeyWord & """ - file contenenti la parola chiave: " & ListBoxFilesFound.Items.Count
                End If
                If Language = "en" Then
                    Label5.Text = "Keyword sought: """ & KeyWord & """ - files containing the keyword: " & ListBoxFilesFound.Items.Count
                End If
                ' File navigation is enabled only when there are at least two matches. Instance
                ' navigation was set by selecting the first file, after its instances.
                If ListBoxFilesFound.Items.Count > 1 Then
                    ButtonNextFile.Enabled = True
                    ButtonPrevFile.Enabled = True
                Else
                    ButtonNextFile.Enabled = False
                    ButtonPrevFile.Enabled = False
                End If
            Else
                Me.ToolStripMenuItem1.Enabled = False
                Me.ToolStripMenuItem2.Enabled = False
                Me.ToolStripMenuItem3.Enabled = False
                ButtonOpenFolder.Enabled = False
                ButtonNextFile.Enabled = False
                ButtonPrevFile.Enabled = False
                ButtonNextInst.Enabled = False
                ButtonPrevInst.Enabled = False
                ' Without matches, the "not found" message appears only when there were no archive
                ' types. Otherwise only the archive warnings are shown.
                If ArchiveExtensions.Count > 0 Then
                    For Each item As String In ArchiveExtensions
                        If Language = "it" Then
                            MsgBox("Il formato file " & item & " è un archivio compresso e non può essere aperto", MsgBoxStyle.Exclamation, Application.ProductName & " " & Application.ProductVersion)
                        End If
                        If Language = "en" Then
                            MsgBox("The file format " & item & " is a compressed archive and it can't be opened", MsgBoxStyle.Exclamation, Application.ProductName & " " & Application.ProductVersion)
                        End If
                    Next item
                Else
                    If Language = "it" Then
                        MsgBox("La parola chiave non è stata trovata in nessun file esaminato", MsgBoxStyle.Information, Application.ProductName & " " & Application.ProductVersion)
                    End If
                    If Language = "en" Then
                        MsgBox("The keyword has not been found in any of the inspected file", MsgBoxStyle.Information, Application.ProductName & " " & Application.ProductVersion)
                    End If
                End If
            End If
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' StreamReader detects a byte-order mark and falls back to UTF-8, and reads the whole file
    ''' into one string. Errors from opening or reading, such as a missing or denied file, reach the
    ''' caller.
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Dim strContents As String
        Dim objReader As StreamReader
        objReader = New StreamReader(FullPath)
        strContents = objReader.ReadToEnd()
        objReader.Close()
        Return strContents
    End Function
    ''' <summary>
    ''' Settings are written on every close, and they are written only after a running search thread
    ''' has been asked to abort.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If SearchThread.IsAlive Then
            SearchThread.Abort()
        End If
        Dim IniPath As String
        ' On Windows versions with major version 6 or higher, if the program runs from anywhere
        ' under Program Files, settings go to a folder in the common application data directory.
        ' Otherwise they sit next to the executable.
        If Environment.OSVersion.Version.Major >= 6 Then
            If My.Application.Info.DirectoryPath.IndexOf(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) > -1 Then
                If Not System.IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\InFile Seeker") Then
                    ' CreateDirectory also creates any missing parent folders and does nothing if
                    ' the folder already exists.
                    System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\InFile Seeker\")
                End If
                IniPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\InFile Seeker\settings.ini"
            Else
                IniPath = My.Application.Info.DirectoryPath & "\settings.ini"
            End If
        Else
            IniPath = My.Application.Info.DirectoryPath & "\settings.ini"
        End If
        WritePrivateProfileString("Settings", "SaveXY", CheckBox7.Checked, IniPath)
        WritePrivateProfileString("Settings", "SaveHW", CheckBox5.Checked, IniPath)
        WritePrivateProfileString("Settings", "SaveColors", CheckBox2.Checked, IniPath)
        WritePrivateProfileString("Settings", "Language", Language, IniPath)
        WritePrivateProfileString("Settings", "UseAero", CheckBox6.Checked, IniPath)
        WritePrivateProfileString("Settings", "CEditor", CustomEditorPath, IniPath)

        ' WindowState is converted to text as its numeric value, so Maximized is stored as 2.
        WritePrivateProfileString("Window", "State", Me.WindowState, IniPath)
        ' A maximized window stores fixed bounds of 50, 50, 670 and 710 instead of the
        ' screen-sized rectangle.
        If Me.WindowState = FormWindowState.Maximized Then
            WritePrivateProfileString("Window", "Top", 50, IniPath)
            WritePrivateProfileString("Window", "Left", 50, IniPath)
            WritePrivateProfileString("Window", "Height", 670, IniPath)
            WritePrivateProfileString("Window", "Width", 710, IniPath)
        Else
            WritePrivateProfileString("Window", "Top", Me.Top, IniPath)
            WritePrivateProfileString("Window", "Left", Me.Left, IniPath)
            WritePrivateProfileString("Window", "Height", Me.Height, IniPath)
            WritePrivateProfileString("Window", "Width", Me.Width, IniPath)
        End If
        ' The keyword and folder are kept only when their "remember" boxes are ticked. Otherwise
        ' an empty value overwrites the stored one.
        If CheckBox3.Checked Then
            WritePrivateProfileString("SearchOptions", "Keyword", TextBoxKeyword.Text, IniPath)
        Else
            WritePrivateProfileString("SearchOptions", "Keyword", "", IniPath)
        End If
        If CheckBox4.Checked Then
            WritePrivateProfileString("SearchOptions", "Folder", TextBox2.Text, IniPath)
        Else
            WritePrivateProfileString("SearchOptions", "Folder", "", IniPath)
        End If
        WritePrivateProfileString("SearchOptions", "SubFolder", CheckBox1.Checked, IniPath)
        ' Colours are written as ARGB integers only when saving colours is enabled. Otherwise the
        ' stored keys keep their earlier values, because they are not rewritten.
        If CheckBox2.Checked Then
            WritePrivateProfileString("SearchOptions", "FColor", PictureBox3.BackColor.ToArgb, IniPath)
            WritePrivateProfileString("SearchOptions", "BColor", PictureBox4.BackColor.ToArgb, IniPath)
        End If
        ' With 13 items, this writes ExtensionsNumber=13, Checked0 to Checked12, and Extension11
        ' and Extension12. The first eleven items store only their check state.
        WritePrivateProfileString("Extensions", "ExtensionsNumber", CheckedListBox1.Items.Count, IniPath)
        Dim n As Integer
        ' Items 0 to 10 are read without a count check, so the list must hold at least eleven
        ' entries here. GetItemCheckState gives 0 for unchecked, 1 for checked and 2 for
        ' indeterminate.
        For n = 0 To 10
            WritePrivateProfileString("Extensions", "Checked" & n, CheckedListBox1.GetItemCheckState(n), IniPath)
        Next
        ' Only entries from index 11 onward have their text saved, so they are the ones that must
        ' be re-created from the file.
        If CheckedListBox1.Items.Count > 11 Then
            For n = 11 To CheckedListBox1.Items.Count - 1
                WritePrivateProfileString("Extensions", "Extension" & n, CheckedListBox1.Items.Item(n).ToString, IniPath)
                WritePrivateProfileString("Extensions", "Checked" & n, CheckedListBox1.GetItemCheckState(n), IniPath)
            Next
        End If
        Application.DoEvents()
    End Sub
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Runs against the window handle before MyBase.OnLoad raises the Load event and its
        ' handlers.
        Aero.HideTitleBarContents(Me.Handle)
        MyBase.OnLoad(e)
    End Sub
End Class
