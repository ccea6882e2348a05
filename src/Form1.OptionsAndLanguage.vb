' Event handlers and helpers for the options, custom-extension and language parts of the main
' form, plus an online update check. The Language field ("en" or "it") is read throughout to pick
' which message text to show, and ChangeLanguage rewrites every visible caption whenever ComboBox1
' changes it. The extension handlers keep CheckedListBox1 as a list of "*.ext" patterns and switch
' Button4 on or off as custom entries appear or are reset. The two text boxes use gray placeholder
' text, and that colour is how other handlers tell a placeholder from real input.
Imports System.IO
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Normalises the typed extension to the "*.ext" form, then validates it. It is rejected if the
    ''' pattern fails, if it is already in the list or if it is one of the blocked types; otherwise
    ''' it is appended to CheckedListBox1 and Button4 is enabled.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The WindowText colour check skips the gray placeholder that the LostFocus handler puts
        ' in the box, so "*.extension" is never added as if it were typed.
        If TextBoxCustomExtension.Text.Length > 0 And TextBoxCustomExtension.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText) Then
            Dim ext_trim As String
            Dim myMatch As System.Text.RegularExpressions.MatchCollection
            ' Accepts "*." followed by a word boundary, any run of letters or digits and one final
            ' non-whitespace character. Thus "*.t" passes, while "*." or "*. t" fails.
            Dim regex As New System.Text.RegularExpressions.Regex("^\*\.\b[0-9a-zA-Z]*\S$")
            ' A single character has no two-character prefix to test, so it is always prefixed:
            ' "h" becomes "*.h".
            If TextBoxCustomExtension.Text.Length = 1 Then
                ext_trim = "*." & TextBoxCustomExtension.Text
            Else
                ' The Remove calls keep only the first two or first one characters. "*.cpp" is
                ' kept as is, ".cpp" gains "*", "*cpp" becomes "*.cpp" and "cpp" becomes "*.cpp".
                If TextBoxCustomExtension.Text.Remove(2, TextBoxCustomExtension.Text.Length - 2) = "*." Then
                    ext_trim = TextBoxCustomExtension.Text
                ElseIf TextBoxCustomExtension.Text.Remove(1, TextBoxCustomExtension.Text.Length - 1) = "." Then
                    ext_trim = "*" & TextBoxCustomExtension.Text
                ElseIf TextBoxCustomExtension.Text.Remove(1, TextBoxCustomExtension.Text.Length - 1) = "*" Then
                    ext_trim = "*." & TextBoxCustomExtension.Text.Remove(0, 1)
                Else
                    ext_trim = "*." & TextBoxCustomExtension.Text
                End If
            End If
            ' A normalised value that still breaks the pattern, such as "*.." from a lone ".",
            ' yields no match and stops here with a warning.
            myMatch = regex.Matches(ext_trim)
            If myMatch.Count < 1 Then
                If Language = "en" Then
                    MessageBox.Show(Me, "The file extension you typed cannot be accepted. Make sure there are no spaces and special characters.", My.Application.Info.Title & " - Extension not allowed", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
                If Language = "it" Then
                    MessageBox.Show(Me, "L'estensione inserita non può essere accettata. Controllare che non vi siano spazi, caratteri accentati o simboli di punteggiatura.", My.Application.Info.Title & " - Estensione non permessa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
                Exit Sub
            End If
            ' The duplicate test is exact, case-sensitive string equality against every listed
            ' entry, so "*.TXT" is not treated as a copy of "*.txt".
            For i = 0 To CheckedListBox1.Items.Count - 1
                If ext_trim = CheckedListBox1.Items(i).ToString Then
                    If Language = "en" Then
                        MessageBox.Show(Me, "The extension you typed is already in the list.", My.Application.Info.Title & " - Extension already listed", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                    If Language = "it" Then
                        MessageBox.Show(Me, "L'estensione inserita è già presente nell'elenco.", My.Application.Info.Title & " - Estensione già in elenco", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                    Exit Sub
                End If
            Next
            ' These container and office formats are refused outright even when they pass the
            ' pattern and are not yet listed.
            If ext_trim = "*.odt" Or ext_trim = "*.ods" Or ext_trim = "*.odp" Or ext_trim = "*.odb" Or ext_trim = "*.docx" Or ext_trim = "*.xlsx" Or ext_trim = "*.pptx" Or ext_trim = "*.zip" Or ext_trim = "*.7z" Or ext_trim = "*.rar" Then
                If Language = "en" Then
                    MessageBox.Show(Me, "The extension you typed is not supported.", My.Application.Info.Title & " - Extension already listed", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
                If Language = "it" Then
                    MessageBox.Show(Me, "L'estensione inserita non è supportata.", My.Application.Info.Title & " - Estensione già in elenco", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
                Exit Sub
            End If
            ' Only a value that passed all three checks reaches here; Button4 becomes available
            ' because the list now holds a custom entry.
            CheckedListBox1.Items.Add(ext_trim)
            Button4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch with the eleven built-in patterns, dropping every custom
    ''' entry and its check state. Button4 is disabled because no custom entries remain.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        CheckedListBox1.Items.Clear()
        CheckedListBox1.Items.Add("*.txt")
        CheckedListBox1.Items.Add("*.php")
        CheckedListBox1.Items.Add("*.htm")
        CheckedListBox1.Items.Add("*.html")
        CheckedListBox1.Items.Add("*.xml")
        CheckedListBox1.Items.Add("*.js")
        CheckedListBox1.Items.Add("*.css")
        CheckedListBox1.Items.Add("*.asp")
        CheckedListBox1.Items.Add("*.aspx")
        CheckedListBox1.Items.Add("*.cpp")
        CheckedListBox1.Items.Add("*.h")
        Button4.Enabled = False
    End Sub

    Private Sub ButtonOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenFile.Click
        ' Drops the context menu down just below the button by anchoring it at the button's
        ' bottom-left corner.
        ContextMenuStrip1.Show(ButtonOpenFile, New System.Drawing.Point(0, ButtonOpenFile.Height))
    End Sub

    ''' <summary>
    ''' Queries the update server and reads its whole reply as UTF-8 text. A reply of exactly
    ''' "false" means no update. Any other reply is offered to the user as an update and then used
    ''' as the download address. Every runtime error, and every reply rejected as a download
    ''' address, ends in the ErrorHandler block.
    ''' </summary>
    Private Sub SearchUpdates()
        Dim update As Object
        Control.CheckForIllegalCrossThreadCalls = False
        If Language = "en" Then
            ButtonUpdates.Text = "Checking for updates..."
        End If
        If Language = "it" Then
            ButtonUpdates.Text = "Controllo aggionamenti in corso..."
        End If
        ' The button stays disabled for the whole request; both the normal path and ErrorHandler
        ' re-enable it.
        ButtonUpdates.Enabled = False
        ' From here on, any exception, whether it comes from creating the request, receiving the
        ' response or reading the stream, jumps to ErrorHandler rather than propagating.
        On Error GoTo ErrorHandler
        Dim UpdateUrl As String
        Dim wrq As System.Net.HttpWebRequest
        Dim Stream As IO.Stream
        Dim Risp As String
        Dim sr As IO.StreamReader
        Dim Response As System.Net.WebResponse
        ' The four version components are concatenated with no separators before being sent as the
        ' version query value.
        UpdateUrl = "http://www.contoso.example/updates/update.php?id=ifs&version=" & My.Application.Info.Version.Major & _
                My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.Revision
        wrq = System.Net.WebRequest.Create(UpdateUrl)
        Response = wrq.GetResponse
        Stream = Response.GetResponseStream
        sr = New IO.StreamReader(Stream, System.Text.Encoding.UTF8)
        Risp = sr.ReadToEnd
        sr.Close()
        Stream.Close()
        ' The comparison is exact and case-sensitive, so a reply with trailing whitespace or
        ' different casing is treated as an available update.
        If Risp <> "false" Then
            If Language = "en" Then
                update = MessageBox.Show(Me, "A new update is available for this software, do you want to download it now?" & vbLf & "You can install the update right after the download or later on.", My.Application.Info.Title & " - new update available", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            End If
            If Language = "it" Then
                update = MessageBox.Show(Me, "E' disponibile un nuovo aggiornamento per il programma, si desidera scaricarlo ora?" & vbLf & "Sarà possibile eseguire l'installazione dopo il download o in un altro momento.", My.Application.Info.Title & " - nuovo aggiornamento disponibile", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            End If
            ' update stays Nothing when Language is neither "en" nor "it", so no dialog result
            ' matches and nothing is launched.
            If update = Windows.Forms.DialogResult.Yes Then
                Dim downloadUri As System.Uri = Nothing
                ' Only an absolute http or https address on the update server's own host is handed
                ' to the shell. Any other reply is reported through the connection error message
                ' instead of being launched.
                If Not System.Uri.TryCreate(Risp.Trim(), System.UriKind.Absolute, downloadUri) OrElse _
                    (downloadUri.Scheme <> System.Uri.UriSchemeHttp AndAlso downloadUri.Scheme <> System.Uri.UriSchemeHttps) OrElse _
                    downloadUri.Host <> wrq.RequestUri.Host Then
                    GoTo ErrorHandler
                End If
                ' AbsoluteUri is passed instead of the raw reply, so the shell receives the
                ' parsed, normalised form of the address.
                System.Diagnostics.Process.Start(downloadUri.AbsoluteUri)
            End If
        Else
            ' With no update, the user gets an information box and the button caption is restored
            ' below.
            If Language = "en" Then
                MessageBox.Show(Me, "No new update found, you are already using the latest version available.", My.Application.Info.Title & " - no new update available", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If Language = "it" Then
                MessageBox.Show(Me, "Nessun aggiornamento trovato, si sta già utilizzando l'ultima versione disponibile.", My.Application.Info.Title & " - nessun nuovo aggiornamento disponibile", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        If Language = "en" Then
            ButtonUpdates.Text = "Check for updates online"
        End If
        If Language = "it" Then
            ButtonUpdates.Text = "Cerca aggionamenti online"
        End If
        ButtonUpdates.Enabled = True
        ' Exit Sub is needed so the success path does not run into the error block below.
        Exit Sub
' The error message is shown, and the button text and enabled state are restored, only inside the
' language branches, so any other Language value leaves the button disabled.
ErrorHandler:
        ' A reply that failed partway leaves the response open; closing it closes its stream.
        If Response IsNot Nothing Then Response.Close()
        If Language = "en" Then
            MessageBox.Show(Me, "There was an error during the update search procedure, check that you are properly connected to Internet and then try again.", My.Application.Info.Title & " - connection error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ButtonUpdates.Text = "Check for updates online"
            ButtonUpdates.Enabled = True
        End If
        If Language = "it" Then
            MessageBox.Show(Me, "Si è verificato un errore durante la procedura di ricerca degli" & vbLf & "aggiornamenti, controllare di essere connessi ad internet e" & vbLf & _
                            "riprovare in un secondo momento.", My.Application.Info.Title & " - errore di connessione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ButtonUpdates.Text = "Cerca aggionamenti online"
            ButtonUpdates.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the current Language value to every caption, tab, group box, check box and menu item
    ''' on the form. It recomputes the two status labels from the current result counts, so
    ''' switching language after a search keeps the counts visible.
    ''' </summary>
    Private Sub ChangeLanguage()
        'english
        If Language = "en" Then
            ' Placeholders are swapped only while the box shows gray text; real input the user has
            ' typed is never overwritten by the translation.
            If TextBoxKeyword.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.GrayText) Then
                TextBoxKeyword.Text = "Click here to insert the keyword to seek"
            End If
            If TextBoxCustomExtension.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.GrayText) Then
                TextBoxCustomExtension.Text = "*.extension"
            End If
            ' Label1 and the status bar reflect whether KeyWordPositionInFile holds any entries;
            ' an empty list means no search result is being shown.
            If KeyWordPositionInFile.Items.Count > 0 Then
                Label1.Text = "Keyword instances in the file: " & KeyWordPositionInFile.Items.Count
                ToolStripStatusLabel1.Text = "Status: Seek completed"
            Else
                Label1.Text = "No information to show"
                ToolStripStatusLabel1.Text = "Status: waiting..."
            End If
            Label4.Text = "Custom extension:"
            ' Label5 repeats the last searched KeyWord and the number of matching files only when
            ' ListBoxFilesFound is non-empty.
            If ListBoxFilesFound.Items.Count > 0 Then
                Label5.Text = "Keyword sought: """ & KeyWord & """ - files containing the keyword: " & ListBoxFilesFound.Items.Count
            Else
                Label5.Text = "No information to show"
            End If
            Label6.Text = "Text colour:"
            Label7.Text = "Note: this field is case-sensitive"
            Label8.Text = "Note: if you want to seek in files whose extension is not listed, you can manually add that extension in the appropriated section on the right (example: *.ext), then click on ""Add file type"" and select your new file extension from the file type list on the left."
            Label9.Text = "Back colour:"
            Label10.Text = "Preview:"
            Label11.Text = "Example text"
            Button1.Text = "Start seeking..."
            Button2.Text = "Select folder"
            Button3.Text = "Add new file type"
            Button4.Text = "Remove file type"
            Button7.Text = "Restore default file types"
            ButtonPrevFile.Text = "Previous file"
            ButtonNextFile.Text = "Next File"
            ButtonPrevInst.Text = "Previous instance"
            ButtonNextInst.Text = "Next instance"
            Button9.Text = "Change colour"
            Button10.Text = "Change colour"
            TabPage1.Text = "About InFile Seeker"
            TabPage2.Text = "Application setting"
            TabPage3.Text = "Seeking setting"
            TabPage4.Text = "Seeking results"
            GroupBox1.Text = "File types to seek in"
            GroupBox2.Text = "Files list containing the sought keyword"
            GroupBox3.Text = "Place to seek in"
            GroupBox4.Text = "Preview of the content of the selected file"
            GroupBox5.Text = "Custom extensions' management"
            GroupBox6.Text = "Keyword to seek"
            GroupBox7.Text = "Keyword highlighting colors in the results"
            GroupBox8.Text = "Change language"
            GroupBox9.Text = "Options"
            CheckBox1.Text = "Seek in subfolders"
            CheckBox2.Text = "Enable custom colours"
            CheckBox3.Text = "Save latest used keyword"
            CheckBox4.Text = "Save main seeking path"
            CheckBox5.Text = "Save window size when closing"
            CheckBox6.Text = "Extends Windows themed frame borders"
            CheckBox7.Text = "Save window position when closing"
            ToolStripMenuItem1.Text = "Open with default application"
            ToolStripMenuItem2.Text = "Open with Notepad"
            ToolStripMenuItem3.Text = "Open with custom application"
            ToolStripMenuItem4.Text = "Set custom application path"
            LabelLang1.Text = "Select the language in which you want to see menus and messages in Thumbs Remover; the new setting will be applied immediately."
            LabelLang3.Text = "Translation supervised by Marco Bianchi"
            ButtonXnet.Text = "Contoso on the web"
            ButtonDonation.Text = "Help us with a donation"
            Button_report.Text = "Contacts and support"
            ButtonUpdates.Text = "Check for updates online"
        End If

        'italiano
        If Language = "it" Then
            ' Same structure as the English branch; each control receives its Italian caption
            ' under the same conditions.
            If TextBoxKeyword.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.GrayText) Then
                TextBoxKeyword.Text = "Clicca qui per inserire la parola chiave da cercare"
            End If
            If TextBoxCustomExtension.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.GrayText) Then
                TextBoxCustomExtension.Text = "*.estensione"
            End If
            If KeyWordPositionInFile.Items.Count > 0 Then
                Label1.Text = "Istanze della parola chiave nel file: " & KeyWordPositionInFile.Items.Count
                ToolStripStatusLabel1.Text = "Stato: Ricerca completata"
            Else
                Label1.Text = "Nessuna informazione da visualizzare"
                ToolStripStatusLabel1.Text = "Stato: in attesa..."
            End If
            Label4.Text = "Estensione personalizzata:"
            If ListBoxFilesFound.Items.Count > 0 Then
                Label5.Text = "Parola chiave cercata: """ & KeyWord & """ - file contenenti la parola chiave: " & ListBoxFilesFound.Items.Count
            Else
                Label5.Text = "Nessuna informazione da visualizzare"
            End If
            Label6.Text = "Colore testo:"
            Label7.Text = "Nota: la ricerca è sensibile ai caratteri maiuscoli e minuscoli"
            Label8.Text = "Nota: se vuoi effettuare la ricerca in tipi di file non presenti nell'elenco, puoi aggiungere manualmente l'estensione del tipo di file in cui vuoi effettuare la ricerca scrivendola nel campo apposito qui a destra (esempio: *.ext), poi cliccando sul bottone ""Aggiungi tipo file"" e selezionandola nella lista."
            Label9.Text = "Colore sfondo:"
            Label10.Text = "Anteprima:"
            Label11.Text = "Testo di esempio"
            Button1.Text = "Avvia ricerca..."
            Button2.Text = "Seleziona cartella"
            Button3.Text = "Aggiungi tipo file"
            Button4.Text = "Rimuovi tipo file"
            Button7.Text = "Ripristina tipi predefiniti"
            ButtonPrevFile.Text = "File precedente"
            ButtonNextFile.Text = "File successivo"
            ButtonPrevInst.Text = "Istanza precedente"
            ButtonNextInst.Text = "Istanza successiva"
            Button9.Text = "Modifica colore"
            Button10.Text = "Modifica colore"
            TabPage1.Text = "Informazioni su InFile Seeker"
            TabPage2.Text = "Impostazioni"
            TabPage3.Text = "Impostazioni di ricerca"
            TabPage4.Text = "Risultati della ricerca"
            GroupBox1.Text = "Tipi file in cui effettuare la ricerca"
            GroupBox2.Text = "Elenco files contenenti la parola chiave"
            GroupBox3.Text = "Luogo di ricerca"
            GroupBox4.Text = "Anteprima del contenuto del file selezionato"
            GroupBox5.Text = "Gestione estensioni personalizzate"
            GroupBox6.Text = "Parola chiave"
            GroupBox7.Text = "Colori per l'evidenziazione della paola chiave nei risultati"
            GroupBox8.Text = "Cambia lingua"
            GroupBox9.Text = "Preferenze"
            CheckBox1.Text = "Cerca nelle sotto cartelle"
            CheckBox2.Text = "Abilita colori personalizzati"
            CheckBox3.Text = "Salva l'ultima parola chiave usata"
            CheckBox4.Text = "Salva il percorso iniziale di ricerca"
            CheckBox5.Text = "Salva dimensione finestra alla chiusura"
            CheckBox6.Text = "Estendi il bordo stilizzato all'interno della finestra"
            CheckBox7.Text = "Salva posizione finestra alla chiusura"
            ToolStripMenuItem1.Text = "Apri con l'applicazione predefinita"
            ToolStripMenuItem2.Text = "Apri con Blocco Note"
            ToolStripMenuItem3.Text = "Apri con l'applicazione personalizzata"
            ToolStripMenuItem4.Text = "Imposta l'applicazione personalizzata"
            LabelLang1.Text = "Selezionare la lingua in cui visualizzare il testo dei menu e i messaggi in Thumbs Remover, la nuova impostazione verrà applicata immediatamente."
            LabelLang3.Text = ""
            ButtonXnet.Text = "Contoso nel web"
            ButtonDonation.Text = "Aiutaci con una donazione"
            Button_report.Text = "Contatti e supporto"
            ButtonUpdates.Text = "Cerca aggiornamenti online"
        End If
    End Sub

    ''' <summary>
    ''' Picks the highlight text colour. PictureBox3 shows it as a swatch and Label11 previews it as
    ''' foreground, and nothing changes if the dialog is cancelled.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PictureBox3.BackColor = ColorDialog1.Color
            Label11.ForeColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Picks the highlight background colour, shown in PictureBox4 and as Label11's back colour.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PictureBox4.BackColor = ColorDialog1.Color
            Label11.BackColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Turning custom colours off disables both pickers and resets the swatches and the preview to
    ''' white text on red. Turning them on only re-enables the pickers and keeps the colours as they
    ''' are.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = False Then
            Button10.Enabled = False
            Button9.Enabled = False
            PictureBox4.BackColor = System.Drawing.Color.Red
            Label11.BackColor = System.Drawing.Color.Red
            PictureBox3.BackColor = System.Drawing.Color.White
            Label11.ForeColor = System.Drawing.Color.White
        Else
            Button10.Enabled = True
            Button9.Enabled = True
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        ' DoEvents lets pending window messages be processed before the frame is redrawn with or
        ' without the extended border.
        System.Windows.Forms.Application.DoEvents()
        ' The extended frame is applied only when the box is checked and Aero.IsAEROAvailable
        ' reports True. In every other case the background image is restored and AeroGlassFX is
        ' called with all-zero values.
        If CheckBox6.Checked = True And Aero.IsAEROAvailable = True Then
            PictureBox1.BackgroundImage = Nothing
            Aero.AeroGlassFX(Me.Handle, 0, 0, 97, 0)
        Else
            PictureBox1.BackgroundImage = My.Resources.back
            Aero.AeroGlassFX(Me.Handle, 0, 0, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Index 0 selects English and index 1 selects Italian. Any other index leaves Language
    ''' unchanged, but captions are still reapplied.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then
            Language = "en"
        End If
        If ComboBox1.SelectedIndex = 1 Then
            Language = "it"
        End If
        ChangeLanguage()
    End Sub

    ''' <summary>
    ''' After the delete_exts dialog closes with OK, the main list is rebuilt from the eleven
    ''' defaults and then every item left in the dialog's own CheckedListBox1 is appended. The
    ''' dialog's list therefore decides which custom entries survive, and none of the entries is
    ''' checked afterwards.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If delete_exts.ShowDialog(Me) = DialogResult.OK Then
            CheckedListBox1.Items.Clear()
            CheckedListBox1.Items.Add("*.txt")
            CheckedListBox1.Items.Add("*.php")
            CheckedListBox1.Items.Add("*.htm")
            CheckedListBox1.Items.Add("*.html")
            CheckedListBox1.Items.Add("*.xml")
            CheckedListBox1.Items.Add("*.js")
            CheckedListBox1.Items.Add("*.css")
            CheckedListBox1.Items.Add("*.asp")
            CheckedListBox1.Items.Add("*.aspx")
            CheckedListBox1.Items.Add("*.cpp")
            CheckedListBox1.Items.Add("*.h")
            Dim elem As Object
            For Each elem In delete_exts.CheckedListBox1.Items
                CheckedListBox1.Items.Add(elem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' An emptied box returns to placeholder state. The gray colour is what Button3_Click and
    ''' ChangeLanguage test to tell the placeholder from real input.
    ''' </summary>
    Private Sub TextBoxCustomExtension_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCustomExtension.LostFocus
        If TextBoxCustomExtension.Text = "" Then
            TextBoxCustomExtension.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.GrayText)
            If Language = "en" Then
                TextBoxCustomExtension.Text = "*.extension"
            End If
            If Language = "it" Then
                TextBoxCustomExtension.Text = "*.estensione"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder rule for the keyword box. The text is set before the colour, but either
    ''' order leaves the box in gray placeholder state.
    ''' </summary>
    Private Sub TextBoxKeyword_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxKeyword.LostFocus
        If TextBoxKeyword.Text = "" Then
            If Language = "en" Then
                TextBoxKeyword.Text = "Click here to insert the keyword to seek"
            End If
            If Language = "it" Then
                TextBoxKeyword.Text = "Clicca qui per inserire la parola chiave da cercare"
            End If
            TextBoxKeyword.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.GrayText)
        End If
    End Sub

    ''' <summary>
    ''' Cuts the selected file path just after its last backslash to get its folder. "C:\a\b.txt"
    ''' becomes "C:\a\", while a path with no backslash is cut to an empty string, which
    ''' Directory.Exists rejects.
    ''' </summary>
    Private Sub ButtonOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenFolder.Click
        Dim cur_path As String = ListBoxFilesFound.SelectedItem.ToString
        cur_path = cur_path.Remove(cur_path.LastIndexOf("\") + 1, cur_path.Length - (cur_path.LastIndexOf("\") + 1))
        If System.IO.Directory.Exists(cur_path) Then
            System.Diagnostics.Process.Start(cur_path)
        End If
    End Sub

    Private Sub Button_report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_report.Click
        ' The Language code becomes a segment of the support page path, so the page opened matches
        ' the chosen interface language.
        System.Diagnostics.Process.Start("http://www.contoso.example/" & Language & "/support.htm")
    End Sub

    ''' <summary>
    ''' Opens the folder typed in TextBox2 with the shell. A folder that does not exist is reported
    ''' in the current language and nothing is launched.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If Not System.IO.Directory.Exists(TextBox2.Text) Then
            If Language = "it" Then
                MsgBox("La cartella selezionata non esiste", MsgBoxStyle.Exclamation, Application.ProductName & " " & Application.ProductVersion)
            End If
            If Language = "en" Then
                MsgBox("The selected folder doesn't exist", MsgBoxStyle.Exclamation, Application.ProductName & " " & Application.ProductVersion)
            End If
            Exit Sub
        End If
        System.Diagnostics.Process.Start(TextBox2.Text)
    End Sub

    ''' <summary>
    ''' Opening the selected result through the shell uses the file's default associated
    ''' application, and only if the file still exists on disk.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If System.IO.File.Exists(ListBoxFilesFound.SelectedItem.ToString) Then
            System.Diagnostics.Process.Start(ListBoxFilesFound.SelectedItem.ToString)
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' Notepad is located in the Windows system directory, and the selected result path is
        ' passed as its only argument.
        System.Diagnostics.Process.Start(System.Environment.SystemDirectory & "\notepad.exe", ListBoxFilesFound.SelectedItem.ToString)
    End Sub

End Class
