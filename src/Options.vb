' Loads, edits and saves the application's options as a seven-line text file under the data
' folder, and pushes the chosen settings onto Form1 and the other forms. Load reads the file by
' position (0 auto-start, 1 always-on-top, 2 opacity percent, 3 known-color number, 4 layout, 6
' auto-update) and fills the controls in the current language. Apply writes the autostart registry
' entry, updates Form1's topmost state, opacity, layout, color, language and update timer, then
' rewrites the file in the same order. COLORS is the shared helper that repaints every form with
' Form1._col. Load disables Form1's autohide and FormClosing turns it back on.
Imports System.IO
Imports System.IO.File
Imports System.IO.Directory
Imports Microsoft.Win32

Public Class Options
    ''' <summary>
    ''' Full path of the options file, built from the executable's folder; both Load and Apply use
    ''' it.
    ''' </summary>
    Public path As String = My.Application.Info.DirectoryPath & "\data\config.txt"

    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'This module doesn't allow to hide form
        Form1.autohide.Enabled = False

        'if the config file not exist, then it will create it.
        If File.Exists(path) = False Then
            ' An empty file makes ReadAllLines return no lines, so every Count check below is
            ' skipped and the defaults stay: vertical layout, boxes unchecked.
            IO.File.WriteAllText(path, "")
        End If

        ' Vertical is set first as the default; a stored "horizontal" later flips it through the
        ' paired CheckedChanged handlers.
        vertbox.Checked = True

        'A new list was created
        Dim lin As New List(Of String)
        'returns content into list
        lin.AddRange(System.IO.File.ReadAllLines(path))

        'if the list has more than 1 items, the first item is true, then checked
        If lin.Count > 1 Then
            ' Count > 1 guarantees both index 0 and index 1 exist before they are read.
            If lin(0) = "True" Then
                startbox.Checked = True
            End If
            If lin(1) = "True" Then
                topbox.Checked = True
            End If
        End If
        'if theres more than 2 items, the third item is opacity and sets the items accordingly
        If lin.Count > 2 Then
            ' Sets the opacity of this options form, not Form1. For example, a stored "80" gives
            ' 0.8.
            Opacity = CDbl(lin(2)) / 100
        End If

        'if theres more than 3 items, the fourth item is color and sets the items accordingly
        If lin.Count > 3 Then
            Form1._col = Color.FromKnownColor(CInt(lin(3)))
        End If

        'if theres more than 4 items, the fifth item is design
        If lin.Count > 4 Then
            If lin(4) = "vertical" Then
                vertbox.Checked = True
            End If
            If lin(4) = "horizontal" Then
                horibox.Checked = True
            End If
        End If

        ' Index 5 holds the language and is not read here. Index 6 is the auto-update flag.
        If lin.Count > 6 Then
            If lin(6) = "True" Then
                autoupd.Checked = True
            End If
        End If

        ' The range is set before Value because a Value outside Minimum..Maximum throws. The
        ' stored number comes from this same bar, so it normally falls within 50–109.
        opacitybar.Minimum = 50
        opacitybar.Maximum = 109
        If lin.Count > 2 Then
            opacitybar.Value = lin(2)
            opacitylevel.Text = lin(2)
        End If

        ' Items are inserted only for "EN" or "PT". With any other LANG the color and language
        ' lists stay empty and the captions keep their designer text.
        If Form1.LANG = "EN" Then
            Me.Text = "Options"
            colorbox.Text = "COLOR"
            colorbox.Items.Insert(0, "Default")
            colorbox.Items.Insert(1, "Dark")
            colorbox.Items.Insert(2, "Half Dark")
            colorbox.Items.Insert(3, "Dark Blue")
            colorbox.Items.Insert(4, "Light Green")
            colorbox.Items.Insert(5, "Light Blue")
            colorbox.Items.Insert(6, "Alive Red")
            colorbox.Items.Insert(7, "Alive Green")
            colorbox.Items.Insert(8, "Alive Yellow")
            colorbox.Items.Insert(9, "Pink")
            ' Repaints all forms with the color read above, or with Form1's current color if the
            ' file had no color line.
            COLORS(Form1._col)
        ElseIf Form1.LANG = "PT" Then
            Me.Text = "Opções"
            colorbox.Text = "CÔR"
            colorbox.Items.Insert(0, "Pré-defenida")
            colorbox.Items.Insert(1, "Preto")
            colorbox.Items.Insert(2, "Cinzento Escuro")
            colorbox.Items.Insert(3, "Azul Escuro")
            colorbox.Items.Insert(4, "Verde Suave")
            colorbox.Items.Insert(5, "Azul Suave")
            colorbox.Items.Insert(6, "Vermelho Vivo")
            colorbox.Items.Insert(7, "Verde Vivo")
            colorbox.Items.Insert(8, "Amarelo Vivo")
            colorbox.Items.Insert(9, "Rosa")
            COLORS(Form1._col)
        End If
        If Form1.LANG = "EN" Then
            langbox.Text = "LANGUAGE"
            langbox.Items.Insert(0, "English")
            langbox.Items.Insert(1, "Portuguese")
        ElseIf Form1.LANG = "PT" Then
            langbox.Text = "LÍNGUA"
            langbox.Items.Insert(0, "Inglês (English)")
            langbox.Items.Insert(1, "Português")
        End If
        If Form1.LANG = "EN" Then
            Label2.Text = "----- General -----"
            startbox.Text = "Auto-start"
            topbox.Text = "Always on top"
            autoupd.Text = "Automatically check for new updates"
            Label4.Text = "----- Language -----"
            Label3.Text = "----- Design -----"
            Label1.Text = "Opacity:"
            colorlabel.Text = "Color:"
            updatebtn.Text = "Check for updates"
            applyb.Text = "Apply"
        ElseIf Form1.LANG = "PT" Then
            Label2.Text = " ----- Geral -----"
            startbox.Text = "Iniciar com o windows"
            topbox.Text = "Mostrar sempre"
            autoupd.Text = "Verificar actualizações automaticamente"
            Label4.Text = "  ----- Lingua -----"
            Label3.Text = "----- Design -----"
            Label1.Text = "Transparência:"
            colorlabel.Text = "Côr:"
            updatebtn.Text = "Actualizar"
            applyb.Text = "Aplicar"
        End If
    End Sub
    Private Sub applyb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles applyb.Click
        Dim chave As RegistryKey
        ' Writing under the machine-wide Run key makes Windows start the executable at logon. If
        ' the key can't be opened for writing, chave stays Nothing and the calls below throw
        ' inside their own Try blocks. The remaining options are still applied.
        Dim raiz As RegistryKey = Registry.LocalMachine
        Try
            chave = raiz.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        Catch ex As Exception
        End Try

        If startbox.Checked = True Then
            Try
                chave.SetValue("ShortcutMan.G", Application.ExecutablePath)
            Catch ex As Exception
            End Try
        ElseIf startbox.Checked = False Then
            Try
                chave.DeleteValue("ShortcutMan.G")
            Catch ex As Exception

            End Try
        End If
        Try
            chave.Close()
        Catch ex As Exception
        End Try

        If topbox.Checked = True Then
            Form1.TopMost = True
        ElseIf topbox.Checked = False Then
            Form1.TopMost = False
        End If

        Try
            ' The bar holds a percent. For example, 75 becomes 0.75 on Form1.
            Form1.Opacity = opacitybar.Value / 100
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If vertbox.Checked = True Then
            Form1.DESIGN("vertical")
        End If
        If horibox.Checked = True Then
            Form1.DESIGN("horizontal")
        End If
        '------ EN ------

        If colorbox.SelectedItem = "Default" Then
            Form1._col = Color.WhiteSmoke
        End If
        If colorbox.SelectedItem = "Dark" Then
            Form1._col = Color.Black
        End If
        If colorbox.SelectedItem = "Half Dark" Then
            Form1._col = Color.DimGray
        End If
        If colorbox.SelectedItem = "Dark Blue" Then
            Form1._col = Color.SteelBlue
        End If
        If colorbox.SelectedItem = "Light Green" Then
            Form1._col = Color.Honeydew
        End If
        If colorbox.SelectedItem = "Light Blue" Then
            Form1._col = Color.Azure
        End If
        If colorbox.SelectedItem = "Alive Red" Then
            Form1._col = Color.Crimson
        End If
        If colorbox.SelectedItem = "Alive Green" Then
            Form1._col = Color.GreenYellow
        End If
        If colorbox.SelectedItem = "Alive Yellow" Then
            Form1._col = Color.Yellow
        End If
        If colorbox.SelectedItem = "Pink" Then
            Form1._col = Color.HotPink
        End If

        '------ PT ------
        If colorbox.SelectedItem = "Pré-defenida" Then
            Form1._col = Color.WhiteSmoke
        End If
        If colorbox.SelectedItem = "Preto" Then
            Form1._col = Color.Black
        End If
        If colorbox.SelectedItem = "Cinzento Escuro" Then
            Form1._col = Color.DimGray
        End If
        If colorbox.SelectedItem = "Azul Escuro" Then
            Form1._col = Color.SteelBlue
        End If
        If colorbox.SelectedItem = "Verde Suave" Then
            Form1._col = Color.Honeydew
        End If
        If colorbox.SelectedItem = "Azul Suave" Then
            Form1._col = Color.Azure
        End If
        If colorbox.SelectedItem = "Vermelho Vivo" Then
            Form1._col = Color.Crimson
        End If
        If colorbox.SelectedItem = "Verde Vivo" Then
            Form1._col = Color.GreenYellow
        End If
        If colorbox.SelectedItem = "Amarelo Vivo" Then
            Form1._col = Color.Yellow
        End If
        If colorbox.SelectedItem = "Rosa" Then
            Form1._col = Color.HotPink
        End If

        ' Repaints every form even when the color did not change, which also reapplies the light
        ' or dark text choice.
        COLORS(Form1._col)

        ' Either language's list text sets the code. If nothing is picked, LANG is left as it was.
        If langbox.SelectedItem = "English" Then
            Form1.LANG = "EN"
        End If
        If langbox.SelectedItem = "Portuguese" Then
            Form1.LANG = "PT"
        End If
        If langbox.SelectedItem = "Inglês (English)" Then
            Form1.LANG = "EN"
        End If
        If langbox.SelectedItem = "Português" Then
            Form1.LANG = "PT"
        End If
        ' Relabels Form1's tray-style menu items to match the language chosen just above.
        If Form1.LANG = "EN" Then
            Form1.ShowToolStripMenuItem.Text = "Show"
            Form1.AddToolStripMenuItem1.Text = "Add"
            Form1.CloseToolStripMenuItem.Text = "Exit"
        ElseIf Form1.LANG = "PT" Then
            Form1.ShowToolStripMenuItem.Text = "Mostar"
            Form1.AddToolStripMenuItem1.Text = "Adicionar"
            Form1.CloseToolStripMenuItem.Text = "Fechar"
        End If
        ' 3600000 ms is one hour. The check runs once immediately and the timer starts only if it
        ' wasn't already running, so Apply doesn't restart an active timer.
        If autoupd.Checked = True Then
            If Form1.updatetimer.Enabled = False Then
                Form1.updatetimer.Interval = 3600000
                Form1.updatetimer.Enabled = True
                Form1.AUTOUPDATE()
            End If
        End If
        If autoupd.Checked = False Then
            Form1.updatetimer.Enabled = False
        End If

        ' Runs after LANG is updated so Form1's menu text matches the new choice.
        FORM1APPLY()

        Try
            'Adds values to list
            Dim linha As List(Of String)
            linha = New List(Of String)
            ' Insert(i) needs i <= Count, so the lines must be added in order 0 to 6; if any step
            ' is skipped, a later Insert throws, the catch below reports it and nothing is saved.
            ' A Boolean converts to "True" or "False", the exact strings Load compares against.
            linha.Insert(0, startbox.Checked)
            linha.Insert(1, topbox.Checked)
            linha.Insert(2, opacitybar.Value)
            ' Stored as the KnownColor number, which Load turns back with FromKnownColor. Every
            ' color picked above is a named known color.
            linha.Insert(3, Form1._col.ToKnownColor())
            If vertbox.Checked = True Then
                linha.Insert(4, "vertical")
            End If
            If horibox.Checked = True Then
                linha.Insert(4, "horizontal")
            End If
            If langbox.Text = "English" Then
                linha.Insert(5, "EN")
            End If
            If langbox.Text = "Portuguese" Then
                linha.Insert(5, "PT")
            End If
            If langbox.Text = "Inglês (English)" Then
                linha.Insert(5, "EN")
            End If
            If langbox.Text = "Português" Then
                linha.Insert(5, "PT")
            End If
            If langbox.Text = "LANGUAGE" Then
                linha.Insert(5, Form1.LANG)
            End If
            If langbox.Text = "LÍNGUA" Then
                linha.Insert(5, Form1.LANG)
            End If
            If autoupd.Checked = True Then
                linha.Insert(6, "True")
            End If
            If autoupd.Checked = False Then
                linha.Insert(6, "False")
            End If

            'creates file and save's into it
            ' WriteAllLines replaces the whole file, so all seven lines are written each time.
            System.IO.File.WriteAllLines(path, linha.ToArray())
            If Form1.LANG = "EN" Then
                MessageBox.Show("Your options have been saved.", "Info", MessageBoxButtons.OK)
            End If
            If Form1.LANG = "PT" Then
                MessageBox.Show("As suas configurações foram guardadas.", "Info", MessageBoxButtons.OK)
            End If
            ' Closing raises FormClosing, which re-enables Form1's autohide.
            Me.Close()
        Catch ex As Exception
            ' Any failure while building or writing the lines ends up here, and the form stays
            ' open.
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub opacitybar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles opacitybar.Scroll
        ' Keeps the label in step with the slider while dragging. Apply reads the bar's value
        ' itself, not this label.
        opacitylevel.Text = opacitybar.Value
    End Sub

    ''' <summary>
    ''' Stores the color in Form1._col and applies it as the background of Form1, its menus and
    ''' buttons B1–B20, and the other forms listed. The text color is chosen by brightness.
    ''' </summary>
    Sub COLORS(ByVal _colselected As Color)
        Try
            Form1._col = _colselected
            'indicates text color when it has dark background with dark color's background
            If Form1._col = Color.HotPink Or Form1._col = Color.Black Or Form1._col = Color.DimGray Or Form1._col = Color.SteelBlue Then
                Form1.ForeColor = Color.White
                Form1._menu.ForeColor = Color.White
                Me.ForeColor = Color.White
                about.ForeColor = Color.White
                UpdateForm.ForeColor = Color.White
                RemoveShortcut.ForeColor = Color.White
                Browse_Icon.ForeColor = Color.White
            Else
                Form1.ForeColor = Color.Black
                Form1._menu.ForeColor = Color.Black
                Me.ForeColor = Color.Black
                about.ForeColor = Color.Black
                UpdateForm.ForeColor = Color.Black
                RemoveShortcut.ForeColor = Color.Black
                Browse_Icon.ForeColor = Color.Black
            End If

            Browse_Icon.BackColor = Form1._col
            UpdateForm.BackColor = Form1._col
            Me.BackColor = Form1._col
            about.BackColor = Form1._col
            Add.BackColor = Form1._col
            RemoveShortcut.BackColor = Form1._col
            Form1.BackColor = Form1._col
            Form1._menu.BackColor = Form1._col
            Form1.toolsmenu.BackColor = Form1._col
            Form1.B1.BackColor = Form1._col
            Form1.B2.BackColor = Form1._col
            Form1.B3.BackColor = Form1._col
            Form1.B4.BackColor = Form1._col
            Form1.B5.BackColor = Form1._col
            Form1.B6.BackColor = Form1._col
            Form1.B7.BackColor = Form1._col
            Form1.B8.BackColor = Form1._col
            Form1.B9.BackColor = Form1._col
            Form1.B10.BackColor = Form1._col
            Form1.B11.BackColor = Form1._col
            Form1.B12.BackColor = Form1._col
            Form1.B13.BackColor = Form1._col
            Form1.B14.BackColor = Form1._col
            Form1.B15.BackColor = Form1._col
            Form1.B16.BackColor = Form1._col
            Form1.B17.BackColor = Form1._col
            Form1.B18.BackColor = Form1._col
            Form1.B19.BackColor = Form1._col
            Form1.B20.BackColor = Form1._col

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps exactly one layout box checked. Setting horibox fires its handler, which assigns
    ''' vertbox the value it already has, so no further change event follows and the pair doesn't
    ''' loop.
    ''' </summary>
    Private Sub vertbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertbox.CheckedChanged
        If vertbox.Checked = True Then
            horibox.Checked = False
        End If
        If vertbox.Checked = False Then
            horibox.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the vertbox handler. Unchecking either box checks the other, so the design choice
    ''' is never empty.
    ''' </summary>
    Private Sub horibox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles horibox.CheckedChanged
        If horibox.Checked = True Then
            vertbox.Checked = False
        End If
        If horibox.Checked = False Then
            vertbox.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the update form on demand, independently of the hourly timer.
    ''' </summary>
    Private Sub updatebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updatebtn.Click
        UpdateForm.Show()
    End Sub
    ''' <summary>
    ''' Public so it can be called after LANG changes. It only sets menu captions on Form1, and any
    ''' LANG other than "EN" or "PT" leaves them unchanged.
    ''' </summary>
    Public Sub FORM1APPLY()
        If Form1.LANG = "EN" Then
            Form1.menu_file.Text = "File"
            Form1.menu_add.Text = "Add"
            Form1.menu_addfile.Text = "File"
            Form1.menu_addfolder.Text = "Folder"
            Form1.menu_edit.Text = "Edit / Remove"
            Form1.menu_exit.Text = "Exit"
            Form1.menu_options.Text = "Options"
            Form1.menu_about.Text = "About"
            Form1.menu2_add.Text = "Add"
            Form1.menu2_edit.Text = "Edit / Remove"
        ElseIf Form1.LANG = "PT" Then
            Form1.menu_file.Text = "Ficheiro"
            Form1.menu_add.Text = "Adicionar"
            Form1.menu_addfile.Text = "Ficheiro"
            Form1.menu_addfolder.Text = "Pasta"
            Form1.menu_edit.Text = "Editar / Remover"
            Form1.menu_exit.Text = "Sair"
            Form1.menu_options.Text = "Opções"
            Form1.menu_about.Text = "Acerca"
            Form1.menu2_add.Text = "Adicionar"
            Form1.menu2_edit.Text = "Editar / Remover"
        End If
    End Sub

    ''' <summary>
    ''' Pairs with Load, which turned autohide off while this form is open.
    ''' </summary>
    Private Sub Options_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'allows form to hides
        Form1.autohide.Enabled = True
    End Sub
End Class
