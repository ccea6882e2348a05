' Loads the window's saved settings from an INI file, handles the browse, navigation and link
' buttons, and runs the keyword search over files of one extension. Form1_Load reads each setting
' through GetPrivateProfileString into one shared StringBuilder and applies it to the controls
' while the form is hidden. The seek routines add to ListBoxFilesFound each path whose text
' contains KeyWord. If the first file of an extension looks like an archive, they instead add that
' extension to ArchiveExtensions. Selecting a found file loads it into TextBoxFileContent, colours
' every match and stores the match offsets in KeyWordPositionInFile, which the instance buttons
' then step through with wraparound.
Imports System.IO
Imports System.Threading
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A new thread is assigned here on every click of ButtonUpdates; a thread started by an
    ''' earlier click is neither checked nor joined first.
    ''' </summary>
    Private SearchUpdatesThread As Thread 'SVOLGE IL COMPITO DI CERCARE GLI AGGIORNAMENTI

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TextBoxCustomExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

#Region "GESTIONE FORM"
    ''' <summary>
    ''' Every setting has a default passed to GetPrivateProfileString, so a missing INI file or key
    ''' falls back to that default instead of failing.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Hidden first and shown again at the end, so the controls are filled and the window is
        ' moved and resized before the user sees it.
        Me.Hide()
        ' The search thread is only created here; starting it is left to other code.
        SearchThread = New Thread(AddressOf DoSearch)
        Dim LinguaUso As String
        Dim IniPath As String
        ' Example: on an OS with major version 6 or later, with the program under the Program
        ' Files folder, settings go to CommonApplicationData\InFile Seeker\settings.ini; on any
        ' other path or an older OS, settings.ini sits beside the executable.
        If System.Environment.OSVersion.Version.Major >= 6 Then
            If My.Application.Info.DirectoryPath.IndexOf(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) > -1 Then
                IniPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\InFile Seeker\settings.ini"
            Else
                IniPath = My.Application.Info.DirectoryPath + "\settings.ini"
            End If
        Else
            IniPath = My.Application.Info.DirectoryPath + "\settings.ini"
        End If
        Dim uFileInfo As SHFILEINFO
        Dim ReadString As System.Text.StringBuilder
        ReadString = New System.Text.StringBuilder(255)
        ' A UI culture such as it-IT has the parent "it" and gives Italian; every other culture
        ' gives English. This is only the default, used when the INI has no Language key.
        If My.Application.UICulture.Parent.ToString = "it" Then
            LinguaUso = "it"
        Else
            LinguaUso = "en"
        End If
        ' GetPrivateProfileString writes at most ReadString.Capacity characters into the builder,
        ' and the same builder is reused for every key below, so each value is consumed before the
        ' next call overwrites it.
        GetPrivateProfileString("Settings", "Language", LinguaUso, ReadString, ReadString.Capacity, IniPath)
        Language = ReadString.ToString
        ' A stored language other than "en" or "it" sets no combo index here and matches none of
        ' the language branches further down.
        If Language = "en" Then
            ComboBox1.SelectedIndex = 0
        End If
        If Language = "it" Then
            ComboBox1.SelectedIndex = 1
        End If
        ChangeLanguage()
        GetPrivateProfileString("Settings", "UseAero", "True", ReadString, ReadString.Capacity, IniPath)
        ' And evaluates both sides; Aero is applied only when the setting is "True" and Aero is
        ' available, otherwise the checkbox shows unchecked.
        If ReadString.ToString = "True" And IsAEROAvailable = True Then
            PictureBox1.BackgroundImage = Nothing
            AeroGlassFX(Me.Handle, 0, 0, 97, 0)
            CheckBox6.Checked = True
        Else
            CheckBox6.Checked = False
        End If
        If IsAEROAvailable = False Then
            CheckBox6.Enabled = False
        End If
        GetPrivateProfileString("Settings", "SaveXY", "True", ReadString, ReadString.Capacity, IniPath)
        If ReadString.ToString = "True" Then
            CheckBox7.Checked = True
            ' Default position centres the window. Example: a screen 1080 high and a form 600 high
            ' give Top = (1080 - 600) / 2 = 240. The stored strings are converted implicitly when
            ' assigned to Top and Left.
            GetPrivateProfileString("Window", "Top", CInt((My.Computer.Screen.Bounds.Height - Me.Height) / 2), ReadString, ReadString.Capacity, IniPath)
            Me.Top = ReadString.ToString
            GetPrivateProfileString("Window", "Left", CInt((My.Computer.Screen.Bounds.Width - Me.Width) / 2), ReadString, ReadString.Capacity, IniPath)
            Me.Left = ReadString.ToString
            GetPrivateProfileString("Window", "State", "0", ReadString, ReadString.Capacity, IniPath)
            ' The default "0" converts to FormWindowState.Normal.
            Me.WindowState = ReadString.ToString
        Else
            CheckBox7.Checked = False
            Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
            Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        End If
        GetPrivateProfileString("Settings", "SaveHW", "True", ReadString, ReadString.Capacity, IniPath)
        ' The string itself is converted to Boolean here, so only values that convert, such as
        ' "True" or "False", take a branch.
        If ReadString.ToString Then
            CheckBox5.Checked = True
            ' MinimumSize supplies the default size when no saved height or width exists.
            GetPrivateProfileString("Window", "Height", MinimumSize.Height, ReadString, ReadString.Capacity, IniPath)
            Me.Height = ReadString.ToString
            GetPrivateProfileString("Window", "Width", MinimumSize.Width, ReadString, ReadString.Capacity, IniPath)
            Me.Width = ReadString.ToString
        Else
            CheckBox5.Checked = False
            Me.Size = Me.MinimumSize
        End If
        ' A non-empty saved folder ticks CheckBox4 and restores the path; an empty one leaves the
        ' folder box as designed.
        GetPrivateProfileString("SearchOptions", "Folder", "", ReadString, ReadString.Capacity, IniPath)
        If ReadString.ToString <> "" Then
            CheckBox4.Checked = True
            TextBox2.Text = ReadString.ToString
        Else
            CheckBox4.Checked = False
        End If
        GetPrivateProfileString("SearchOptions", "SubFolder", "False", ReadString, ReadString.Capacity, IniPath)
        CheckBox1.Checked = ReadString.ToString
        GetPrivateProfileString("Settings", "CEditor", "", ReadString, ReadString.Capacity, IniPath)
        CustomEditorPath = ReadString.ToString()
        GetPrivateProfileString("Settings", "SaveColors", "False", ReadString, ReadString.Capacity, IniPath)
        If ReadString.ToString Then
            CheckBox2.Checked = True
            Button9.Enabled = True
            Button10.Enabled = True
            ' Colours are stored as ARGB integers; the default -1 gives opaque white for the text
            ' colour, which goes to both PictureBox3 and the Label11 preview.
            GetPrivateProfileString("SearchOptions", "FColor", "-1", ReadString, ReadString.Capacity, IniPath)
            PictureBox3.BackColor = Color.FromArgb(ReadString.ToString)
            Label11.ForeColor = Color.FromArgb(ReadString.ToString)
            ' The default -65536 gives opaque red for the highlight background, shared by
            ' PictureBox4 and Label11.
            GetPrivateProfileString("SearchOptions", "BColor", "-65536", ReadString, ReadString.Capacity, IniPath)
            PictureBox4.BackColor = Color.FromArgb(ReadString.ToString)
            Label11.BackColor = Color.FromArgb(ReadString.ToString)
        Else
            CheckBox2.Checked = False
            Button9.Enabled = False
            Button10.Enabled = False
        End If
        GetPrivateProfileString("SearchOptions", "Keyword", "", ReadString, ReadString.Capacity, IniPath)
        If ReadString.ToString <> "" Then
            CheckBox3.Checked = True
            ' Setting WindowText before the text keeps TextBoxKeyword_GotFocus from taking the
            ' restored keyword for a gray placeholder and wiping it.
            TextBoxKeyword.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            TextBoxKeyword.Text = ReadString.ToString
        Else
            CheckBox3.Checked = False
        End If
        GetPrivateProfileString("Extensions", "ExtensionsNumber", "0", ReadString, ReadString.Capacity, IniPath)
        ' The stored count is compared to 0 after implicit conversion; "0" or a missing key skips
        ' the whole extension list.
        If ReadString.ToString <> 0 Then
            Dim ExtensionNum As Integer
            Dim Counter As Integer
            ExtensionNum = ReadString.ToString
            ' Only entries from index 11 upward are read from the INI and appended. The first
            ' eleven entries must already be in CheckedListBox1. Example: ExtensionsNumber 13 adds
            ' Extension11 and Extension12.
            If ExtensionNum > 11 Then
                For Counter = 11 To ExtensionNum - 1
                    GetPrivateProfileString("Extensions", "Extension" & Counter, "", ReadString, ReadString.Capacity, IniPath)
                    CheckedListBox1.Items.Add(ReadString.ToString)
                Next
                Button4.Enabled = True
            End If
            ' Check states are applied to items 0 to ExtensionNum - 1, so the list must hold at
            ' least that many items by this point.
            For Counter = 0 To ExtensionNum - 1
                GetPrivateProfileString("Extensions", "Checked" & Counter, "0", ReadString, ReadString.Capacity, IniPath)
                CheckedListBox1.SetItemChecked(Counter, ReadString.ToString)
            Next
        End If
        Me.ActiveControl = TextBoxKeyword
        Me.Text = Application.ProductName
        Label31.Text = My.Application.Info.ProductName
        If Language = "it" Then
            Label32.Text = String.Format("Versione {0}", Application.ProductVersion)
        End If
        If Language = "en" Then
            Label32.Text = String.Format("Version {0}", Application.ProductVersion)
        End If
        Label33.Text = My.Application.Info.Copyright
        uFileInfo = New SHFILEINFO()
        ' The struct's two string fields are pre-filled with null characters before the struct is
        ' marshalled to SHGetFileInfo.
        uFileInfo.szDisplayName = New String(vbNullChar, 260)
        uFileInfo.szTypeName = New String(vbNullChar, 80)
        ' Notepad's icon from the system directory is always used for ToolStripMenuItem2.
        ' ToolStripMenuItem3 gets an icon only when a custom editor path is set and the file still
        ' exists.
        SHGetFileInfo(Environment.SystemDirectory + "\notepad.exe", 0, uFileInfo, System.Runtime.InteropServices.Marshal.SizeOf(uFileInfo), &H101)
        ToolStripMenuItem2.Image = System.Drawing.Icon.FromHandle(uFileInfo.hIcon).ToBitmap()
        If CustomEditorPath <> "" Then
            If File.Exists(CustomEditorPath) = True Then
                SHGetFileInfo(CustomEditorPath, 0, uFileInfo, System.Runtime.InteropServices.Marshal.SizeOf(uFileInfo), &H101)
                ToolStripMenuItem3.Image = System.Drawing.Icon.FromHandle(uFileInfo.hIcon).ToBitmap()
            End If
        End If
        Me.Show()
    End Sub
#End Region

#Region "SFOGLIA, PULSANTI E TEXTBOX"
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        FolderBrowserDialog1.ShowNewFolderButton = False 'SE VALORE SEI NON PUO' CREARE NUOVE CARTELLE
        If Language = "it" Then FolderBrowserDialog1.Description = "Selezionare la cartella da cui avviare la ricerca:"
        If Language = "en" Then FolderBrowserDialog1.Description = "Select the folder where to start the seek:"
        ' The dialog result is not checked. An empty SelectedPath, which means nothing has ever
        ' been chosen, leaves TextBox2 unchanged.
        FolderBrowserDialog1.ShowDialog()
        If FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If
        TextBox2.Text = FolderBrowserDialog1.SelectedPath
    End Sub
    ''' <summary>
    ''' Wraps around at the end. Example: with 3 files and index 2 selected, Next selects index 0.
    ''' Each change raises SelectedIndexChanged, which loads the file.
    ''' </summary>
    Private Sub ButtonNextFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNextFile.Click
        If ListBoxFilesFound.SelectedIndex = ListBoxFilesFound.Items.Count - 1 Then
            ListBoxFilesFound.SelectedIndex = 0
        Else
            ListBoxFilesFound.SelectedIndex = ListBoxFilesFound.SelectedIndex + 1
        End If
    End Sub
    ''' <summary>
    ''' Wraps around at the start: from index 0, Prev selects the last file.
    ''' </summary>
    Private Sub ButtonPrevFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrevFile.Click
        If ListBoxFilesFound.SelectedIndex = 0 Then
            ListBoxFilesFound.SelectedIndex = ListBoxFilesFound.Items.Count - 1
        Else
            ListBoxFilesFound.SelectedIndex = ListBoxFilesFound.SelectedIndex - 1
        End If
    End Sub
    ''' <summary>
    ''' Gray text marks the placeholder; the first focus clears it and switches to normal text
    ''' colour, and later focuses leave typed text alone.
    ''' </summary>
    Private Sub TextBoxKeyword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxKeyword.GotFocus
        If TextBoxKeyword.ForeColor = Color.FromKnownColor(KnownColor.GrayText) Then
            TextBoxKeyword.Text = ""
            TextBoxKeyword.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        End If
    End Sub
    ''' <summary>
    ''' The items of KeyWordPositionInFile are character offsets stored when the file was loaded.
    ''' Each step selects Len(KeyWord) characters at the chosen offset, wrapping from the first
    ''' instance to the last.
    ''' </summary>
    Private Sub ButtonPrevInst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrevInst.Click
        If KeyWordPositionInFile.SelectedIndex = 0 Then
            KeyWordPositionInFile.SelectedIndex = KeyWordPositionInFile.Items.Count - 1
            TextBoxFileContent.SelectionStart = KeyWordPositionInFile.Items.Item(KeyWordPositionInFile.SelectedIndex)
            TextBoxFileContent.SelectionLength = Len(KeyWord)
        Else
            KeyWordPositionInFile.SelectedIndex = KeyWordPositionInFile.SelectedIndex - 1
            TextBoxFileContent.SelectionStart = KeyWordPositionInFile.Items.Item(KeyWordPositionInFile.SelectedIndex)
            TextBoxFileContent.SelectionLength = Len(KeyWord)
        End If
        TextBoxFileContent.ScrollToCaret()
    End Sub
    ''' <summary>
    ''' Same stepping forwards, wrapping from the last instance back to offset item 0.
    ''' </summary>
    Private Sub ButtonNextInst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNextInst.Click
        If KeyWordPositionInFile.SelectedIndex = KeyWordPositionInFile.Items.Count - 1 Then
            KeyWordPositionInFile.SelectedIndex = 0
            TextBoxFileContent.SelectionStart = KeyWordPositionInFile.Items.Item(0)
            TextBoxFileContent.SelectionLength = Len(KeyWord)
        Else
            KeyWordPositionInFile.SelectedIndex = KeyWordPositionInFile.SelectedIndex + 1
            TextBoxFileContent.SelectionStart = KeyWordPositionInFile.Items.Item(KeyWordPositionInFile.SelectedIndex)
            TextBoxFileContent.SelectionLength = Len(KeyWord)
        End If
        TextBoxFileContent.ScrollToCaret()
    End Sub
    ''' <summary>
    ''' Same placeholder rule as the keyword box.
    ''' </summary>
    Private Sub TextBoxCustomExtension_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCustomExtension.GotFocus
        If TextBoxCustomExtension.ForeColor = Color.FromKnownColor(KnownColor.GrayText) Then
            TextBoxCustomExtension.Text = ""
            TextBoxCustomExtension.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        End If
    End Sub
#End Region

#Region "WEBSITES BUTTONS"

    ''' <summary>
    ''' Only the languages "it" and "en" open a page; any other value does nothing.
    ''' </summary>
    Private Sub ButtonXnet_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonXnet.Click
        If Language = "it" Then
            Process.Start("http://it.softhouse.example/")
        End If
        If Language = "en" Then
            Process.Start("http://www.softhouse.example/")
        End If
    End Sub
    ''' <summary>
    ''' The updates check runs on its own thread so the click returns at once.
    ''' </summary>
    Private Sub ButtonUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonUpdates.Click
        SearchUpdatesThread = New Thread(AddressOf SearchUpdates)
        SearchUpdatesThread.Start()
    End Sub
    Private Sub ButtonDonation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDonation.Click
        ' The current Language value becomes a segment of the page path.
        Process.Start("http://donate.softhouse.example/" + Language + "/donation.htm")
    End Sub

#End Region

#Region "LISTA FILE TROVATI"
    ''' <summary>
    ''' SelectedIndex is -1 when the list is cleared, and nothing is loaded then.
    ''' </summary>
    Private Sub ListBoxFilesFound_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxFilesFound.SelectedIndexChanged
        If ListBoxFilesFound.SelectedIndex <> -1 Then
            If Language = "it" Then Label2.Text = "Caricamento file..."
            If Language = "en" Then Label2.Text = "Loading file..."
            KeyWordPositionInFile.Items.Clear() 'RIPULISCE LISTA ISTANZE KEYWORD
            TextBoxFileContent.Hide() 'NASCONDE TEXTBOX CONTENTENTE FILE APERTO
            TextBoxFileContent.Text = "" 'PULISCE TEXTBOX CONTENTENTE FILE APERTO
            ' The selected item is used directly as the file path for GetFileContents.
            TextBoxFileContent.Text = GetFileContents(ListBoxFilesFound.Items.Item(ListBoxFilesFound.SelectedIndex), "") 'OTTIENE IL CONTENUTO DEL FILE
            TextBoxFileContent.Focus() 'METTE IL CURSORE NELLA TEXTBOX AL FINE DI FARE L'HIGHLIGHT
            Dim i As Integer
            Dim i2 As Integer
            Dim CurrentIndex As Integer
            i = 0
            'verificato. +1 necessario sotto, altrimenti non può raggiungere LEN(TextBoxFileContent.Text)
            On Error GoTo errore
            ' Each pass looks for the next match starting at i, and the loop ends early when
            ' IndexOf returns -1. The bound caps the number of passes.
            For i2 = 0 To (Len(TextBoxFileContent.Text) + 1) 'OTTIENE ISTANZE KEYWORD
                CurrentIndex = TextBoxFileContent.Text.IndexOf(KeyWord, i)
                If CurrentIndex = -1 Then Exit For
                KeyWordPositionInFile.Items.Add(CurrentIndex)
                TextBoxFileContent.SelectionStart = CurrentIndex
                TextBoxFileContent.SelectionLength = Len(KeyWord)
                ' The Selection colour properties show that TextBoxFileContent is a rich text box;
                ' each match takes the colours of PictureBox3 and PictureBox4, which Form1_Load
                ' restores from the INI.
                TextBoxFileContent.SelectionColor = PictureBox3.BackColor
                TextBoxFileContent.SelectionBackColor = PictureBox4.BackColor
                ' Searching continues after the end of the match, so matches never overlap.
                ' Example: KeyWord "aa" in "aaaa" gives offsets 0 and 2, not 1.
                i = CurrentIndex + Len(KeyWord)
            Next
            'METTE SELEZIONE LUNGEZZA KEYWORD PER VISUALIZZAZIONE COLORE SELEZIONE NON CSS
            TextBoxFileContent.SelectionStart = KeyWordPositionInFile.Items.Item(0)
            ' After the loop, the first instance is selected and kept as the current one in
            ' KeyWordPositionInFile.
            TextBoxFileContent.SelectionLength = Len(KeyWord)
            KeyWordPositionInFile.SelectedIndex = 0
            ' With a single instance there is nowhere to step, so both instance buttons are
            ' disabled.
            If KeyWordPositionInFile.Items.Count > 1 Then
                ButtonNextInst.Enabled = True
                ButtonPrevInst.Enabled = True
            Else 'SE SOLO 1 ISTANZA NON ABILITA CONTROLLI
                ButtonNextInst.Enabled = False
                ButtonPrevInst.Enabled = False
            End If
            Label2.Text = ""
            If Language = "it" Then Label1.Text = "Istanze della parola chiave nel file: " & KeyWordPositionInFile.Items.Count
            If Language = "en" Then Label1.Text = "Keyword instances in the file: " & KeyWordPositionInFile.Items.Count
            TextBoxFileContent.ScrollToCaret() 'SCROLLA AUTOMATICAMENTE
            ' The box is hidden while every match is selected and coloured, so the interim
            ' selections are not shown. Pending messages are processed before it is shown again.
            Application.DoEvents()
            TextBoxFileContent.Show()
            Dim uFileInfo As SHFILEINFO
            uFileInfo = New SHFILEINFO()
            SHGetFileInfo(ListBoxFilesFound.Items.Item(ListBoxFilesFound.SelectedIndex), 0, uFileInfo, System.Runtime.InteropServices.Marshal.SizeOf(uFileInfo), &H101)
            ToolStripMenuItem1.Image = System.Drawing.Icon.FromHandle(uFileInfo.hIcon).ToBitmap()
            ' ToBitmap made a separate bitmap, so the shell icon handle can be released right
            ' after.
            DestroyIcon(uFileInfo.hIcon)

        End If
        Exit Sub
' On failure the error text replaces the file content, and Label1 keeps its previous count.
errore:
        'ERRORE APERTURA FILE
        ButtonNextInst.Enabled = False
        ButtonPrevInst.Enabled = False
        Label2.Text = ""
        If Language = "it" Then TextBoxFileContent.Text = "Impossibile caricare il file: il file potrebbe essere corrotto, compresso o non esistere più"
        If Language = "en" Then TextBoxFileContent.Text = "Error loading file: the file may be corrupted, compressed or not exist anymore"
        TextBoxFileContent.Show()
    End Sub
#End Region

#Region "PROCEDURE DI RESIZE FORM"
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeMainForm()
    End Sub
    ''' <summary>
    ''' The list height is fitted only while TabPage4 is selected. Example: GroupBox2 400 high and
    ''' the list top at 30 give a height of 350.
    ''' </summary>
    Private Sub ResizeMainForm()
        If TabControl2.SelectedTab.Name = "TabPage4" Then
            ListBoxFilesFound.Height = (GroupBox2.Height - ListBoxFilesFound.Top) - 20
        End If
    End Sub
#End Region

#Region "SPOSTA FORM RISPETTO ALLA PICTUREBOX1"
    ''' <summary>
    ''' Re-fits on tab change, because a resize made while another tab was shown skipped the
    ''' fitting.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        ResizeMainForm()
    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBox1.Capture = False
            Dim msg As Message
            ' Releasing mouse capture and sending the form a non-client left-button-down with a
            ' caption hit-test lets a drag on PictureBox1 move the window like its title bar.
            msg = Message.Create(Me.Handle, WM_NCLBUTTONDOWN, New IntPtr(HTCAPTION), IntPtr.Zero)
            Me.DefWndProc(msg)
        End If
    End Sub
#End Region

#Region "PROCEDURE DI RICERCA FILTRATE PER CARTELLE ONLY O SUBFOLDERS"
    ''' <summary>
    ''' Searches only the files directly in the folder named in TextBox2 that match the pattern
    ''' FileExtension.
    ''' </summary>
    Private Sub SeekInFolders()
        ' Called from another thread, the method re-runs itself on the form's thread through
        ' Invoke and waits for it, so all file reading and list updates happen on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SeekInFolders))
        Else
            Dim di As New DirectoryInfo(Me.TextBox2.Text) 'crea nuovo direttorio di ricerca
            ' An unshown ListBox serves only as a list of paths.
            Dim ListBoxFiles As New ListBox()
            Dim files As FileInfo() = {}
            Try
                ' Only UnauthorizedAccessException is caught; any other GetFiles error, such as a
                ' missing folder, reaches the caller.
                files = di.GetFiles(FileExtension)
            Catch ex As UnauthorizedAccessException
                ' A folder that can't be read has no file to seek in.
            End Try
            Dim file As FileInfo
            For Each file In files
                ListBoxFiles.Items.Add(file.FullName) 'trova files e li mette nella listbox
            Next
            If ListBoxFiles.Items.Count > 0 Then
                ' Only the first file found decides. If it starts like an archive, the whole
                ' extension is added to ArchiveExtensions and no file of that extension is searched,
                ' including files that would not match.
                If CheckIfArchive(ListBoxFiles.Items(0).ToString) = True Then
                    ListBoxFiles.Items.Clear()
                    ArchiveExtensions.Add(FileExtension)
                    Exit Sub
                End If
            End If
            Dim FilePath As String
            Dim txtstream As StreamReader
            Dim FileContents As String
            Dim I As Integer
            ' Each file is read whole, and the StreamReader detects the encoding from a byte-order
            ' mark if there is one.
            For Each FilePath In ListBoxFiles.Items
                Try
                    txtstream = New StreamReader(FilePath)
                Catch ex As UnauthorizedAccessException
                    ' A file that can't be read is passed over.
                    Continue For
                End Try
                FileContents = txtstream.ReadToEnd
                ' IndexOf(String) is case-sensitive, so only text with the keyword's exact casing
                ' matches.
                I = FileContents.IndexOf(Me.KeyWord)
                If I <> -1 Then
                    ' ListBoxFilesFound is not cleared here, so results from successive calls
                    ' accumulate.
                    ListBoxFilesFound.Items.Add(FilePath)
                End If
                txtstream.Close()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same search, run over every directory listed in AvailableDirs, whose contents must already
    ''' be filled in when this runs.
    ''' </summary>
    Private Sub SeekInSubFolders()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SeekInSubFolders))
        Else
            Dim files As FileInfo() 'dichiara array di file info
            Dim file As FileInfo 'variabile di fileinfo
            Dim ListBoxFiles As New ListBox() 'dichiara listbox che conterrà tutti i percorsi a file
            Dim intI As Integer 'variabile per ciclo for
            For intI = 0 To (AvailableDirs.Items.Count - 1) 'ciclo for che cicla tutte le cartelle disponibili e cerca i files in loro
                Dim di As New DirectoryInfo(Me.AvailableDirs.Items(intI).ToString) 'crea nuovo direttorio di ricerca
                ' No handler guards this call, so an exception for any listed directory ends the
                ' method and reaches the caller.
                files = di.GetFiles(FileExtension) 'trova l'estensione di file che compongono il terzo array
                For Each file In files
                    ListBoxFiles.Items.Add(file.FullName) 'trova files e li mette nella listbox
                Next
            Next intI
            If ListBoxFiles.Items.Count > 0 Then
                ' One archive check covers the files of all directories together; only the first
                ' path collected, from the first directory that has matches, is tested.
                If CheckIfArchive(ListBoxFiles.Items(0).ToString) = True Then
                    ListBoxFiles.Items.Clear()
                    ArchiveExtensions.Add(FileExtension)
                    Exit Sub
                End If
            End If
            Dim FilePath As String
            Dim txtstream As StreamReader
            Dim FileContents As String
            Dim I As Integer
            For Each FilePath In ListBoxFiles.Items
                Try
                    txtstream = New StreamReader(FilePath)
                Catch ex As UnauthorizedAccessException
                    ' A file that can't be read is passed over.
                    Continue For
                End Try
                FileContents = txtstream.ReadToEnd
                I = FileContents.IndexOf(Me.KeyWord)
                If I <> -1 Then
                    ListBoxFilesFound.Items.Add(FilePath)
                End If
                txtstream.Close()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the first three characters read from the file equal the fixed
    ''' signature "PK" followed by ChrW(3).
    ''' </summary>
    Private Function CheckIfArchive(ByVal path As String) As Boolean
        Dim buf(2) As Char
        Dim sr As StreamReader
        Try
            sr = File.OpenText(path)
        Catch ex As UnauthorizedAccessException
            ' A file that can't be read is not taken for an archive; the search passes over it.
            Return False
        End Try
        ' The file is read as text, so the three characters are decoded with the reader's
        ' encoding. A file shorter than three characters leaves null characters in the buffer.
        ' Example: a file holding only "PK" compares as "PK" plus a null and returns False.
        sr.ReadBlock(buf, 0, 3)
        sr.Close()
        If CStr(buf) = "PK" & ChrW(3) Then Return True
        Return False
    End Function
#End Region

End Class
