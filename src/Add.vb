' Lets the user pick a file or folder through dialogs owned by Form1 and appends the chosen path
' to Form1's shared shortcuts list. Both click handlers pause Form1's checkmouse and autohide
' timers while the modal dialog is open. They then send .lnk files to SHORTCUT.getfile_target and
' plain paths to ADDFILE or ADDFOLDER, and close the form. ADDFILE and ADDFOLDER apply the same
' limit and duplicate check before Form1 refreshes its icon, counter and saved data. Form1.LANG
' picks English or Portuguese text; any other value leaves control defaults and shows no messages.
Imports System.IO
Public Class Add
    Private Sub Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load disables autohide and FormClosing turns it back on, so it stays off for as long as
        ' this form is open.
        Form1.autohide.Enabled = False
        Options.COLORS(Form1._col)
        If Form1.LANG = "EN" Then
            addfileb.Text = "File"
            addfolderb.Text = "Folder"
            Me.Text = "Add"
        ElseIf Form1.LANG = "PT" Then
            addfileb.Text = "Ficheiro"
            addfolderb.Text = "Pasta"
            Me.Text = "Adicionar"
        End If
    End Sub

    Private Sub addfileb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addfileb.Click
        Form1.checkmouse.Enabled = False
        Form1.autohide.Enabled = False
        ' Clearing the name first means a cancelled dialog leaves an empty string, which the
        ' Length check below treats as no selection.
        Form1.Browser.FileName = ""
        Form1.Browser.ShowDialog()
        Form1.checkmouse.Enabled = True
        Form1.autohide.Enabled = True
        Dim BF As String = Form1.Browser.FileName
        If BF.Length > 0 Then
            If File.Exists(BF) Then
                ' Shortcut files go to SHORTCUT.getfile_target instead of being stored as the .lnk
                ' path itself.
                If BF.EndsWith(".lnk") = True Then
                    Call SHORTCUT.getfile_target(BF)
                Else
                    Call Me.ADDFILE(BF)
                End If
            Else
                If Form1.LANG = "EN" Then MessageBox.Show("Error: The file does not exist.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Form1.LANG = "PT" Then MessageBox.Show("Erro: O ficheiro não existe.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        ' The form closes after every outcome, including cancel and error.
        Me.Close()
    End Sub

    Private Sub addfolderb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addfolderb.Click
        Form1.checkmouse.Enabled = False
        Form1.autohide.Enabled = False
        ' Cleared so that cancelling yields an empty path and nothing is added.
        Form1.FolderBrowser.SelectedPath = ""
        Form1.FolderBrowser.ShowDialog()
        Form1.checkmouse.Enabled = True
        Form1.autohide.Enabled = True
        Dim BF As String = Form1.FolderBrowser.SelectedPath
        If BF.Length > 0 Then
            If Directory.Exists(BF) Then
                If BF.EndsWith(".lnk") = True Then
                    Call SHORTCUT.getfile_target(BF)
                Else
                    Call Me.ADDFOLDER(BF)
                End If
            Else
                If Form1.LANG = "EN" Then MessageBox.Show("Error: The folder path does not exist.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Form1.LANG = "PT" Then MessageBox.Show("Erro: O caminha para a pasta não existe.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        Me.Close()
    End Sub

    Public Sub ADDFILE(ByVal path As String)
        ' The label shows one less than the list size. With 20 entries the check passes, the list
        ' grows to 21 and the label reads 20 / 20; the next call sees 21 and is refused.
        If Form1.shortcuts.Count < 21 Then
            ' An empty path is ignored without any message.
            If path.Length > 0 Then
                ' A path already in the list only shows a notice and changes nothing.
                If Not Form1.shortcuts.Contains(path) Then
                    Form1.shortcuts.Add(path)
                    Form1.GETICON(path)
                    Form1.count.Text = Form1.shortcuts.Count - 1 & " / 20"
                    Form1.IMG2BOX()
                    Form1.SAVEDATA(path)
                Else
                    If Form1.LANG = "EN" Then MessageBox.Show("That shortcut already exists.", "ATTENTION")
                    If Form1.LANG = "PT" Then MessageBox.Show("O atalho já existe.", "ATENÇÃO")
                End If
            End If
        Else
            If Form1.LANG = "EN" Then MessageBox.Show("You cannot add any more shortcuts.", "ATTENTION")
            If Form1.LANG = "PT" Then MessageBox.Show("Não é possivel adicionar mais atalhos.", "ATENÇÃO")
        End If
    End Sub

    Public Sub ADDFOLDER(ByVal path As String)
        ' Same limit, empty and duplicate rules as ADDFILE; only the caller differs.
        If Form1.shortcuts.Count < 21 Then
            If path.Length > 0 Then
                If Not Form1.shortcuts.Contains(path) Then
                    Form1.shortcuts.Add(path)
                    Form1.GETICON(path)
                    Form1.count.Text = Form1.shortcuts.Count - 1 & " / 20"
                    Form1.IMG2BOX()
                    Form1.SAVEDATA(path)
                Else
                    If Form1.LANG = "EN" Then MessageBox.Show("That shortcut already exists.", "ATTENTION")
                    If Form1.LANG = "PT" Then MessageBox.Show("O atalho já existe.", "ATENÇÃO")
                End If
            End If
        Else
            If Form1.LANG = "EN" Then MessageBox.Show("You cannot add any more shortcuts.", "ATTENTION")
            If Form1.LANG = "PT" Then MessageBox.Show("Não é possivel adicionar mais atalhos.", "ATENÇÃO")
        End If
    End Sub

    Private Sub Add_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.autohide.Enabled = True
    End Sub
End Class
