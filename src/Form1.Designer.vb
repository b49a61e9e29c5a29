<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.toolsmenu = New System.Windows.Forms.ToolStrip()
        Me.menu2_add = New System.Windows.Forms.ToolStripButton()
        Me.menu2_edit = New System.Windows.Forms.ToolStripButton()
        Me.Browser = New System.Windows.Forms.OpenFileDialog()
        Me.count = New System.Windows.Forms.Label()
        Me.B1 = New System.Windows.Forms.PictureBox()
        Me.B2 = New System.Windows.Forms.PictureBox()
        Me.B3 = New System.Windows.Forms.PictureBox()
        Me.B4 = New System.Windows.Forms.PictureBox()
        Me.B8 = New System.Windows.Forms.PictureBox()
        Me.B7 = New System.Windows.Forms.PictureBox()
        Me.B6 = New System.Windows.Forms.PictureBox()
        Me.B5 = New System.Windows.Forms.PictureBox()
        Me.B12 = New System.Windows.Forms.PictureBox()
        Me.B11 = New System.Windows.Forms.PictureBox()
        Me.B10 = New System.Windows.Forms.PictureBox()
        Me.B9 = New System.Windows.Forms.PictureBox()
        Me.B16 = New System.Windows.Forms.PictureBox()
        Me.B15 = New System.Windows.Forms.PictureBox()
        Me.B14 = New System.Windows.Forms.PictureBox()
        Me.B13 = New System.Windows.Forms.PictureBox()
        Me.B20 = New System.Windows.Forms.PictureBox()
        Me.B19 = New System.Windows.Forms.PictureBox()
        Me.B18 = New System.Windows.Forms.PictureBox()
        Me.B17 = New System.Windows.Forms.PictureBox()
        Me._Icon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.traymenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._menu = New System.Windows.Forms.MenuStrip()
        Me.menu_file = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_add = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_addfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_addfolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_options = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_about = New System.Windows.Forms.ToolStripMenuItem()
        Me.autotop = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.short_menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.traytimer = New System.Windows.Forms.Timer(Me.components)
        Me.updatetimer = New System.Windows.Forms.Timer(Me.components)
        Me.checkmouse = New System.Windows.Forms.Timer(Me.components)
        Me.autohide = New System.Windows.Forms.Timer(Me.components)
        Me.shortmenu_timer = New System.Windows.Forms.Timer(Me.components)
        Me.toolsmenu.SuspendLayout()
        CType(Me.B1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.traymenu.SuspendLayout()
        Me._menu.SuspendLayout()
        Me.short_menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolsmenu
        '
        Me.toolsmenu.Dock = System.Windows.Forms.DockStyle.None
        Me.toolsmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu2_add, Me.menu2_edit})
        Me.toolsmenu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.toolsmenu.Location = New System.Drawing.Point(10, 64)
        Me.toolsmenu.Name = "toolsmenu"
        Me.toolsmenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.toolsmenu.Size = New System.Drawing.Size(109, 20)
        Me.toolsmenu.TabIndex = 1
        Me.toolsmenu.Text = "ToolStrip1"
        '
        'menu2_add
        '
        Me.menu2_add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.menu2_add.Image = CType(resources.GetObject("menu2_add.Image"), System.Drawing.Image)
        Me.menu2_add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menu2_add.Name = "menu2_add"
        Me.menu2_add.Size = New System.Drawing.Size(30, 17)
        Me.menu2_add.Text = "Add"
        '
        'menu2_edit
        '
        Me.menu2_edit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.menu2_edit.Image = CType(resources.GetObject("menu2_edit.Image"), System.Drawing.Image)
        Me.menu2_edit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menu2_edit.Name = "menu2_edit"
        Me.menu2_edit.Size = New System.Drawing.Size(78, 17)
        Me.menu2_edit.Text = "Edit / Remove"
        '
        'Browser
        '
        Me.Browser.FileName = "OpenFileDialog1"
        '
        'count
        '
        Me.count.AutoSize = True
        Me.count.Location = New System.Drawing.Point(833, 68)
        Me.count.Name = "count"
        Me.count.Size = New System.Drawing.Size(24, 13)
        Me.count.TabIndex = 1
        Me.count.Text = "0/0"
        '
        'B1
        '
        Me.B1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.B1.Location = New System.Drawing.Point(9, 27)
        Me.B1.Name = "B1"
        Me.B1.Size = New System.Drawing.Size(37, 34)
        Me.B1.TabIndex = 2
        Me.B1.TabStop = False
        '
        'B2
        '
        Me.B2.Location = New System.Drawing.Point(52, 27)
        Me.B2.Name = "B2"
        Me.B2.Size = New System.Drawing.Size(37, 34)
        Me.B2.TabIndex = 3
        Me.B2.TabStop = False
        '
        'B3
        '
        Me.B3.Location = New System.Drawing.Point(95, 27)
        Me.B3.Name = "B3"
        Me.B3.Size = New System.Drawing.Size(37, 34)
        Me.B3.TabIndex = 4
        Me.B3.TabStop = False
        '
        'B4
        '
        Me.B4.Location = New System.Drawing.Point(138, 27)
        Me.B4.Name = "B4"
        Me.B4.Size = New System.Drawing.Size(37, 34)
        Me.B4.TabIndex = 5
        Me.B4.TabStop = False
        '
        'B8
        '
        Me.B8.Location = New System.Drawing.Point(310, 27)
        Me.B8.Name = "B8"
        Me.B8.Size = New System.Drawing.Size(37, 34)
        Me.B8.TabIndex = 9
        Me.B8.TabStop = False
        '
        'B7
        '
        Me.B7.Location = New System.Drawing.Point(267, 27)
        Me.B7.Name = "B7"
        Me.B7.Size = New System.Drawing.Size(37, 34)
        Me.B7.TabIndex = 8
        Me.B7.TabStop = False
        '
        'B6
        '
        Me.B6.Location = New System.Drawing.Point(224, 27)
        Me.B6.Name = "B6"
        Me.B6.Size = New System.Drawing.Size(37, 34)
        Me.B6.TabIndex = 7
        Me.B6.TabStop = False
        '
        'B5
        '
        Me.B5.Location = New System.Drawing.Point(181, 27)
        Me.B5.Name = "B5"
        Me.B5.Size = New System.Drawing.Size(37, 34)
        Me.B5.TabIndex = 6
        Me.B5.TabStop = False
        '
        'B12
        '
        Me.B12.Location = New System.Drawing.Point(482, 27)
        Me.B12.Name = "B12"
        Me.B12.Size = New System.Drawing.Size(37, 34)
        Me.B12.TabIndex = 13
        Me.B12.TabStop = False
        '
        'B11
        '
        Me.B11.Location = New System.Drawing.Point(439, 27)
        Me.B11.Name = "B11"
        Me.B11.Size = New System.Drawing.Size(37, 34)
        Me.B11.TabIndex = 12
        Me.B11.TabStop = False
        '
        'B10
        '
        Me.B10.Location = New System.Drawing.Point(396, 27)
        Me.B10.Name = "B10"
        Me.B10.Size = New System.Drawing.Size(37, 34)
        Me.B10.TabIndex = 11
        Me.B10.TabStop = False
        '
        'B9
        '
        Me.B9.Location = New System.Drawing.Point(353, 27)
        Me.B9.Name = "B9"
        Me.B9.Size = New System.Drawing.Size(37, 34)
        Me.B9.TabIndex = 10
        Me.B9.TabStop = False
        '
        'B16
        '
        Me.B16.Location = New System.Drawing.Point(654, 27)
        Me.B16.Name = "B16"
        Me.B16.Size = New System.Drawing.Size(37, 34)
        Me.B16.TabIndex = 17
        Me.B16.TabStop = False
        '
        'B15
        '
        Me.B15.Location = New System.Drawing.Point(611, 27)
        Me.B15.Name = "B15"
        Me.B15.Size = New System.Drawing.Size(37, 34)
        Me.B15.TabIndex = 16
        Me.B15.TabStop = False
        '
        'B14
        '
        Me.B14.Location = New System.Drawing.Point(568, 27)
        Me.B14.Name = "B14"
        Me.B14.Size = New System.Drawing.Size(37, 34)
        Me.B14.TabIndex = 15
        Me.B14.TabStop = False
        '
        'B13
        '
        Me.B13.Location = New System.Drawing.Point(525, 27)
        Me.B13.Name = "B13"
        Me.B13.Size = New System.Drawing.Size(37, 34)
        Me.B13.TabIndex = 14
        Me.B13.TabStop = False
        '
        'B20
        '
        Me.B20.Location = New System.Drawing.Point(826, 27)
        Me.B20.Name = "B20"
        Me.B20.Size = New System.Drawing.Size(37, 34)
        Me.B20.TabIndex = 21
        Me.B20.TabStop = False
        '
        'B19
        '
        Me.B19.Location = New System.Drawing.Point(783, 27)
        Me.B19.Name = "B19"
        Me.B19.Size = New System.Drawing.Size(37, 34)
        Me.B19.TabIndex = 20
        Me.B19.TabStop = False
        '
        'B18
        '
        Me.B18.Location = New System.Drawing.Point(740, 27)
        Me.B18.Name = "B18"
        Me.B18.Size = New System.Drawing.Size(37, 34)
        Me.B18.TabIndex = 19
        Me.B18.TabStop = False
        '
        'B17
        '
        Me.B17.Location = New System.Drawing.Point(697, 27)
        Me.B17.Name = "B17"
        Me.B17.Size = New System.Drawing.Size(37, 34)
        Me.B17.TabIndex = 18
        Me.B17.TabStop = False
        '
        '_Icon
        '
        Me._Icon.BalloonTipText = "ShortcutMan.G"
        Me._Icon.ContextMenuStrip = Me.traymenu
        Me._Icon.Icon = CType(resources.GetObject("_Icon.Icon"), System.Drawing.Icon)
        Me._Icon.Text = "ShortcutMan.G"
        Me._Icon.Visible = True
        '
        'traymenu
        '
        Me.traymenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.AddToolStripMenuItem1, Me.CloseToolStripMenuItem})
        Me.traymenu.Name = "ContextMenuStrip1"
        Me.traymenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.traymenu.ShowImageMargin = False
        Me.traymenu.Size = New System.Drawing.Size(87, 70)
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(86, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.CloseToolStripMenuItem.Text = "Exit"
        '
        '_menu
        '
        Me._menu.BackColor = System.Drawing.Color.WhiteSmoke
        Me._menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_file, Me.menu_options, Me.menu_about})
        Me._menu.Location = New System.Drawing.Point(0, 0)
        Me._menu.Name = "_menu"
        Me._menu.Size = New System.Drawing.Size(872, 24)
        Me._menu.TabIndex = 0
        Me._menu.Text = "Menu"
        '
        'menu_file
        '
        Me.menu_file.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_add, Me.menu_edit, Me.menu_exit})
        Me.menu_file.Name = "menu_file"
        Me.menu_file.Size = New System.Drawing.Size(35, 20)
        Me.menu_file.Text = "File"
        '
        'menu_add
        '
        Me.menu_add.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_addfile, Me.menu_addfolder})
        Me.menu_add.Name = "menu_add"
        Me.menu_add.Size = New System.Drawing.Size(152, 22)
        Me.menu_add.Text = "Add"
        '
        'menu_addfile
        '
        Me.menu_addfile.Name = "menu_addfile"
        Me.menu_addfile.Size = New System.Drawing.Size(115, 22)
        Me.menu_addfile.Text = "File"
        '
        'menu_addfolder
        '
        Me.menu_addfolder.Name = "menu_addfolder"
        Me.menu_addfolder.Size = New System.Drawing.Size(115, 22)
        Me.menu_addfolder.Text = "Folder"
        '
        'menu_edit
        '
        Me.menu_edit.Name = "menu_edit"
        Me.menu_edit.Size = New System.Drawing.Size(152, 22)
        Me.menu_edit.Text = "Edit / Remove"
        '
        'menu_exit
        '
        Me.menu_exit.Name = "menu_exit"
        Me.menu_exit.Size = New System.Drawing.Size(152, 22)
        Me.menu_exit.Text = "Exit"
        '
        'menu_options
        '
        Me.menu_options.Name = "menu_options"
        Me.menu_options.Size = New System.Drawing.Size(56, 20)
        Me.menu_options.Text = "Options"
        '
        'menu_about
        '
        Me.menu_about.Name = "menu_about"
        Me.menu_about.Size = New System.Drawing.Size(48, 20)
        Me.menu_about.Text = "About"
        '
        'short_menu
        '
        Me.short_menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem})
        Me.short_menu.Name = "short_menu"
        Me.short_menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.short_menu.ShowImageMargin = False
        Me.short_menu.Size = New System.Drawing.Size(100, 26)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'traytimer
        '
        Me.traytimer.Enabled = True
        '
        'updatetimer
        '
        Me.updatetimer.Interval = 3600000
        '
        'checkmouse
        '
        Me.checkmouse.Interval = 300
        '
        'autohide
        '
        Me.autohide.Interval = 5000
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(872, 84)
        Me.Controls.Add(Me._menu)
        Me.Controls.Add(Me.B1)
        Me.Controls.Add(Me.B4)
        Me.Controls.Add(Me.B9)
        Me.Controls.Add(Me.B10)
        Me.Controls.Add(Me.B20)
        Me.Controls.Add(Me.toolsmenu)
        Me.Controls.Add(Me.B19)
        Me.Controls.Add(Me.count)
        Me.Controls.Add(Me.B18)
        Me.Controls.Add(Me.B17)
        Me.Controls.Add(Me.B3)
        Me.Controls.Add(Me.B8)
        Me.Controls.Add(Me.B16)
        Me.Controls.Add(Me.B12)
        Me.Controls.Add(Me.B15)
        Me.Controls.Add(Me.B14)
        Me.Controls.Add(Me.B13)
        Me.Controls.Add(Me.B7)
        Me.Controls.Add(Me.B6)
        Me.Controls.Add(Me.B5)
        Me.Controls.Add(Me.B11)
        Me.Controls.Add(Me.B2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me._menu
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ShortcutMan.G"
        Me.TransparencyKey = System.Drawing.Color.Orchid
        Me.toolsmenu.ResumeLayout(False)
        Me.toolsmenu.PerformLayout()
        CType(Me.B1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.traymenu.ResumeLayout(False)
        Me._menu.ResumeLayout(False)
        Me._menu.PerformLayout()
        Me.short_menu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents toolsmenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menu2_add As System.Windows.Forms.ToolStripButton
    Friend WithEvents menu2_edit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Browser As System.Windows.Forms.OpenFileDialog
    Friend WithEvents count As System.Windows.Forms.Label
    Friend WithEvents B2 As System.Windows.Forms.PictureBox
    Friend WithEvents B3 As System.Windows.Forms.PictureBox
    Friend WithEvents B4 As System.Windows.Forms.PictureBox
    Friend WithEvents B8 As System.Windows.Forms.PictureBox
    Friend WithEvents B7 As System.Windows.Forms.PictureBox
    Friend WithEvents B6 As System.Windows.Forms.PictureBox
    Friend WithEvents B5 As System.Windows.Forms.PictureBox
    Friend WithEvents B12 As System.Windows.Forms.PictureBox
    Friend WithEvents B11 As System.Windows.Forms.PictureBox
    Friend WithEvents B10 As System.Windows.Forms.PictureBox
    Friend WithEvents B9 As System.Windows.Forms.PictureBox
    Friend WithEvents B16 As System.Windows.Forms.PictureBox
    Friend WithEvents B15 As System.Windows.Forms.PictureBox
    Friend WithEvents B14 As System.Windows.Forms.PictureBox
    Friend WithEvents B13 As System.Windows.Forms.PictureBox
    Friend WithEvents B20 As System.Windows.Forms.PictureBox
    Friend WithEvents B19 As System.Windows.Forms.PictureBox
    Friend WithEvents B18 As System.Windows.Forms.PictureBox
    Friend WithEvents B17 As System.Windows.Forms.PictureBox
    Friend WithEvents _Icon As System.Windows.Forms.NotifyIcon
    Friend WithEvents _menu As System.Windows.Forms.MenuStrip
    Friend WithEvents menu_file As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_about As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_options As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autotop As System.Windows.Forms.Timer
    Friend WithEvents B1 As System.Windows.Forms.PictureBox
    Friend WithEvents menu_add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_addfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_addfolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents traymenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents short_menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents traytimer As System.Windows.Forms.Timer
    Friend WithEvents updatetimer As System.Windows.Forms.Timer
    Friend WithEvents checkmouse As System.Windows.Forms.Timer
    Friend WithEvents autohide As System.Windows.Forms.Timer
    Friend WithEvents shortmenu_timer As System.Windows.Forms.Timer

End Class
