''' <summary>
''' Replaces the stored icon of the shortcut chosen in RemoveShortcut with an image the user picks.
''' okbtn loads the image, scales it to 32 by 32 and writes it as PNG into the icon folder beside
''' the executable. The name comes from RemoveShortcut.iconame, with a folder_ prefix when
''' RemoveShortcut.fullpath is a directory; if that path is neither a file nor a directory, nothing
''' is written. Any failure while loading or saving shows an error, and RemoveShortcut.FORM1RESET
''' runs afterwards in every case before the form closes.
''' </summary>
Public Class Browse_Icon
    Private Original As Bitmap
    Private Resized As Bitmap

    Private Sub Browse_Icon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.autohide.Enabled = False
        Options.COLORS(Form1._col)
        If Form1.LANG = "EN" Then
            browsebtn.Text = "Browse"
            Me.Text = "Browse Icon"
        ElseIf Form1.LANG = "PT" Then
            browsebtn.Text = "Procurar"
            Me.Text = "Procurar Icon"
        End If
    End Sub

    Private Sub browsebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browsebtn.Click
        FileB.FileName = ""
        FileB.ShowDialog()
        fpath.Text = FileB.FileName
    End Sub

    Private Sub okbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okbtn.Click
        If fpath.TextLength > 0 Then
            Try
                Original = Bitmap.FromFile(fpath.Text)
                Resized = New Bitmap(Original, 32, 32)
                ' The source is released right after scaling, since Bitmap.FromFile keeps the file
                ' locked while the image is alive.
                Original.Dispose()
                If IO.File.Exists(RemoveShortcut.fullpath) Then
                    Resized.Save(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\" & RemoveShortcut.iconame & ".png"), System.Drawing.Imaging.ImageFormat.Png)
                ElseIf IO.Directory.Exists(RemoveShortcut.fullpath) Then
                    Resized.Save(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\icon\folder_" & RemoveShortcut.iconame & ".png"), System.Drawing.Imaging.ImageFormat.Png)
                End If
                Resized.Dispose()
            Catch ex As Exception
                If Form1.LANG = "EN" Then MessageBox.Show("Error: The file might be corrupt.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Form1.LANG = "PT" Then MessageBox.Show("Erro: O ficheiro pode estar corrupto.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        RemoveShortcut.FORM1RESET()
        Me.Close()
    End Sub

    Private Sub Browse_Icon_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.autohide.Enabled = True
    End Sub
End Class
