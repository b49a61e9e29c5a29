' Runs the main window of a launcher in which twenty picture boxes, B1 to B20, each open a stored
' file or folder path, and a tray icon shows or hides that window. Form1_Load builds the icon and
' data folders, seeds tips.txt and config.txt, and applies the settings. It then calls LOADDATA,
' which reads list.txt; for each existing path, GETICON caches a PNG and leaves its location in
' licon, and IMG2BOX puts that image on the next free box. The shared shortcuts list keeps an
' empty entry at index 0, so entry n always belongs to box Bn. Timers swap the tray menu, reset
' the shared right-click menu, hide the window after the cursor leaves, make the window topmost
' once, and check for updates every hour.
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' LANG is "EN" or "PT" from config.txt. With any other value, every localized message and menu
    ''' text is skipped, except the interop DLL's error at start, shown in English before LANG is read.
    ''' </summary>
    Public LANG As String
    ''' <summary>
    ''' Holds the paths in box order. Form1_Load puts an empty placeholder at index 0 before
    ''' LOADDATA runs, so box Bn launches shortcuts(n) and Count - 1 is the number of loaded
    ''' shortcuts. For example, three loaded paths give a Count of 4 and the counter label 3 / 20.
    ''' </summary>
    Public shortcuts As New List(Of String)
    ''' <summary>
    ''' Holds the full path of the PNG chosen by the last GETICON call. IMG2BOX reads it, so for
    ''' each shortcut the two must run in that order. When GETICON neither finds nor creates an
    ''' icon, the previous value stays, and that previous image is what the next box receives.
    ''' </summary>
    Public licon As String
    ''' <summary>
    ''' Holds the data folder with a trailing backslash, set in Form1_Load before LOADDATA.
    ''' SAVEDATA, LOADDATA and the final write of REMOVEWRONGLINES build the list.txt path from it.
    ''' Before that assignment the field is Nothing, which concatenates as empty, so those methods
    ''' would use a bare list.txt relative to the working folder.
    ''' </summary>
    Public pdata As String
    Public _col As Color
    ''' <summary>
    ''' Holds the path of the box whose right-click menu is open, and RemoveToolStripMenuItem_Click
    ''' reads it. shortmenu_timer_Tick clears it whenever short_menu is not visible, so it is
    ''' meaningful only while that menu is showing.
    ''' </summary>
    Public del_path As String = ""
    ''' <summary>
    ''' Step order matters here. Folders and seed files are created before anything reads them. LANG
    ''' is set from config.txt before the changelog and the menu texts use it. The index 0
    ''' placeholder goes into shortcuts before LOADDATA appends real paths, so that indexes line up
    ''' with box numbers.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Applies the vertical layout first so the form always has sizes and a position. A
        ' horizontal setting read later from config.txt runs DESIGN again over it.
        Call DESIGN("vertical")
        ' When the icon folder is missing, it is created and seeded with folder.png from the
        ' resources. GETICON copies that image for every folder shortcut, so it must exist before
        ' LOADDATA runs.
        If Directory.Exists(My.Application.Info.DirectoryPath & "\icon\") = False Then
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\icon\")
            Dim img As New Bitmap(My.Resources.folder)
            img.Save(Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\folder.png"))
        End If
        If Directory.Exists(My.Application.Info.DirectoryPath & "\data\") = False Then
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\data\")
        End If
        ' tips.txt holds one flag per hint in fixed slots: 0 for showing from the tray, 1 for drag
        ' and drop, 2 for icon change and 3 for remove. Each flag ends in N until its hint has
        ' been shown, and in Y after that. A file with exactly three lines, or with more than
        ' four, is deleted here and rebuilt below; a file with zero, one, two or four lines is
        ' kept as it is.
        If File.Exists(My.Application.Info.DirectoryPath & "\data\" & "tips.txt") = True Then
            Dim lista As New List(Of String)
            lista.AddRange(File.ReadAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt"))
            If lista.Count > 4 Then
                File.Delete(My.Application.Info.DirectoryPath & "\data\" & "tips.txt")
            ElseIf lista.Count = 3 Then
                File.Delete(My.Application.Info.DirectoryPath & "\data\" & "tips.txt")
            End If
        End If
        ' Writes all four hints as not yet shown. Their order fixes the slot indexes that the
        ' click handlers read and replace.
        If File.Exists(My.Application.Info.DirectoryPath & "\data\" & "tips.txt") = False Then
            Dim newlist As New List(Of String)
            newlist.Insert(0, "trayshow.N")
            newlist.Insert(1, "drag&drop.N")
            newlist.Insert(2, "iconchange.N")
            newlist.Insert(3, "remove.N")
            File.WriteAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt", newlist.ToArray)
        End If
        ' Writes the interop assembly from the resources next to the executable when it is absent.
        ' A failure is reported, and start-up carries on with the remaining steps.
        Try
            If File.Exists(My.Application.Info.DirectoryPath & "\" & "Interop.IWshRuntimeLibrary.dll") = False Then
                File.WriteAllBytes(My.Application.Info.DirectoryPath & "\" & "Interop.IWshRuntimeLibrary.dll", My.Resources.Interop_IWshRuntimeLibrary)
            End If
        Catch ex As Exception
            If LANG <> "PT" Then
                MessageBox.Show("Interop.IWshRuntimeLibrary.dll could not be created." & Environment.NewLine & _
                    "Please restart SMG or reinstall it.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If LANG = "PT" Then
                MessageBox.Show("Interop.IWshRuntimeLibrary.dll não pode ser criado." & Environment.NewLine & _
                    "Por favor reinicie o SMG ou reinstale.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        ' The default config.txt has one setting per line, by index: 0 is not read in this form, 1
        ' is the delayed always-on-top flag, 2 is the opacity in percent, 3 is the background
        ' colour as a KnownColor number, 4 is the layout, 5 is the language and 6 is the automatic
        ' update check.
        If File.Exists(My.Application.Info.DirectoryPath & "\data\" & "config.txt") = False Then
            Dim defaultconfig As New List(Of String)
            defaultconfig.Insert(0, "False")
            defaultconfig.Insert(1, "False")
            defaultconfig.Insert(2, "100")
            ' The enum value goes into a list of strings, so its numeric value is what gets
            ' stored. Color.FromKnownColor below converts that number back into a colour.
            defaultconfig.Insert(3, KnownColor.WhiteSmoke)
            defaultconfig.Insert(4, "vertical")
            defaultconfig.Insert(5, "EN")
            defaultconfig.Insert(6, "True")
            File.WriteAllLines(My.Application.Info.DirectoryPath & "\data\" & "config.txt", defaultconfig.ToArray)
        End If
        ' Must be set before LOADDATA and before any SAVEDATA call, because both build the list
        ' file path from it.
        pdata = My.Application.Info.DirectoryPath & "\data\"
        ' The tray icon stays visible for the whole session, whether or not the window is shown.
        ' The window hides into it instead of closing.
        _Icon.Visible = True
        BackColor = Color.WhiteSmoke
        toolsmenu.BackColor = Color.WhiteSmoke
        AllowDrop = True
        ' Every 300 ms, traytimer attaches or detaches the tray menu according to whether the
        ' window is visible.
        traytimer.Interval = 300
        traytimer.Enabled = True
        ' Wires all boxes to the shared short_menu in its disabled state before any right-click
        ' can happen. shortmenu_timer then restores that state every 100 ms.
        Call shortmenu_default()
        shortmenu_timer.Interval = 100
        shortmenu_timer.Enabled = True
        ' Every 300 ms, checkmouse compares the cursor with the window bounds and arms or stops
        ' the auto-hide timer.
        checkmouse.Interval = 300
        checkmouse.Enabled = True
        Dim confi As New List(Of String)
        confi.AddRange(File.ReadAllLines(My.Application.Info.DirectoryPath & "\data\" & "config.txt"))
        If confi.Count > 0 Then
            If confi(1) = "True" Then
                ' Works as a one-shot: autotop_Tick makes the form topmost after one second and
                ' then disables itself.
                autotop.Interval = 1000
                autotop.Enabled = True
            End If
            If confi.Count > 2 Then
                ' Converts the stored percentage to a fraction. For example, "100" gives an
                ' opacity of 1.0 and "80" gives 0.8.
                Opacity = confi(2) / 100
            End If
            If confi.Count > 3 Then
                ' A stored 0 means no colour was chosen, so _col keeps its default.
                If Not confi(3) = 0 Then
                    _col = Color.FromKnownColor(confi(3))
                End If
            End If
            If confi.Count > 4 Then
                ' Only the exact text "horizontal" switches the layout; any other value keeps the
                ' vertical grid applied at the start.
                If confi(4) = "horizontal" Then
                    Call DESIGN("horizontal")
                End If
            End If
            If confi.Count > 5 Then
                ' Only EN or PT sets LANG. Any other value leaves it Nothing, and every later
                ' check against either code then fails.
                If confi(5) = "EN" Then
                    LANG = "EN"
                End If
                If confi(5) = "PT" Then
                    LANG = "PT"
                End If
            End If
            If confi.Count > 6 Then
                If confi(6) = "True" Then
                    ' 3,600,000 ms is one hour. The call below also runs the first check
                    ' immediately instead of waiting a full hour.
                    updatetimer.Interval = 3600000
                    updatetimer.Enabled = True
                    Call AUTOUPDATE()
                End If
            End If
            ' Passes the loaded colour to the Options form. This step runs only when config.txt
            ' has at least one line.
            Call Options.COLORS(_col)
        End If
        ' Adds the placeholder that shifts real paths to indexes 1 to 20, so they match B1 to B20
        ' and the Case values in IMG2BOX.
        shortcuts.Insert(0, "")
        Call LOADDATA()
        ' Shows the loaded count against the fixed limit of twenty boxes. For example, 20 loaded
        ' paths show 20 / 20.
        count.Text = shortcuts.Count - 1 & " / " & "20"
        ' Rewritten on every start, so the update check in _web_DownloadStringCompleted compares
        ' the server's answer with the version of the code that is running.
        File.WriteAllText(My.Application.Info.DirectoryPath & "\data\" & "version.vr", "2.0.3")
        If Directory.Exists(My.Application.Info.DirectoryPath & "\data\upd") = False Then
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\data\upd")
        End If
        ' The changelog file for the previous version is deleted. The one for the current version
        ' is written only once, and because the file then exists, the message does not appear
        ' again on later starts.
        Dim oldversion As String = "2.0.2"
        Dim version As String = "2.0.3"
        If File.Exists(My.Application.Info.DirectoryPath & "\data\upd\" & oldversion & ".txt") = True Then
            File.Delete(My.Application.Info.DirectoryPath & "\data\upd\" & oldversion & ".txt")
        End If
        If File.Exists(My.Application.Info.DirectoryPath & "\data\upd\" & version & ".txt") = False Then
            Dim clist As New List(Of String)
            ' Builds the changelog in the language read from config.txt. With LANG unset, neither
            ' branch runs and the list stays empty.
            If LANG = "EN" Then
                clist.Insert(0, "ShortcutMan.G")
                clist.Insert(1, "Version: " & version)
                clist.Insert(2, "")
                clist.Insert(3, "Features:")
                clist.Insert(4, "- General: Changed to 5 seconds application auto-hide time.")
                clist.Insert(5, "- General: Documentation updated!")
                clist.Insert(6, "- New feature: New SMG Icon, created by the author.")
                clist.Insert(7, "- Bug fix: SMG now get's shortcut target path instead of the shortcut path.")
                clist.Insert(8, "")
            ElseIf LANG = "PT" Then
                clist.Insert(0, "ShortcutMan.G")
                clist.Insert(1, "Versão: " & version)
                clist.Insert(2, "")
                clist.Insert(3, "Funcionalidades:")
                clist.Insert(4, "- Geral: Alterado para 5 segundos o tempo para a aplicação se esconder automaticamente.")
                clist.Insert(5, "- Geral: Documentação actualizada!")
                clist.Insert(6, "- Nova funcionalidade: Novo icon do SMG, criado pelo autor.")
                clist.Insert(7, "- Bug corrigido: Agora o SMG adiciona o destino de um atalho em vez do destino para o atalho.")
                clist.Insert(8, "")
            End If
            ' The text is written to disk first and then read back, so the message shows exactly
            ' what the file contains.
            File.WriteAllLines(My.Application.Info.DirectoryPath & "\data\upd\" & version & ".txt", clist.ToArray)
            Dim txtc As String = File.ReadAllText(My.Application.Info.DirectoryPath & "\data\upd\" & version & ".txt")
            MessageBox.Show(txtc, "ShortcutMan.G", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Menu and tray captions are set only for the two known language codes. Otherwise the
        ' designer captions remain.
        If LANG = "EN" Then
            menu_file.Text = "File"
            menu_add.Text = "Add"
            menu_addfile.Text = "File"
            menu_addfolder.Text = "Folder"
            menu_edit.Text = "Edit / Remove"
            menu_exit.Text = "Exit"
            menu_options.Text = "Options"
            menu_about.Text = "About"
            menu2_add.Text = "Add"
            menu2_edit.Text = "Edit / Remove"
            ShowToolStripMenuItem.Text = "Show"
            AddToolStripMenuItem1.Text = "Add"
            CloseToolStripMenuItem.Text = "Exit"
        ElseIf LANG = "PT" Then
            menu_file.Text = "Ficheiro"
            menu_add.Text = "Adicionar"
            menu_addfile.Text = "Ficheiro"
            menu_addfolder.Text = "Pasta"
            menu_edit.Text = "Editar / Remover"
            menu_exit.Text = "Sair"
            menu_options.Text = "Opções"
            menu_about.Text = "Acerca"
            menu2_add.Text = "Adicionar"
            menu2_edit.Text = "Editar / Remover"
            ShowToolStripMenuItem.Text = "Mostrar"
            AddToolStripMenuItem1.Text = "Adicionar"
            CloseToolStripMenuItem.Text = "Fechar"
        End If
    End Sub
    ''' <summary>
    ''' On first use, shows the drag-and-drop hint by checking slot 1 of tips.txt, marks that slot Y
    ''' and saves the file, then opens the Add form. The File and Folder add menus check the same
    ''' slot, so whichever of the three runs first shows the hint, and the others then skip it.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu2_add.Click
        Dim tip As New List(Of String)
        tip.AddRange(File.ReadAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt"))
        If tip(1) = "drag&drop.N" Then
            If LANG = "EN" Then
                MessageBox.Show("Did you know that to add a shortcut" & Environment.NewLine & _
                    "you can just drag it into ShortcutMan.G?", "Did you know...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If LANG = "PT" Then
                MessageBox.Show("Sabias que para adicionares um atalho" & Environment.NewLine & _
                    "só tens que o arrastar para o ShortcutMan.G?", "Sabias que...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Replaces the flag in place, so the other three slots keep their positions when the
            ' whole file is written back.
            tip.RemoveAt(1)
            tip.Insert(1, "drag&drop.Y")
            File.WriteAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt", tip.ToArray)
        End If
        Add.Show()
    End Sub
    Private Sub RemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu2_edit.Click
        ' Opens the edit and remove form; the File menu's Edit / Remove item does the same.
        RemoveShortcut.Show()
    End Sub
    ''' <summary>
    ''' Finds or creates a PNG for FilePath in the icon folder and stores its full path in licon.
    ''' The cache key is only the last path segment: the loop strips everything up to each
    ''' backslash, so C:\a\b.txt becomes b.txt with the icon b.txt.png, and a folder C:\Users\x maps
    ''' to folder_x.png. Two paths with the same last name therefore share one cached image.
    ''' </summary>
    Sub GETICON(ByVal FilePath As String)
        ' Forward slashes are turned into backslashes first, so both kinds count as separators.
        Dim iconname As String = FilePath.Replace("/", "\")
        While iconname.Contains("\")
            Dim ij As Integer
            ij = iconname.IndexOf("\")
            ' Deletes the characters before the first backslash one at a time from the right,
            ' which leaves the backslash at index 0 for the removal below. For C:\a the name goes
            ' from C:\a to \a to a. A path ending in a backslash, such as C:\, ends up as an empty
            ' name.
            While ij > 0
                iconname = iconname.Remove(ij - 1, 1)
                ij -= 1
            End While
            If ij = 0 Then
                iconname = iconname.Remove(ij, 1)
            End If
        End While
        ' The lookup order is the plain cached name, then the folder_ form, and only then a newly
        ' made image. So an icon saved once is reused on every later start.
        If File.Exists(My.Application.Info.DirectoryPath & "\icon\" & iconname & ".png") Then
            licon = Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\" & iconname & ".png")
        Else
            If File.Exists(My.Application.Info.DirectoryPath & "\icon\" & "folder_" & iconname & ".png") Then
                licon = Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\" & "folder_" & iconname & ".png")
            Else
                Try
                    If File.Exists(FilePath) = True Then
                        ' A file gets the icon the shell associates with it, converted to a bitmap
                        ' and saved in PNG format under the stripped name.
                        Dim docicon As Icon = Icon.ExtractAssociatedIcon(FilePath)
                        Dim pngicone As Bitmap
                        pngicone = docicon.ToBitmap
                        pngicone.Save(Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\" & iconname & ".png"), System.Drawing.Imaging.ImageFormat.Png)
                        licon = Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\" & iconname & ".png")
                    ElseIf Directory.Exists(FilePath) = True Then
                        ' A folder reuses the generic folder.png written at start-up, copied under
                        ' its own folder_ name so that later lookups find it on the second check.
                        File.Copy(My.Application.Info.DirectoryPath & "\icon\folder.png", My.Application.Info.DirectoryPath & "\icon\" & "folder_" & iconname & ".png")
                        licon = Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\" & "folder_" & iconname & ".png")
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts licon on the box numbered by the current shortcut count, so it must run right after a
    ''' path is appended to shortcuts and GETICON has run. For example, the third appended path
    ''' makes Count 4 and fills B3. Counts outside 1 to 20 match no Case, and no box changes.
    ''' </summary>
    Sub IMG2BOX()
        Select Case shortcuts.Count - 1
            Case 1
                B1.ImageLocation = licon
            Case 2
                B2.ImageLocation = licon
            Case 3
                B3.ImageLocation = licon
            Case 4
                B4.ImageLocation = licon
            Case 5
                B5.ImageLocation = licon
            Case 6
                B6.ImageLocation = licon
            Case 7
                B7.ImageLocation = licon
            Case 8
                B8.ImageLocation = licon
            Case 9
                B9.ImageLocation = licon
            Case 10
                B10.ImageLocation = licon
            Case 11
                B11.ImageLocation = licon
            Case 12
                B12.ImageLocation = licon
            Case 13
                B13.ImageLocation = licon
            Case 14
                B14.ImageLocation = licon
            Case 15
                B15.ImageLocation = licon
            Case 16
                B16.ImageLocation = licon
            Case 17
                B17.ImageLocation = licon
            Case 18
                B18.ImageLocation = licon
            Case 19
                B19.ImageLocation = licon
            Case 20
                B20.ImageLocation = licon
        End Select
    End Sub
    ''' <summary>
    ''' Appends one path as a new line at the end of list.txt, creating the file if needed. The
    ''' in-memory list and the boxes are not changed here. On an error, a message is shown and the
    ''' path is not stored.
    ''' </summary>
    Sub SAVEDATA(ByVal path As String)
        Try
            Dim sw As New StreamWriter(pdata & "list.txt", True)
            sw.WriteLine(path)
            sw.Close()
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Sub LOADDATA()
        Try
            Dim wchange As Boolean
            wchange = False
            Dim wrongline As New List(Of String)
            ' With no list.txt, nothing is loaded and the boxes stay empty; the file is first
            ' created when SAVEDATA appends to it.
            If File.Exists(pdata & "list.txt") = True Then
                Dim reader As New StreamReader(pdata & "list.txt")
                Dim line As String
                While reader.EndOfStream = False
                    line = reader.ReadLine
                    ' Files and folders take the same path into the list. Only GETICON treats them
                    ' differently, when it chooses the kind of icon.
                    If File.Exists(line) = True Then
                        shortcuts.Insert(shortcuts.Count, line)
                        Call GETICON(line)
                        Call IMG2BOX()
                    ElseIf Directory.Exists(line) = True Then
                        shortcuts.Insert(shortcuts.Count, line)
                        Call GETICON(line)
                        Call IMG2BOX()
                    Else
                        If LANG = "EN" Then
                            If MessageBox.Show("There is a file/folder missing that probably was deleted or moved." & Environment.NewLine _
                                               & "Do you wish to erase the shortcut from the list? (recommended)", "ATTENTION", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                                wrongline.Add(line)
                                wchange = True
                            End If
                        End If
                        If LANG = "PT" Then
                            If MessageBox.Show("Existe um ficheiro/pasta desaparecido que pode ter sido apagado ou movido." & Environment.NewLine _
                                               & "Deseja eliminar o atalho para esse ficheiro/pasta da lista? (recomendado)", "ATENÇÃO", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                                wrongline.Add(line)
                                wchange = True
                            End If
                        End If
                    End If
                End While
                ' The reader is closed before REMOVEWRONGLINES runs, because that method reads and
                ' rewrites this same file.
                reader.Close()
                If wchange = True Then
                    Call REMOVEWRONGLINES(wrongline)
                    wchange = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This removes the lines the user chose to erase and rewrites list.txt.
    ''' </summary>
    Sub REMOVEWRONGLINES(ByVal wronglines As List(Of String))
        ' Each entry of wronglines removes one matching line. The inner loop scans the file from
        ' its last line upward, comparing each line with the first pending entry, and the outer
        ' loop repeats until no entries remain. For example, lines A, X, B, Y with entries X, Y:
        ' the first pass removes X, the second removes Y, and A, B remain. The caller's list is
        ' emptied along the way.
        Dim lines As New List(Of String)
        lines.AddRange(File.ReadAllLines(My.Application.Info.DirectoryPath & "\data\" & "list.txt"))
        ' An empty file skips the matching step and is written back unchanged.
        If lines.Count > 0 Then
            While wronglines.Count > 0
                Dim i As Integer = lines.Count
                While i > 0
                    If wronglines.Count > 0 Then
                        If lines(i - 1) = wronglines(0) Then
                            lines.Remove(lines(i - 1))
                            ' Removing the matched entry moves the next pending one to index 0, so
                            ' the rest of the same upward scan looks for it among the lines above.
                            wronglines.Remove(wronglines(0))
                        End If
                    End If
                    i = i - 1
                End While
            End While
        End If
        Try
            ' Writes through pdata, which names the same list.txt that was read at the top of this
            ' method.
            File.WriteAllLines(pdata & "list.txt", lines.ToArray)
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A left click opens shortcuts(1) through the shell, like double-clicking the path, and hides
    ''' the window to the tray unless it is topmost. A right click records the path in del_path and
    ''' switches on the shared short_menu, which shortmenu_default otherwise keeps disabled and
    ''' transparent. Handlers B2 to B20 repeat this pattern with their own index.
    ''' </summary>
    Private Sub B1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                ' While no path is loaded, shortcuts holds only the placeholder, so index 1 is out
                ' of range. The exception is caught and the click does nothing.
                Process.Start(shortcuts(1))
                ' A topmost window stays on screen after launching; otherwise it hides, and the
                ' tray icon is the way back.
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                ' Cleared first, so a failed lookup cannot leave an older path behind for the
                ' remove command.
                del_path = ""
                del_path = shortcuts(1)
                If del_path.Length > 0 Then
                    ' Changes the one menu shared by all boxes, and shortmenu_timer_Tick turns it
                    ' off again as soon as it closes.
                    B1.ContextMenuStrip.Enabled = True
                    B1.ContextMenuStrip.Opacity = 100
                    B1.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B2_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B2.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(2))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(2)
                If del_path.Length > 0 Then
                    B2.ContextMenuStrip.Enabled = True
                    B2.ContextMenuStrip.Opacity = 100
                    B2.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B3_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B3.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(3))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(3)
                If del_path.Length > 0 Then
                    B3.ContextMenuStrip.Enabled = True
                    B3.ContextMenuStrip.Opacity = 100
                    B3.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B4_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B4.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(4))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(4)
                If del_path.Length > 0 Then
                    B4.ContextMenuStrip.Enabled = True
                    B4.ContextMenuStrip.Opacity = 100
                    B4.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B5_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B5.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(5))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(5)
                If del_path.Length > 0 Then
                    B5.ContextMenuStrip.Enabled = True
                    B5.ContextMenuStrip.Opacity = 100
                    B5.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B6_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B6.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(6))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(6)
                If del_path.Length > 0 Then
                    B6.ContextMenuStrip.Enabled = True
                    B6.ContextMenuStrip.Opacity = 100
                    B6.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B7_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B7.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(7))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(7)
                If del_path.Length > 0 Then
                    B7.ContextMenuStrip.Enabled = True
                    B7.ContextMenuStrip.Opacity = 100
                    B7.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B8_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B8.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(8))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(8)
                If del_path.Length > 0 Then
                    B8.ContextMenuStrip.Enabled = True
                    B8.ContextMenuStrip.Opacity = 100
                    B8.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B9_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B9.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(9))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(9)
                If del_path.Length > 0 Then
                    B9.ContextMenuStrip.Enabled = True
                    B9.ContextMenuStrip.Opacity = 100
                    B9.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Box ten reads shortcuts(10), which is the tenth surviving line of list.txt in load order.
    ''' </summary>
    Private Sub B10_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B10.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(10))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(10)
                If del_path.Length > 0 Then
                    B10.ContextMenuStrip.Enabled = True
                    B10.ContextMenuStrip.Opacity = 100
                    B10.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B11_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B11.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(11))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(11)
                If del_path.Length > 0 Then
                    B11.ContextMenuStrip.Enabled = True
                    B11.ContextMenuStrip.Opacity = 100
                    B11.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B12_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B12.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(12))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(12)
                If del_path.Length > 0 Then
                    B12.ContextMenuStrip.Enabled = True
                    B12.ContextMenuStrip.Opacity = 100
                    B12.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B13_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B13.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(13))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(13)
                If del_path.Length > 0 Then
                    B13.ContextMenuStrip.Enabled = True
                    B13.ContextMenuStrip.Opacity = 100
                    B13.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B14_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B14.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(14))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(14)
                If del_path.Length > 0 Then
                    B14.ContextMenuStrip.Enabled = True
                    B14.ContextMenuStrip.Opacity = 100
                    B14.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B15_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B15.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(15))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(15)
                If del_path.Length > 0 Then
                    B15.ContextMenuStrip.Enabled = True
                    B15.ContextMenuStrip.Opacity = 100
                    B15.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B16_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B16.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(16))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(16)
                If del_path.Length > 0 Then
                    B16.ContextMenuStrip.Enabled = True
                    B16.ContextMenuStrip.Opacity = 100
                    B16.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B17_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B17.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(17))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(17)
                If del_path.Length > 0 Then
                    B17.ContextMenuStrip.Enabled = True
                    B17.ContextMenuStrip.Opacity = 100
                    B17.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B18_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B18.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(18))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(18)
                If del_path.Length > 0 Then
                    B18.ContextMenuStrip.Enabled = True
                    B18.ContextMenuStrip.Opacity = 100
                    B18.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub B19_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B19.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(19))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(19)
                If del_path.Length > 0 Then
                    B19.ContextMenuStrip.Enabled = True
                    B19.ContextMenuStrip.Opacity = 100
                    B19.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Index 20 is the highest one used, matching the limit shown in the counter label and the last
    ''' Case in IMG2BOX.
    ''' </summary>
    Private Sub B20_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B20.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                Process.Start(shortcuts(20))
                If TopMost = False Then
                    Me.Hide()
                    _Icon.Visible = True
                End If
            Catch ex As Exception
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                del_path = ""
                del_path = shortcuts(20)
                If del_path.Length > 0 Then
                    B20.ContextMenuStrip.Enabled = True
                    B20.ContextMenuStrip.Opacity = 100
                    B20.ContextMenuStrip.Show()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Minimising sends the window to the tray rather than leaving it on the taskbar, which DESIGN
    ''' already turns off.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
            _Icon.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' A left click toggles the window. When the window is shown again, checkmouse is re-enabled,
    ''' because autohide_Tick switches it off when it hides the window.
    ''' </summary>
    Private Sub _Icon_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _Icon.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Me.Visible = False Then
                Me.Show()
                checkmouse.Enabled = True
                If TopMost = False Then
                    ' Setting TopMost on and straight back off raises the window above the others
                    ' without keeping it on top.
                    TopMost = True
                    TopMost = False
                End If
                Me.WindowState = FormWindowState.Normal
                _Icon.Visible = True
            Else
                Me.Hide()
                _Icon.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Performs the same toggle as a left click on the tray icon. Before that, it shows once the
    ''' hint from slot 0 of tips.txt, which explains that left click.
    ''' </summary>
    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        Dim tip As New List(Of String)
        tip.AddRange(File.ReadAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt"))
        If tip(0) = "trayshow.N" Then
            If LANG = "EN" Then
                MessageBox.Show("Did you know that to show ShortcutMan.G" & Environment.NewLine & _
                                "you just need to click with the left mouse button" & Environment.NewLine & _
                                "on the system tray icon?", "Did you know...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If LANG = "PT" Then
                MessageBox.Show("Sabias que para restaurares o ShortcutMan.G" & Environment.NewLine & _
                                "só tens que clicar com o botão esquerdo do rato" & Environment.NewLine & _
                                "no icon presente na bandeja do sistema?", "Sabias que...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            tip.RemoveAt(0)
            tip.Insert(0, "trayshow.Y")
            File.WriteAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt", tip.ToArray)
        End If
        If Me.Visible = False Then
            Me.Show()
            checkmouse.Enabled = True
            If TopMost = False Then
                TopMost = True
                TopMost = False
            End If
            Me.WindowState = FormWindowState.Normal
            _Icon.Visible = True
        Else
            Me.Hide()
            _Icon.Visible = True
        End If
    End Sub
    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        Add.Show()
    End Sub
    ''' <summary>
    ''' Closing the main form runs Form1_FormClosing, which hides the tray icon.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The highlight appears only on boxes that have an image. An unset ImageLocation compares
    ''' equal to an empty string in VB, so a box with no image stays unhighlighted. MouseLeave
    ''' restores _col, and the same pair of handlers repeats for B2 to B20.
    ''' </summary>
    Private Sub B1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B1.MouseHover
        If Not B1.ImageLocation = "" Then
            B1.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B1.MouseLeave
        B1.BackColor = _col
    End Sub
    Private Sub B2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B2.MouseHover
        If Not B2.ImageLocation = "" Then
            B2.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B2.MouseLeave
        B2.BackColor = _col
    End Sub
    Private Sub B3_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B3.MouseHover
        If Not B3.ImageLocation = "" Then
            B3.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B3.MouseLeave
        B3.BackColor = _col
    End Sub
    Private Sub B4_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B4.MouseHover
        If Not B4.ImageLocation = "" Then
            B4.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B4.MouseLeave
        B4.BackColor = _col
    End Sub
    Private Sub B5_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B5.MouseHover
        If Not B5.ImageLocation = "" Then
            B5.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B5.MouseLeave
        B5.BackColor = _col
    End Sub
    Private Sub B6_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B6.MouseHover
        If Not B6.ImageLocation = "" Then
            B6.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B6.MouseLeave
        B6.BackColor = _col
    End Sub
    Private Sub B7_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B7.MouseHover
        If Not B7.ImageLocation = "" Then
            B7.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B7.MouseLeave
        B7.BackColor = _col
    End Sub
    Private Sub B8_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B8.MouseHover
        If Not B8.ImageLocation = "" Then
            B8.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B8.MouseLeave
        B8.BackColor = _col
    End Sub
    Private Sub B9_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B9.MouseHover
        If Not B9.ImageLocation = "" Then
            B9.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B9.MouseLeave
        B9.BackColor = _col
    End Sub
    Private Sub B10_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B10.MouseHover
        If Not B10.ImageLocation = "" Then
            B10.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B10_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B10.MouseLeave
        B10.BackColor = _col
    End Sub
    Private Sub B11_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B11.MouseHover
        If Not B11.ImageLocation = "" Then
            B11.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B11_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B11.MouseLeave
        B11.BackColor = _col
    End Sub
    Private Sub B12_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B12.MouseHover
        If Not B12.ImageLocation = "" Then
            B12.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B12_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B12.MouseLeave
        B12.BackColor = _col
    End Sub
    Private Sub B13_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B13.MouseHover
        If Not B13.ImageLocation = "" Then
            B13.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B13_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B13.MouseLeave
        B13.BackColor = _col
    End Sub
    Private Sub B14_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B14.MouseHover
        If Not B14.ImageLocation = "" Then
            B14.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B14_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B14.MouseLeave
        B14.BackColor = _col
    End Sub
    Private Sub B15_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B15.MouseHover
        If Not B15.ImageLocation = "" Then
            B15.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B15_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B15.MouseLeave
        B15.BackColor = _col
    End Sub
    Private Sub B16_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B16.MouseHover
        If Not B16.ImageLocation = "" Then
            B16.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B16_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B16.MouseLeave
        B16.BackColor = _col
    End Sub
    Private Sub B17_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B17.MouseHover
        If Not B17.ImageLocation = "" Then
            B17.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B17_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B17.MouseLeave
        B17.BackColor = _col
    End Sub
    Private Sub B18_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B18.MouseHover
        If Not B18.ImageLocation = "" Then
            B18.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B18_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B18.MouseLeave
        B18.BackColor = _col
    End Sub
    Private Sub B19_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B19.MouseHover
        If Not B19.ImageLocation = "" Then
            B19.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B19_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B19.MouseLeave
        B19.BackColor = _col
    End Sub
    Private Sub B20_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B20.MouseHover
        If Not B20.ImageLocation = "" Then
            B20.BackColor = Color.LightBlue
        End If
    End Sub
    Private Sub B20_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B20.MouseLeave
        B20.BackColor = _col
    End Sub
    ''' <summary>
    ''' Shows the drag-and-drop hint once, then lets the user pick one file to add.
    ''' </summary>
    Private Sub FileToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_addfile.Click
        Dim tip As New List(Of String)
        tip.AddRange(File.ReadAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt"))
        If tip(1) = "drag&drop.N" Then
            If LANG = "EN" Then
                MessageBox.Show("Did you know that to add a shortcut" & Environment.NewLine & _
                    "you can just drag it into ShortcutMan.G?", "Did you know...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If LANG = "PT" Then
                MessageBox.Show("Sabias que para adicionares um atalho" & Environment.NewLine & _
                    "só tens que o arrastar para o ShortcutMan.G?", "Sabias que...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            tip.RemoveAt(1)
            tip.Insert(1, "drag&drop.Y")
            File.WriteAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt", tip.ToArray)
        End If
        ' checkmouse and autohide are paused while the modal dialog is open, so the form cannot
        ' hide behind it. Both are restarted once the dialog closes.
        checkmouse.Enabled = False
        autohide.Enabled = False
        ' Cleared so that a cancelled dialog yields an empty name, which the length check below
        ' ignores.
        Browser.FileName = ""
        Browser.ShowDialog()
        checkmouse.Enabled = True
        autohide.Enabled = True
        Dim opath As String = Browser.FileName
        If opath.Length > 0 Then
            If File.Exists(opath) = True Then
                ' A file ending in .lnk is passed to SHORTCUT.getfile_target instead of being
                ' added as it is. Any other file goes to Add.ADDFILE.
                If opath.EndsWith(".lnk") Then
                    SHORTCUT.getfile_target(opath)
                Else
                    Add.ADDFILE(opath)
                End If
            Else
                If LANG = "EN" Then MessageBox.Show("Error: The file does not exist.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If LANG = "PT" Then MessageBox.Show("Erro: O ficheiro não existe.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works like the File menu item, but uses the folder dialog and the folder handlers.
    ''' </summary>
    Private Sub FolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_addfolder.Click
        Dim tip As New List(Of String)
        tip.AddRange(File.ReadAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt"))
        If tip(1) = "drag&drop.N" Then
            If LANG = "EN" Then
                MessageBox.Show("Did you know that to add a shortcut" & Environment.NewLine & _
                    "you can just drag it into ShortcutMan.G?", "Did you know...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If LANG = "PT" Then
                MessageBox.Show("Sabias que para adicionares um atalho" & Environment.NewLine & _
                    "só tens que o arrastar para o ShortcutMan.G?", "Sabias que...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            tip.RemoveAt(1)
            tip.Insert(1, "drag&drop.Y")
            File.WriteAllLines(My.Application.Info.DirectoryPath & "\data\" & "tips.txt", tip.ToArray)
        End If
        checkmouse.Enabled = False
        autohide.Enabled = False
        ' Cleared so that cancelling leaves an empty path and nothing is added.
        FolderBrowser.SelectedPath = ""
        FolderBrowser.ShowDialog()
        checkmouse.Enabled = True
        autohide.Enabled = True
        Dim opath As String = FolderBrowser.SelectedPath
        If opath.Length > 0 Then
            If Directory.Exists(opath) = True Then
                ' A folder whose name ends in .lnk is passed to SHORTCUT.getfolder_target; all
                ' other folders go to Add.ADDFOLDER.
                If opath.EndsWith(".lnk") Then
                    SHORTCUT.getfolder_target(opath)
                Else
                    Add.ADDFOLDER(opath)
                End If
            Else
                If LANG = "EN" Then MessageBox.Show("Error: The folder path does not exist.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If LANG = "PT" Then MessageBox.Show("Erro: O caminha para a pasta não existe.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub
    Private Sub EditRemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_edit.Click
        RemoveShortcut.Show()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_exit.Click
        Me.Close()
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_about.Click
        about.Show()
    End Sub
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_options.Click
        Options.Show()
    End Sub
    ''' <summary>
    ''' Runs once. The one-second delay set in Form1_Load ends with the window topmost, and from
    ''' then on autohide_Tick and the box click handlers no longer hide it.
    ''' </summary>
    Private Sub autotop_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autotop.Tick
        TopMost = True
        autotop.Enabled = False
    End Sub
    ''' <summary>
    ''' Accepts only file-system drops; any other data keeps the default no-drop effect and never
    ''' reaches DragDrop.
    ''' </summary>
    Private Sub Form1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub
    ''' <summary>
    ''' Handles each dropped path in order, with the same routing as the add menus: files and
    ''' folders go to SHORTCUT when they end in .lnk and to Add otherwise. A path that is neither a
    ''' file nor a folder gets a message in the chosen language.
    ''' </summary>
    Private Sub Form1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files() As String = _
                CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim opath As String
            For i As Integer = 0 To files.Length - 1
                opath = files(i)
                If File.Exists(opath) = True Then
                    If opath.EndsWith(".lnk") Then
                        SHORTCUT.getfile_target(opath)
                    Else
                        Add.ADDFILE(opath)
                    End If
                ElseIf Directory.Exists(opath) = True Then
                    If opath.EndsWith(".lnk") Then
                        SHORTCUT.getfolder_target(opath)
                    Else
                        Add.ADDFOLDER(opath)
                    End If
                Else
                    If LANG = "EN" Then MessageBox.Show("The shortcut could not be added.", "Attention", MessageBoxButtons.OK)
                    If LANG = "PT" Then MessageBox.Show("O atalho não pode ser adicionado.", "Atenção", MessageBoxButtons.OK)
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Removes the right-clicked shortcut from list.txt. List.Remove drops only the first line
    ''' equal to del_path, so a path listed twice keeps one entry. The file is written before
    ''' RemoveShortcut.FORM1RESET is called, and the box menus are reset afterwards.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        Try
            Dim defiles As New List(Of String)
            Dim deSMGList As String = My.Application.Info.DirectoryPath & "\data\" & "list.txt"
            defiles.AddRange(File.ReadAllLines(deSMGList))
            defiles.Remove(del_path)
            File.WriteAllLines(deSMGList, defiles.ToArray)
            RemoveShortcut.FORM1RESET()
            Call shortmenu_default()
        Catch ex As Exception
            ' Any failure while reading or writing the list ends up here, and the on-screen state
            ' is left as it was.
            If LANG = "EN" Then
                MessageBox.Show("An error occured when trying to update data. Please try to restart the application.", _
                                "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If LANG = "PT" Then
                MessageBox.Show("Um erro ocorreu quando o programa actualizava os dados. Por favor tente reiniciar a aplicação.", _
                            "ERRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' The tray icon offers traymenu only while the window is hidden; while the window is visible,
    ''' its right-click menu is removed.
    ''' </summary>
    Private Sub traytimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traytimer.Tick
        If Me.Visible = True Then
            _Icon.ContextMenuStrip = Nothing
        End If
        If Me.Visible = False Then
            _Icon.ContextMenuStrip = traymenu
        End If
    End Sub
    ''' <summary>
    ''' Lays the form out as one row of twenty boxes for "horizontal", or as a grid of four columns
    ''' and five rows for any other value. It then places the form by scaling a position given for a
    ''' 1024 by 768 screen to the primary screen's size.
    ''' </summary>
    Sub DESIGN(ByVal type As String)
        If type = "horizontal" Then
            Me.Location = New Point(0, 0)
            Me.Size = New Size(878, 110)
            _menu.Location = New Point(0, 0)
            _menu.Size = New Size(872, 24)
            toolsmenu.Location = New Point(10, 64)
            toolsmenu.Size = New Size(150, 22)
            count.Location = New Point(833, 68)
            count.Size = New Size(24, 13)
            ' Boxes sit 43 px apart starting from x = 9, so B20 lands at 9 + 19 × 43 = 826.
            B1.Location = New Point(9, 27)
            B2.Location = New Point(52, 27)
            B3.Location = New Point(95, 27)
            B4.Location = New Point(138, 27)
            B5.Location = New Point(181, 27)
            B6.Location = New Point(224, 27)
            B7.Location = New Point(267, 27)
            B8.Location = New Point(310, 27)
            B9.Location = New Point(353, 27)
            B10.Location = New Point(396, 27)
            B11.Location = New Point(439, 27)
            B12.Location = New Point(482, 27)
            B13.Location = New Point(525, 27)
            B14.Location = New Point(568, 27)
            B15.Location = New Point(611, 27)
            B16.Location = New Point(654, 27)
            B17.Location = New Point(697, 27)
            B18.Location = New Point(740, 27)
            B19.Location = New Point(783, 27)
            B20.Location = New Point(826, 27)
            Dim width As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim height As Integer = Screen.PrimaryScreen.Bounds.Height
            ' For example, on a 1920 by 1080 screen this gives 1920 × 70 / 1024 = 131.25 and 1080
            ' × 629 / 768 ≈ 884.5, which are converted to whole pixels for the point.
            Me.Location = New Point(width * 70 / 1024, height * 629 / 768)
            Me.ShowInTaskbar = False
        Else
            Me.Location = New Point(0, 0)
            Me.Size = New Size(208, 269)
            _menu.Location = New Point(0, 0)
            _menu.Size = New Size(202, 24)
            toolsmenu.Location = New Point(2, 222)
            toolsmenu.Size = New Size(150, 22)
            count.Location = New Point(160, 226)
            count.Size = New Size(24, 13)
            ' Box n sits in column (n - 1) Mod 4 and row (n - 1) \ 4, with columns 43 px apart and
            ' rows 40 px apart. For example, B6 is in column 1, row 1, at (61, 63).
            B1.Location = New Point(18, 23)
            B2.Location = New Point(61, 23)
            B3.Location = New Point(104, 23)
            B4.Location = New Point(147, 23)
            B5.Location = New Point(18, 63)
            B6.Location = New Point(61, 63)
            B7.Location = New Point(104, 63)
            B8.Location = New Point(147, 63)
            B9.Location = New Point(18, 103)
            B10.Location = New Point(61, 103)
            B11.Location = New Point(104, 103)
            B12.Location = New Point(147, 103)
            B13.Location = New Point(18, 143)
            B14.Location = New Point(61, 143)
            B15.Location = New Point(104, 143)
            B16.Location = New Point(147, 143)
            B17.Location = New Point(18, 183)
            B18.Location = New Point(61, 183)
            B19.Location = New Point(104, 183)
            B20.Location = New Point(147, 183)
            Dim width As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim height As Integer = Screen.PrimaryScreen.Bounds.Height
            ' On a 1920 by 1080 screen this gives 1920 × 750 / 1024 = 1406.25 and 1080 × 470 / 768
            ' = 660.9375, which are converted to whole pixels.
            Me.Location = New Point(width * 750 / 1024, height * 470 / 768)
            Me.ShowInTaskbar = False
        End If
    End Sub
    ''' <summary>
    ''' All twenty boxes share one menu object, so disabling it through any box affects every box.
    ''' The menu stays off and transparent until a box's MouseClick handler re-enables it for a slot
    ''' that holds a path.
    ''' </summary>
    Sub shortmenu_default()
        B1.ContextMenuStrip = short_menu
        B1.ContextMenuStrip.Enabled = False
        B1.ContextMenuStrip.Opacity = 0
        B2.ContextMenuStrip = short_menu
        B2.ContextMenuStrip.Enabled = False
        B2.ContextMenuStrip.Opacity = 0
        B3.ContextMenuStrip = short_menu
        B3.ContextMenuStrip.Enabled = False
        B3.ContextMenuStrip.Opacity = 0
        B4.ContextMenuStrip = short_menu
        B4.ContextMenuStrip.Enabled = False
        B4.ContextMenuStrip.Opacity = 0
        B5.ContextMenuStrip = short_menu
        B5.ContextMenuStrip.Enabled = False
        B5.ContextMenuStrip.Opacity = 0
        B6.ContextMenuStrip = short_menu
        B6.ContextMenuStrip.Enabled = False
        B6.ContextMenuStrip.Opacity = 0
        B7.ContextMenuStrip = short_menu
        B7.ContextMenuStrip.Enabled = False
        B7.ContextMenuStrip.Opacity = 0
        B8.ContextMenuStrip = short_menu
        B8.ContextMenuStrip.Enabled = False
        B8.ContextMenuStrip.Opacity = 0
        B9.ContextMenuStrip = short_menu
        B9.ContextMenuStrip.Enabled = False
        B9.ContextMenuStrip.Opacity = 0
        B10.ContextMenuStrip = short_menu
        B10.ContextMenuStrip.Enabled = False
        B10.ContextMenuStrip.Opacity = 0
        B11.ContextMenuStrip = short_menu
        B11.ContextMenuStrip.Enabled = False
        B11.ContextMenuStrip.Opacity = 0
        B12.ContextMenuStrip = short_menu
        B12.ContextMenuStrip.Enabled = False
        B12.ContextMenuStrip.Opacity = 0
        B13.ContextMenuStrip = short_menu
        B13.ContextMenuStrip.Enabled = False
        B13.ContextMenuStrip.Opacity = 0
        B14.ContextMenuStrip = short_menu
        B14.ContextMenuStrip.Enabled = False
        B14.ContextMenuStrip.Opacity = 0
        B15.ContextMenuStrip = short_menu
        B15.ContextMenuStrip.Enabled = False
        B15.ContextMenuStrip.Opacity = 0
        B16.ContextMenuStrip = short_menu
        B16.ContextMenuStrip.Enabled = False
        B16.ContextMenuStrip.Opacity = 0
        B17.ContextMenuStrip = short_menu
        B17.ContextMenuStrip.Enabled = False
        B17.ContextMenuStrip.Opacity = 0
        B18.ContextMenuStrip = short_menu
        B18.ContextMenuStrip.Enabled = False
        B18.ContextMenuStrip.Opacity = 0
        B19.ContextMenuStrip = short_menu
        B19.ContextMenuStrip.Enabled = False
        B19.ContextMenuStrip.Opacity = 0
        B20.ContextMenuStrip = short_menu
        B20.ContextMenuStrip.Enabled = False
        B20.ContextMenuStrip.Opacity = 0
    End Sub
    ''' <summary>
    ''' Every 100 ms, once short_menu is no longer visible, this clears del_path and resets the menu
    ''' to its disabled state, so each right-click starts fresh.
    ''' </summary>
    Private Sub shortmenu_timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shortmenu_timer.Tick
        If short_menu.Visible = False Then
            del_path = ""
            short_menu.Close()
            Call shortmenu_default()
        End If
    End Sub
    Private Sub updatetimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updatetimer.Tick
        AUTOUPDATE()
    End Sub
    ''' <summary>
    ''' Starts an asynchronous download of the latest version text, using a new WebClient on each
    ''' call. The result arrives in _web_DownloadStringCompleted, so this method returns at once and
    ''' start-up does not wait on the network.
    ''' </summary>
    Sub AUTOUPDATE()
        Dim downalert As New Net.WebClient
        AddHandler downalert.DownloadStringCompleted, AddressOf _web_DownloadStringCompleted
        Dim url As New Uri("http://updates.example/smg/update/check.txt")
        downalert.DownloadStringAsync(url)
    End Sub
    ''' <summary>
    ''' Declared Shared, so it reaches LANG through the Form1 default instance. A failed or
    ''' cancelled download, text that does not parse as a version, and a version not newer than
    ''' version.vr all end without any message.
    ''' </summary>
    Shared Sub _web_DownloadStringCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadStringCompletedEventArgs)
        If Not e.Cancelled AndAlso e.Error Is Nothing Then
            Try
                Dim newversion As String = e.Result
                Dim oldversion As String = File.ReadAllText(My.Application.Info.DirectoryPath & "\data\" & "version.vr")
                ' The downloaded text and the stored version are compared as version numbers, so
                ' 2.0.10 is newer than 2.0.3.
                If New Version(newversion) > New Version(oldversion) Then
                    If Form1.LANG = "EN" Then
                        If MessageBox.Show("There is a new ShortcutMan.G version available: " & newversion & Environment.NewLine & _
                                           "Do you wish to download it now?", "ShortcutMan.G", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then

                            UpdateForm.DOWNLOADBOOLEAN = True
                            UpdateForm.Show()

                        End If
                    ElseIf Form1.LANG = "PT" Then
                        If MessageBox.Show("Existe uma nova versão do ShortcutMan.G disponivel: " & newversion & Environment.NewLine & _
                                           "Deseja fazer o download agora?", "ShortcutMan.G", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then

                            UpdateForm.DOWNLOADBOOLEAN = True
                            UpdateForm.Show()

                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Every 300 ms, compares the screen cursor position with the form's bounds. If the cursor is
    ''' outside on either axis, autohide is armed with five seconds; if it is inside, autohide is
    ''' stopped. So the window hides about five seconds after the cursor leaves, unless it returns
    ''' first.
    ''' </summary>
    Private Sub checkmouse_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkmouse.Tick
        ' For example, with the form at x = 1406 and 208 px wide, any cursor X below 1406 or above
        ' 1614 counts as outside.
        If Me.MousePosition.X < Me.Location.X Or Me.MousePosition.X > Me.Location.X + Me.Width Then
            autohide.Interval = 5000
            autohide.Enabled = True
        ElseIf Me.MousePosition.Y < Me.Location.Y Or Me.MousePosition.Y > Me.Location.Y + Me.Height Then
            autohide.Interval = 5000
            autohide.Enabled = True
        Else
            autohide.Stop()
            autohide.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Hides the window only when it is not topmost and none of the listed forms is open. It then
    ''' stops both timers until the tray icon, the Show item, or an add dialog restarts checkmouse.
    ''' </summary>
    Private Sub autohide_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autohide.Tick
        If TopMost = False Then
            If about.Visible = False And Add.Visible = False And Browse_Icon.Visible = False And Options.Visible = False And RemoveShortcut.Visible = False And UpdateForm.Visible = False Then
                Me.Hide()
                _Icon.Visible = True
                checkmouse.Enabled = False
                autohide.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hiding the tray icon on close keeps it from staying in the notification area after the
    ''' program has exited.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _Icon.Visible = False
    End Sub
End Class
