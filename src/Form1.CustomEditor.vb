' Lets the user choose an external program and open the file selected in ListBoxFilesFound with
' it. The chosen path is kept in the form's shared CustomEditorPath field, and the program's small
' shell icon is shown on the menu item that launches it. The launch handler checks the stored path
' again before starting the program. Messages appear in Italian or English, depending on Language.
Imports System.Globalization 'per la scelta della lingua
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        'Impostazione applicazione personalizzata
        Dim NewCustomEditorPath As String

        If Language = "it" Then
            NewCustomEditorPath = InputBox("Inserisci il percorso all'applicazione personalizzata (compreso il nome dell'eseguibile) che vuoi usare", "Imposta percorso dell'applicazione personalizzata", CustomEditorPath)
        Else
            NewCustomEditorPath = InputBox("Input the path to the custom application (including the executable's name) you want to use", "Set custom application path", CustomEditorPath)
        End If

        ' InputBox returns an empty string on Cancel, so cancelling or clearing the box leaves the
        ' current setting unchanged.
        If NewCustomEditorPath <> "" Then
            If System.IO.File.Exists(NewCustomEditorPath) = True Then
                Dim shinfo As New SHFILEINFO

                CustomEditorPath = NewCustomEditorPath
                ' The flags request a small icon; the returned handle belongs to the caller.
                SHGetFileInfo(CustomEditorPath, 0, shinfo, Marshal.SizeOf(shinfo), &H100 Or &H1)
                ' The icon is converted to a bitmap before the next line releases the handle it
                ' was built from.
                ToolStripMenuItem3.Image = Icon.FromHandle(shinfo.hIcon).ToBitmap
                ' Releasing the handle here stops each path change from leaking one icon handle.
                DestroyIcon(shinfo.hIcon)
            Else
                If Language = "it" Then
                    MessageBox.Show(Me, "Il percorso impostato non è valido, l'applicazione non può essere trovata", My.Application.Info.Title & " - errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(Me, "The path is not valid, the application can't be found", My.Application.Info.Title & " - error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        'Prova ad aprire il file selezionato con l'applicazione personalizzata
        If CustomEditorPath <> "" Then 'è impostata un'applicazione personalizzata?
            ' The file may have been moved or deleted since its path was saved, so it is checked
            ' again before launching.
            If System.IO.File.Exists(CustomEditorPath) = False Then 'il tool non è stato trovato
                If Language = "it" Then
                    MessageBox.Show(Me, "Applicazione personalizzata non trovata, controllare che il percorso sia corretto", My.Application.Info.Title & " - errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(Me, "Custom application not found, please check if the path is correct", My.Application.Info.Title & " - error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else 'tutto a posto, apriamo il file
                ' The quotes keep a path that contains spaces as a single argument.
                Process.Start(CustomEditorPath, """" & ListBoxFilesFound.SelectedItem.ToString & """")
            End If
        Else 'non è impostata nessuna app personalizzata
            If Language = "it" Then
                MessageBox.Show(Me, "Applicazione personalizzata non impostata", My.Application.Info.Title & " - errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(Me, "No custom application set", My.Application.Info.Title & " - error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Auto selects the Unicode or ANSI entry point, matching the ByValTStr string fields of the
    ''' structure.
    ''' </summary>
    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Sequential layout and the fixed string lengths make Marshal.SizeOf return the native
    ''' structure size that SHGetFileInfo receives as cbFileInfo.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure SHFILEINFO
        Public hIcon As IntPtr ' : icon
        Public iIcon As Integer ' : icoIndex 
        Public dwAttributes As Integer ' : SFGAO_ flags 
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String
    End Structure

End Class
