''' <summary>
''' Checks that Form1 takes its language, search options, file types, colours and frame option from
''' the settings file that Start writes, and that closing the form writes them back. Each test
''' starts from the ini text it passes, or from none, and then inspects or sets controls directly.
''' The round-trip test feeds the text saved on close into the next Start, which rewrites the file.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub StartReadsTheSettingsAndShowsTheChosenLanguage()
        ' ExtensionsNumber=12 with Extension11 adds a twelfth type at index 11, and Checked11=1
        ' ticks it.
        Using form = Start("[Settings]" & vbLf & "Language=it" & vbLf & "[SearchOptions]" & vbLf & "Folder=/tmp" & vbLf & "SubFolder=True" & vbLf &
                           "[Extensions]" & vbLf & "ExtensionsNumber=12" & vbLf & "Extension11=*.log" & vbLf & "Checked11=1" & vbLf)
            Assert.Equal(1, form.ComboBox1.SelectedIndex)
            Assert.Equal("Avvia ricerca...", form.Button1.Text)
            Assert.Equal("/tmp", form.TextBox2.Text)
            Assert.True(form.CheckBox1.Checked)
            Assert.Equal("*.log", form.CheckedListBox1.Items(11))
            Assert.True(form.CheckedListBox1.GetItemChecked(11))
            Assert.True(form.Button4.Enabled)
            ' The version label uses the chosen language, as its Italian prefix shows.
            Assert.Equal("InFile Seeker", form.Label31.Text)
            Assert.Equal("Versione 1.0.0.0", form.Label32.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingTheLanguageChangesTheTexts()
        Using form = Start()
            ' Setting the combo box's index alone switches every text, including the placeholder
            ' in the custom extension box.
            form.ComboBox1.SelectedIndex = 1
            Assert.Equal("Risultati della ricerca", form.TabPage4.Text)
            Assert.Equal("*.estensione", form.TextBoxCustomExtension.Text)
            form.ComboBox1.SelectedIndex = 0
            Assert.Equal("Seeking results", form.TabPage4.Text)
            Assert.Equal("*.extension", form.TextBoxCustomExtension.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UntickingCustomColoursRestoresWhiteOnRed()
        Using form = Start()
            ' Ticking CheckBox2 enables Button9; unticking it resets both picture boxes and the
            ' Label11 preview to white on red, even after they were changed.
            form.CheckBox2.Checked = True
            Assert.True(form.Button9.Enabled)
            form.PictureBox3.BackColor = Color.Blue
            form.PictureBox4.BackColor = Color.Yellow
            form.CheckBox2.Checked = False
            Assert.False(form.Button9.Enabled)
            Assert.Equal(Color.White, form.PictureBox3.BackColor)
            Assert.Equal(Color.Red, form.PictureBox4.BackColor)
            Assert.Equal(Color.Red, form.Label11.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub WindowFrameOptionSwapsTheBanner()
        Using form = Start()
            ' CheckBox6 starts ticked with no banner image; unticking it shows the banner, and
            ' ticking it removes the banner again.
            Assert.True(form.CheckBox6.Checked)
            Assert.Null(form.PictureBox1.BackgroundImage)
            form.CheckBox6.Checked = False
            Assert.NotNull(form.PictureBox1.BackgroundImage)
            form.CheckBox6.Checked = True
            Assert.Null(form.PictureBox1.BackgroundImage)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsWrittenOnCloseAreReadAtTheNextStart()
        Dim saved As String
        Using form = Start()
            ' Each setting is moved away from its default so that the reread can show it was
            ' saved.
            form.ComboBox1.SelectedIndex = 1
            form.CheckBox3.Checked = True
            form.TextBoxKeyword.Focus()
            form.TextBoxKeyword.Text = "needle"
            form.TextBox2.Text = "/tmp"
            form.CheckBox1.Checked = True
            form.CheckBox2.Checked = True
            form.PictureBox3.BackColor = Color.Blue
            form.CheckBox6.Checked = False
            ' Typed without the leading "*.", the type is still stored as *.log at index 11.
            AddType(form, "log")
            form.CheckedListBox1.SetItemChecked(11, True)
            ' Closing writes the ini, which is read here because the next Start deletes it.
            form.Close()
            saved = File.ReadAllText(IniPath)
        End Using
        Using form = Start(saved)
            Assert.Equal("Avvia ricerca...", form.Button1.Text)
            Assert.Equal("needle", form.TextBoxKeyword.Text)
            Assert.True(form.CheckBox3.Checked)
            Assert.False(form.CheckBox4.Checked)
            ' The folder is not kept and reads back empty, while the subfolder option is kept.
            Assert.Equal("", form.TextBox2.Text)
            Assert.True(form.CheckBox1.Checked)
            Assert.Equal(Color.Blue.ToArgb(), form.PictureBox3.BackColor.ToArgb())
            ' Only PictureBox3 was changed, so PictureBox4 keeps its red.
            Assert.Equal(Color.Red.ToArgb(), form.PictureBox4.BackColor.ToArgb())
            Assert.False(form.CheckBox6.Checked)
            Assert.NotNull(form.PictureBox1.BackgroundImage)
            Assert.Equal("*.log", form.CheckedListBox1.Items(11))
            Assert.Equal({11}, form.CheckedListBox1.CheckedIndices.Cast(Of Integer)())
        End Using
    End Sub

End Class
