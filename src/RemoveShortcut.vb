''' <summary>
''' Provides an edit window over the shortcut list stored one per line in data\list.txt. Box shows
''' each line as its file name, a "  :  " separator and the full line, and every edit strips that
''' prefix to find the line in the file again. Remove, move up and move down rewrite list.txt and
''' then rebuild Form1's twenty picture buttons through FORM1RESET, so the main window follows the
''' file. Load turns off Form1's autohide timer and closing the form turns it back on. One-time
''' hints are flags in data\tips.txt, shown only while a flag reads ".N" and then rewritten to ".Y".
''' </summary>
Public Class RemoveShortcut
    Public path As String = My.Application.Info.DirectoryPath + "\data\list.txt"
    Public iconpath As String = My.Application.Info.DirectoryPath + "\icon\"
    Public item As String
    Public iconame As String
    Public fullpath As String
    'form loading
    Private Sub RemoveShortcut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.autohide.Enabled = False 'this prevents the screen to be covered by the form1 when it autohides
        ' Several entries can be selected at once; remove handles all of them, while up, down and
        ' change icon act only when exactly one is selected.
        Box.SelectionMode = SelectionMode.MultiExtended
        Options.COLORS(Form1._col)
        '#SYSTEM LANGUAGE CHECK#######################
        If Form1.LANG = "EN" Then
            upb.Text = "Move Up"
            downb.Text = "Move Down"
            cico.Text = "Change icon"
            removeb.Text = "Remove"
            Me.Text = "Edit / Remove"
        ElseIf Form1.LANG = "PT" Then
            upb.Text = "Cima"
            downb.Text = "Baixo"
            cico.Text = "Alterar icon"
            removeb.Text = "Remover"
            Me.Text = "Editar / Remover"
        End If
        LOADSHORTCUTS()
        'Tips
        Dim tips As New List(Of String)
        tips.AddRange(System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath + "\data\tips.txt"))
        ' Line index 2 holds the icon hint flag, so tips.txt needs at least three lines or the
        ' index throws here, outside any Try.
        If tips(2) = "iconchange.N" Then
            If Form1.LANG = "EN" Then
                MessageBox.Show("Did you know that you can change a shortcut icon" & Environment.NewLine & "just by pressing the 'Change icon' button?", "Did you know...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If Form1.LANG = "PT" Then
                MessageBox.Show("Sabias que podes alterar o icon de um atalho" & Environment.NewLine & "apenas carregando no botão 'Alterar icon'?", "Sabias que...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            tips.RemoveAt(2)
            ' Replacing the line in place keeps every other flag at its fixed index.
            tips.Insert(2, "iconchange.Y")
            System.IO.File.WriteAllLines(My.Application.Info.DirectoryPath + "\data\tips.txt", tips.ToArray)
        End If
    End Sub
    ''' <summary>
    ''' Appends to Box without clearing it, so callers that reload must clear Box first, as the up
    ''' and down handlers do.
    ''' </summary>
    Public Sub LOADSHORTCUTS()
        Dim sr As System.IO.StreamReader
        If (System.IO.File.Exists(path)) Then
            sr = New System.IO.StreamReader(path)
            Dim content As String = sr.ReadToEnd()
            sr.Close()
            ' An empty list file adds nothing; a missing file is skipped by the Exists check.
            If content.Length > 0 Then
                Dim line As String
                Dim srx As New System.IO.StreamReader(path)
                While Not srx.EndOfStream
                    line = srx.ReadLine
                    Dim shortcutname As String = NAMEONLY(line)
                    ' For "C:\x\app.lnk" the entry reads "app.lnk  :  C:\x\app.lnk"; the other
                    ' handlers drop everything up to and including the 5-character separator to
                    ' get the file line back.
                    Box.Items.Add(shortcutname + "  :  " + line)
                End While
                srx.Close()
            End If
        End If
    End Sub
    'remove button
    Private Sub removeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles removeb.Click
        'Tips
        Dim tips As New List(Of String)
        tips.AddRange(System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath + "\data\tips.txt"))
        ' Line index 3 holds the remove hint flag, so the file needs at least four lines.
        If tips(3) = "remove.N" Then
            If Form1.LANG = "EN" Then
                MessageBox.Show("Did you know that to remove a shortcut" & Environment.NewLine & "you can just right click on it?", "Did you know...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If Form1.LANG = "PT" Then
                MessageBox.Show("Sabias que para remover um atalho" & Environment.NewLine & "só tens que clicar com o botão direito em cima dele?", "Sabias que...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            tips.RemoveAt(3)
            tips.Insert(3, "remove.Y")
            System.IO.File.WriteAllLines(My.Application.Info.DirectoryPath + "\data\tips.txt", tips.ToArray)
        End If
        Try
            ' Each selected item is taken in turn from a copy of the selection, since removing an
            ' item from Box may clear the selection (Mono's ListBox does).
            For Each entry As String In New ArrayList(Box.SelectedItems)
                Dim templist As New List(Of String)
                Dim line As String
                ' The file is read again on each pass, so every removal builds on the file written
                ' by the previous one.
                templist.AddRange(System.IO.File.ReadAllLines(path))
                line = entry
                line = line.Remove(0, line.IndexOf("  :  ") + 5)
                ' List.Remove drops only the first matching line, so a duplicated shortcut loses
                ' one copy per selected entry.
                templist.Remove(line)
                System.IO.File.WriteAllLines(path, templist.ToArray)
                Box.Items.Remove(entry)
                ' Form1 is rebuilt after each removal; if an exception occurs, entries removed
                ' before it stay removed and the message is shown.
                FORM1RESET()
            Next
        Catch ex As Exception
            If Form1.LANG = "EN" Then
                MessageBox.Show("An error occured when trying to update data. Please try to restart the application.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If Form1.LANG = "PT" Then
                MessageBox.Show("Um erro ocorreu durante a actualização de dados. Por favor tente reiniciar a aplicação.", "ERRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
    'full form1 icon reset method
    Public Sub FORM1RESET()
        ' Empties the image path of each of Form1's twenty buttons before the list is loaded
        ' again.
        Form1.B1.ImageLocation = ""
        Form1.B2.ImageLocation = ""
        Form1.B3.ImageLocation = ""
        Form1.B4.ImageLocation = ""
        Form1.B5.ImageLocation = ""
        Form1.B6.ImageLocation = ""
        Form1.B7.ImageLocation = ""
        Form1.B8.ImageLocation = ""
        Form1.B9.ImageLocation = ""
        Form1.B10.ImageLocation = ""
        Form1.B11.ImageLocation = ""
        Form1.B12.ImageLocation = ""
        Form1.B13.ImageLocation = ""
        Form1.B14.ImageLocation = ""
        Form1.B15.ImageLocation = ""
        Form1.B16.ImageLocation = ""
        Form1.B17.ImageLocation = ""
        Form1.B18.ImageLocation = ""
        Form1.B19.ImageLocation = ""
        Form1.B20.ImageLocation = ""
        ' Mono's PictureBox keeps its image when ImageLocation is emptied, and without WaitOnLoad
        ' an earlier load still on its way sets one later, so the buttons load at once and their
        ' images are cleared.
        For Each box As Control In Form1.Controls
            If TypeOf box Is PictureBox Then
                CType(box, PictureBox).WaitOnLoad = True
                CType(box, PictureBox).Image = Nothing
            End If
        Next
        Form1.shortcuts.Clear()
        ' The empty string at index 0 is a placeholder, which is why the count below subtracts
        ' one.
        Form1.shortcuts.Insert(0, "")
        Form1.LOADDATA()
        ' For example, a placeholder plus five entries gives a Count of 6 and shows "5 / 20".
        Form1.count.Text = Form1.shortcuts.Count - 1 & " / 20"
    End Sub
    'get file name of link, without its folder path
    Public Function NAMEONLY(ByVal line As String)
        Dim Index As Integer
        ' Forward slashes are turned into backslashes so both act as folder separators.
        Dim temp As String = line.Replace("/", "\")
        While temp.Contains("\")
            Index = temp.IndexOf("\")
            ' Deletes the characters before the first backslash one at a time; for "C:\a\b.lnk"
            ' this leaves "\a\b.lnk", the backslash is then removed, and the next pass leaves
            ' "b.lnk". Text with no separator is returned unchanged.
            While Index > 0
                temp = temp.Remove(Index - 1, 1)
                Index -= 1
            End While
            If Index = 0 Then
                temp = temp.Remove(Index, 1)
            End If
        End While
        Return temp
    End Function
    'up button
    Private Sub upb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upb.Click
        If Box.SelectedItems.Count = 1 Then
            item = Box.SelectedItem.ToString
            Try
                Dim index As Integer
                Dim templist As New List(Of String)
                Dim line As String
                templist.AddRange(System.IO.File.ReadAllLines(path))
                line = item
                line = line.Remove(0, line.IndexOf("  :  ") + 5)
                ' IndexOf finds the first matching line, taken before the line is removed.
                index = templist.IndexOf(line)
                templist.Remove(line)
                ' For the first line index is 0, so Insert at -1 throws before the file is written
                ' and the Catch leaves list.txt unchanged.
                templist.Insert(index - 1, line)
                System.IO.File.WriteAllLines(path, templist.ToArray)
                Box.Items.Clear()
                UPDATEICONS()
                ' The entry text is unchanged by the move, so it can be selected again and
                ' repeated clicks keep moving it.
                Box.SelectedItem = item
            Catch ex As Exception
            End Try
        End If
    End Sub
    'down button
    Private Sub downb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles downb.Click
        If Box.SelectedItems.Count = 1 Then
            item = Box.SelectedItem.ToString
            Try
                Dim index As Integer
                Dim templist As New List(Of String)
                Dim line As String
                templist.AddRange(System.IO.File.ReadAllLines(path))
                line = item
                line = line.Remove(0, line.IndexOf("  :  ") + 5)
                index = templist.IndexOf(line)
                templist.Remove(line)
                ' After removal the list is one shorter, so for the last line index + 1 equals
                ' Count and Insert appends it, leaving it last.
                templist.Insert(index + 1, line)
                System.IO.File.WriteAllLines(path, templist.ToArray)
                Box.Items.Clear()
                UPDATEICONS()
                Box.SelectedItem = item
            Catch ex As Exception
            End Try
        End If
    End Sub
    Public Sub UPDATEICONS()
        ' The move buttons stay disabled while Box is refilled and Form1 is rebuilt, and are
        ' enabled again afterwards.
        upb.Enabled = False
        downb.Enabled = False
        LOADSHORTCUTS()
        FORM1RESET()
        upb.Enabled = True
        downb.Enabled = True
    End Sub
    ''' <summary>
    ''' n is zero-based: 0 sets B1 and 19 sets B20; any other value changes nothing.
    ''' </summary>
    Public Sub IMG2BOX(ByVal n As Integer, ByVal dir As String)
        Select Case n + 1
            Case 1 : Form1.B1.ImageLocation = dir
            Case 2 : Form1.B2.ImageLocation = dir
            Case 3 : Form1.B3.ImageLocation = dir
            Case 4 : Form1.B4.ImageLocation = dir
            Case 5 : Form1.B5.ImageLocation = dir
            Case 6 : Form1.B6.ImageLocation = dir
            Case 7 : Form1.B7.ImageLocation = dir
            Case 8 : Form1.B8.ImageLocation = dir
            Case 9 : Form1.B9.ImageLocation = dir
            Case 10 : Form1.B10.ImageLocation = dir
            Case 11 : Form1.B11.ImageLocation = dir
            Case 12 : Form1.B12.ImageLocation = dir
            Case 13 : Form1.B13.ImageLocation = dir
            Case 14 : Form1.B14.ImageLocation = dir
            Case 15 : Form1.B15.ImageLocation = dir
            Case 16 : Form1.B16.ImageLocation = dir
            Case 17 : Form1.B17.ImageLocation = dir
            Case 18 : Form1.B18.ImageLocation = dir
            Case 19 : Form1.B19.ImageLocation = dir
            Case 20 : Form1.B20.ImageLocation = dir
        End Select
    End Sub

    Private Sub cico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cico.Click
        If Box.SelectedItems.Count = 1 Then
            ' Only the path after the separator is kept; the full path and its bare file name are
            ' stored in the public fields before the icon browser opens.
            Dim selectedpath As String = Box.SelectedItems(0)
            selectedpath = selectedpath.Remove(0, selectedpath.IndexOf("  :  ") + 5)
            fullpath = selectedpath
            iconame = NAMEONLY(selectedpath)
            Browse_Icon.Show()
        End If
    End Sub

    Private Sub RemoveShortcut_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the Load handler, which disabled the timer.
        Form1.autohide.Enabled = True 'enables autohiding again when form is closed
    End Sub
End Class
