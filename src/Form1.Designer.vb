<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ButtonOpenFile As System.Windows.Forms.Button
    Friend WithEvents ButtonXnet As System.Windows.Forms.Button
    Friend WithEvents ButtonUpdates As System.Windows.Forms.Button
    Friend WithEvents ButtonDonation As System.Windows.Forms.Button
    Friend WithEvents Button_report As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelLang1 As System.Windows.Forms.Label
    Friend WithEvents LabelLang3 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextBoxKeyword = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxCustomExtension = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonPrevFile = New System.Windows.Forms.Button()
        Me.ButtonNextFile = New System.Windows.Forms.Button()
        Me.ButtonOpenFile = New System.Windows.Forms.Button()
        Me.ButtonOpenFolder = New System.Windows.Forms.Button()
        Me.ListBoxFilesFound = New System.Windows.Forms.ListBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonPrevInst = New System.Windows.Forms.Button()
        Me.ButtonNextInst = New System.Windows.Forms.Button()
        Me.TextBoxFileContent = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.LabelLang1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.LabelLang3 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ButtonXnet = New System.Windows.Forms.Button()
        Me.ButtonUpdates = New System.Windows.Forms.Button()
        Me.ButtonDonation = New System.Windows.Forms.Button()
        Me.Button_report = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1: the banner above the tabs
        '
        Me.PictureBox1.BackgroundImage = Global.InFileSeeker.My.Resources.Resources.back
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(694, 97)
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Location = New System.Drawing.Point(6, 103)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(682, 500)
        '
        'TabPage3: seeking setting
        '
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.ProgressBar1)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        Me.GroupBox6.Controls.Add(Me.TextBoxKeyword)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(662, 70)
        Me.TextBoxKeyword.ForeColor = System.Drawing.SystemColors.GrayText
        Me.TextBoxKeyword.Location = New System.Drawing.Point(12, 20)
        Me.TextBoxKeyword.Name = "TextBoxKeyword"
        Me.TextBoxKeyword.Size = New System.Drawing.Size(638, 20)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 46)
        Me.Label7.Name = "Label7"
        '
        Me.GroupBox3.Controls.Add(Me.TextBox2)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 82)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(662, 78)
        Me.TextBox2.Location = New System.Drawing.Point(12, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(440, 20)
        Me.Button2.Location = New System.Drawing.Point(458, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(160, 24)
        Me.Button12.Image = Global.InFileSeeker.My.Resources.Resources.open_folder
        Me.Button12.Location = New System.Drawing.Point(624, 18)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(26, 24)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(12, 50)
        Me.CheckBox1.Name = "CheckBox1"
        '
        Me.GroupBox1.Controls.Add(Me.CheckedListBox1)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 250)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"*.txt", "*.php", "*.htm", "*.html", "*.xml", "*.js", "*.css", "*.asp", "*.aspx", "*.cpp", "*.h"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(12, 20)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(276, 164)
        Me.Button7.Location = New System.Drawing.Point(12, 190)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(276, 24)
        Me.Button4.Enabled = False
        Me.Button4.Location = New System.Drawing.Point(12, 218)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(276, 24)
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.TextBoxCustomExtension)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Location = New System.Drawing.Point(312, 166)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(356, 250)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 20)
        Me.Label4.Name = "Label4"
        Me.TextBoxCustomExtension.ForeColor = System.Drawing.SystemColors.GrayText
        Me.TextBoxCustomExtension.Location = New System.Drawing.Point(12, 38)
        Me.TextBoxCustomExtension.Name = "TextBoxCustomExtension"
        Me.TextBoxCustomExtension.Size = New System.Drawing.Size(332, 20)
        Me.Button3.Location = New System.Drawing.Point(150, 64)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(194, 24)
        Me.Label8.Location = New System.Drawing.Point(12, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(332, 146)
        '
        Me.Button1.Location = New System.Drawing.Point(6, 424)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(200, 40)
        Me.ProgressBar1.Location = New System.Drawing.Point(212, 430)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(456, 28)
        '
        'TabPage4: seeking results
        '
        Me.TabPage4.Size = New System.Drawing.Size(674, 474)
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ButtonPrevFile)
        Me.GroupBox2.Controls.Add(Me.ButtonNextFile)
        Me.GroupBox2.Controls.Add(Me.ButtonOpenFile)
        Me.GroupBox2.Controls.Add(Me.ButtonOpenFolder)
        Me.GroupBox2.Controls.Add(Me.ListBoxFilesFound)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(250, 462)
        Me.Label5.Location = New System.Drawing.Point(12, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(226, 44)
        Me.ButtonPrevFile.Enabled = False
        Me.ButtonPrevFile.Location = New System.Drawing.Point(12, 68)
        Me.ButtonPrevFile.Name = "ButtonPrevFile"
        Me.ButtonPrevFile.Size = New System.Drawing.Size(110, 24)
        Me.ButtonNextFile.Enabled = False
        Me.ButtonNextFile.Location = New System.Drawing.Point(128, 68)
        Me.ButtonNextFile.Name = "ButtonNextFile"
        Me.ButtonNextFile.Size = New System.Drawing.Size(110, 24)
        Me.ButtonOpenFile.Image = Global.InFileSeeker.My.Resources.Resources.open_file
        Me.ButtonOpenFile.Location = New System.Drawing.Point(12, 96)
        Me.ButtonOpenFile.Name = "ButtonOpenFile"
        Me.ButtonOpenFile.Size = New System.Drawing.Size(110, 24)
        Me.ButtonOpenFolder.Enabled = False
        Me.ButtonOpenFolder.Image = Global.InFileSeeker.My.Resources.Resources.open_folder
        Me.ButtonOpenFolder.Location = New System.Drawing.Point(128, 96)
        Me.ButtonOpenFolder.Name = "ButtonOpenFolder"
        Me.ButtonOpenFolder.Size = New System.Drawing.Size(110, 24)
        Me.ListBoxFilesFound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxFilesFound.HorizontalScrollbar = True
        Me.ListBoxFilesFound.IntegralHeight = False
        Me.ListBoxFilesFound.Location = New System.Drawing.Point(12, 126)
        Me.ListBoxFilesFound.Name = "ListBoxFilesFound"
        Me.ListBoxFilesFound.Size = New System.Drawing.Size(226, 316)
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.ButtonPrevInst)
        Me.GroupBox4.Controls.Add(Me.ButtonNextInst)
        Me.GroupBox4.Controls.Add(Me.TextBoxFileContent)
        Me.GroupBox4.Location = New System.Drawing.Point(262, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(406, 462)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(290, 20)
        Me.Label2.Name = "Label2"
        Me.ButtonPrevInst.Enabled = False
        Me.ButtonPrevInst.Location = New System.Drawing.Point(12, 44)
        Me.ButtonPrevInst.Name = "ButtonPrevInst"
        Me.ButtonPrevInst.Size = New System.Drawing.Size(130, 24)
        Me.ButtonNextInst.Enabled = False
        Me.ButtonNextInst.Location = New System.Drawing.Point(148, 44)
        Me.ButtonNextInst.Name = "ButtonNextInst"
        Me.ButtonNextInst.Size = New System.Drawing.Size(130, 24)
        Me.TextBoxFileContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFileContent.Location = New System.Drawing.Point(12, 74)
        Me.TextBoxFileContent.Name = "TextBoxFileContent"
        Me.TextBoxFileContent.Size = New System.Drawing.Size(382, 376)
        '
        'TabPage2: application setting
        '
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        Me.GroupBox7.Controls.Add(Me.CheckBox2)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.PictureBox3)
        Me.GroupBox7.Controls.Add(Me.Button9)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.PictureBox4)
        Me.GroupBox7.Controls.Add(Me.Button10)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(662, 110)
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox2.Name = "CheckBox2"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 51)
        Me.Label6.Name = "Label6"
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(110, 46)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.Button9.Location = New System.Drawing.Point(140, 46)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(130, 24)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 81)
        Me.Label9.Name = "Label9"
        Me.PictureBox4.BackColor = System.Drawing.Color.Red
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(110, 76)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.Button10.Location = New System.Drawing.Point(140, 76)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(130, 24)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(320, 51)
        Me.Label10.Name = "Label10"
        Me.Label11.BackColor = System.Drawing.Color.Red
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(320, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 24)
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        Me.GroupBox8.Controls.Add(Me.LabelLang1)
        Me.GroupBox8.Controls.Add(Me.ComboBox1)
        Me.GroupBox8.Controls.Add(Me.LabelLang3)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 122)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(662, 100)
        Me.LabelLang1.Location = New System.Drawing.Point(12, 20)
        Me.LabelLang1.Name = "LabelLang1"
        Me.LabelLang1.Size = New System.Drawing.Size(638, 40)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"English", "Italiano"})
        Me.ComboBox1.Location = New System.Drawing.Point(12, 66)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(200, 21)
        Me.LabelLang3.AutoSize = True
        Me.LabelLang3.Location = New System.Drawing.Point(224, 70)
        Me.LabelLang3.Name = "LabelLang3"
        '
        Me.GroupBox9.Controls.Add(Me.CheckBox3)
        Me.GroupBox9.Controls.Add(Me.CheckBox4)
        Me.GroupBox9.Controls.Add(Me.CheckBox5)
        Me.GroupBox9.Controls.Add(Me.CheckBox7)
        Me.GroupBox9.Controls.Add(Me.CheckBox6)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 228)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(662, 146)
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(12, 44)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(12, 68)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(12, 92)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(12, 116)
        Me.CheckBox6.Name = "CheckBox6"
        '
        'TabPage1: about
        '
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.ButtonXnet)
        Me.TabPage1.Controls.Add(Me.ButtonUpdates)
        Me.TabPage1.Controls.Add(Me.ButtonDonation)
        Me.TabPage1.Controls.Add(Me.Button_report)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label31.Location = New System.Drawing.Point(12, 12)
        Me.Label31.Name = "Label31"
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 44)
        Me.Label32.Name = "Label32"
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 66)
        Me.Label33.Name = "Label33"
        Me.ButtonXnet.Location = New System.Drawing.Point(12, 100)
        Me.ButtonXnet.Name = "ButtonXnet"
        Me.ButtonXnet.Size = New System.Drawing.Size(240, 28)
        Me.ButtonUpdates.Location = New System.Drawing.Point(12, 134)
        Me.ButtonUpdates.Name = "ButtonUpdates"
        Me.ButtonUpdates.Size = New System.Drawing.Size(240, 28)
        Me.ButtonDonation.Location = New System.Drawing.Point(12, 168)
        Me.ButtonDonation.Name = "ButtonDonation"
        Me.ButtonDonation.Size = New System.Drawing.Size(240, 28)
        Me.Button_report.Location = New System.Drawing.Point(12, 202)
        Me.Button_report.Name = "Button_report"
        Me.Button_report.Size = New System.Drawing.Size(240, 28)
        '
        'ContextMenuStrip1: the ways to open a found file
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripSeparator1, Me.ToolStripMenuItem4})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem3.Enabled = False
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(694, 631)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.MinimumSize = New System.Drawing.Size(710, 670)
        Me.Name = "Form1"
        Me.Text = "InFile Seeker"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
