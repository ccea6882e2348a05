''' <summary>
''' Drives Form1's extension list through its buttons, covering normalised adds, the three refusal
''' paths, restoring the defaults, and removal through the delete_exts dialog. Expected lists are
''' the defaults followed by custom types in the order they were added.
''' </summary>
Public Class ExtensionTests

    ''' <summary>
    ''' Must match, in order and count, the 11 defaults in Button7_Click and Button4_Click, since
    ''' delete_exts skips exactly the first 11 entries.
    ''' </summary>
    Private Shared ReadOnly Defaults As String() = {"*.txt", "*.php", "*.htm", "*.html", "*.xml", "*.js", "*.css", "*.asp", "*.aspx", "*.cpp", "*.h"}

    <Fact>
    Public Sub CustomTypesAreNormalisedCheckedAndRestoredToTheDefaults()
        Using form = Start(), boxes As New Dialogs()
            AddType(form, ".log")
            AddType(form, "md")
            Assert.Equal(Defaults.Concat({"*.log", "*.md"}), form.CheckedListBox1.Items.Cast(Of String)())
            Assert.True(form.Button4.Enabled)
            Assert.Empty(boxes.Messages)

            ' ".txt" normalises to a default and is a duplicate, "*.t x" fails the pattern, and
            ' ".zip" passes the pattern but is refused; the English texts require Language "en".
            AddType(form, ".txt")
            AddType(form, "*.t x")
            AddType(form, ".zip")
            Assert.Equal({"The extension you typed is already in the list.",
                          "The file extension you typed cannot be accepted. Make sure there are no spaces and special characters.",
                          "The extension you typed is not supported."}, boxes.Messages)
            Assert.Equal(13, form.CheckedListBox1.Items.Count)

            form.Button7.PerformClick()
            Assert.Equal(Defaults, form.CheckedListBox1.Items.Cast(Of String)())
            Assert.False(form.Button4.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveFileTypeDropsTheCheckedCustomTypesOnOK()
        Using form = Start()
            AddType(form, "log")
            AddType(form, "md")
            ' Cancel leaves Form1's list untouched because Button4_Click rebuilds it only on OK.
            Using boxes As New Dialogs(Sub(dialog) Remove(dialog, "Cancel"))
                form.Button4.PerformClick()
            End Using
            Assert.Equal(Defaults.Concat({"*.log", "*.md"}), form.CheckedListBox1.Items.Cast(Of String)())
            Using boxes As New Dialogs(Sub(dialog) Remove(dialog, "OK"))
                form.Button4.PerformClick()
            End Using
            ' On OK the list is rebuilt as the defaults plus what remains in the dialog.
            Assert.Equal(Defaults.Concat({"*.md"}), form.CheckedListBox1.Items.Cast(Of String)())
        End Using
    End Sub

    ''' <summary>Ticks the dialog's first custom type, removes it, and closes with the button named.</summary>
    Private Shared Sub Remove(ByVal dialog As delete_exts, ByVal close As String)
        Assert.Equal({"*.log", "*.md"}, dialog.CheckedListBox1.Items.Cast(Of String)())
        dialog.CheckedListBox1.SetItemChecked(0, True)
        dialog.ButtonRemove.PerformClick()
        Assert.Equal({"*.md"}, dialog.CheckedListBox1.Items.Cast(Of String)())
        If close = "OK" Then dialog.ButtonOK.PerformClick() Else dialog.ButtonCancel.PerformClick()
    End Sub

End Class
