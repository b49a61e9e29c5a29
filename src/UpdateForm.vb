Imports System.Net

Public Class UpdateForm


    ''' <summary>
    ''' Initial enabled state of the download button, applied once in the Load handler; nothing in
    ''' this class sets it, so the button otherwise becomes enabled only after a check finds a newer
    ''' version.
    ''' </summary>
    Public DOWNLOADBOOLEAN As Boolean = False
    ''' <summary>
    ''' Total size in kilobytes from the latest progress event of either download; the completion
    ''' handlers copy it into the progress bar to show it as full.
    ''' </summary>
    Public complete As Double

    Private Sub UpdateForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The autohide timer on Form1 stays off while this form is open and is switched back on in
        ' the FormClosing handler.
        Form1.autohide.Enabled = False
        Options.COLORS(Form1._col)


        ' Only "EN" and "PT" are recognised; any other language value leaves the designer's
        ' captions unchanged.
        If Form1.LANG = "EN" Then
            checkbtn.Text = "Check for updates"
            downbtn.Text = "Download"
            Me.Text = "Update"
        ElseIf Form1.LANG = "PT" Then
            checkbtn.Text = "Verificar"
            downbtn.Text = "Download"
            Me.Text = "Actualizar"
        End If


        downbtn.Enabled = DOWNLOADBOOLEAN

    End Sub

    Private Sub checkbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkbtn.Click


        ' Re-enabled in the string-completed handler, so only one version check can run at a time.
        checkbtn.Enabled = False

        If Form1.LANG = "EN" Then
            status.Text = "Please wait..."
        End If

        If Form1.LANG = "PT" Then
            status.Text = "Por favor aguarde..."
        End If

        statusbar.Value = 0

        ' A new WebClient is created on each click; the Shared handlers reach the form through the
        ' default instance UpdateForm, not through sender.
        Dim _web As New WebClient
        AddHandler _web.DownloadProgressChanged, AddressOf _web_DownloadProgressChanged
        AddHandler _web.DownloadStringCompleted, AddressOf _web_DownloadStringCompleted

        Dim address As New System.Uri("http://www.updates.example/smg/update/check.txt")

        ' Returns at once; WebClient raises the progress and completed events on the thread that
        ' started the call, which here is the UI thread, so the handlers can touch controls
        ' directly.
        _web.DownloadStringAsync(address)

    End Sub

    Public Shared Sub _web_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        ' Byte counts become kilobytes by multiplying by 0.001 and rounding: 153600 bytes gives
        ' 153.6, which rounds to 154.
        Dim BytesReceivedFormatted As Double = Math.Round(e.BytesReceived * 0.001)
        Dim TotalBytesToReceiveFormatted As Double = Math.Round(e.TotalBytesToReceive * 0.001)

        UpdateForm.complete = TotalBytesToReceiveFormatted

        ' TotalBytesToReceive is -1 when the server sends no length, which rounds to 0; taking the
        ' larger of the two values keeps Value within Maximum. For example, with received 5000 and
        ' total -1, Maximum becomes 5 and Value becomes 5.
        UpdateForm.statusbar.Maximum = CInt(Math.Max(TotalBytesToReceiveFormatted, BytesReceivedFormatted))
        UpdateForm.statusbar.Minimum = 0
        UpdateForm.statusbar.Value = CInt(BytesReceivedFormatted)

        If Form1.LANG = "EN" Then
            UpdateForm.status.Text = "Checking for a newer version..."
        End If

        If Form1.LANG = "PT" Then
            UpdateForm.status.Text = "A verificar a existência de uma nova versão..."
        End If

    End Sub

    Public Shared Sub _web_DownloadStringCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadStringCompletedEventArgs)

        UpdateForm.checkbtn.Enabled = True
        ' Fills the bar to the last reported total; the Double is converted to Integer implicitly.
        UpdateForm.statusbar.Value = UpdateForm.complete
        ' e.Result may only be read after a successful, uncancelled download; otherwise reading it
        ' throws.
        If e.Cancelled = False AndAlso e.Error Is Nothing Then
            Try
                Dim resultString As String = e.Result
                ' The installed version string is kept in data\version.vr under the application
                ' directory; if the file is missing, the exception goes to the Catch below.
                Dim currentString As String = IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\data\version.vr")

                ' System.Version compares each component as a number, so "1.10" is newer than
                ' "1.9", although a plain string comparison would order them the other way. Text
                ' that is not a version throws and goes to the Catch.
                If New Version(resultString) > New Version(currentString) Then

                    If Form1.LANG = "EN" Then
                        UpdateForm.status.Text = "Newer version available: " & resultString
                    End If

                    If Form1.LANG = "PT" Then
                        UpdateForm.status.Text = "Nova versão disponivel: " & resultString
                    End If
                    ' The only place in the check path that enables the download button; it stays
                    ' in its previous state when no newer version is found.
                    UpdateForm.downbtn.Enabled = True
                Else

                    If Form1.LANG = "EN" Then
                        UpdateForm.status.Text = "This version is up to date."
                    End If

                    If Form1.LANG = "PT" Then
                        UpdateForm.status.Text = "Não existem novas versões."
                    End If

                End If
            Catch ex As Exception
                UpdateForm.statusbar.Value = 0

                If Form1.LANG = "EN" Then
                    UpdateForm.status.Text = "An error occurred."
                End If

                If Form1.LANG = "PT" Then
                    UpdateForm.status.Text = "Um erro ocorreu."
                End If
                ' Shows the raw exception text after the localised status line.
                MsgBox(ex.Message)
            End Try
        Else

            ' Reached when the request was cancelled or failed, for example when there is no
            ' connection.
            If Form1.LANG = "EN" Then
                MessageBox.Show("An error occurred. Please check your connection.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            If Form1.LANG = "PT" Then
                MessageBox.Show("Um erro ocorreu. Por favor verifique a sua ligação.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            If Form1.LANG = "EN" Then
                UpdateForm.status.Text = "An error occurred. Please check your connection."
            End If

            If Form1.LANG = "PT" Then
                UpdateForm.status.Text = "Um erro ocorreu. Por favor verifique a sua ligação."
            End If

        End If
    End Sub

    Private Sub downbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles downbtn.Click

        ' Both buttons stay off until the file-completed handler runs, so a check and a download
        ' cannot overlap.
        downbtn.Enabled = False
        checkbtn.Enabled = False

        If Form1.LANG = "EN" Then
            status.Text = "Please wait..."
        End If

        If Form1.LANG = "PT" Then
            status.Text = "Por favor aguarde..."
        End If

        statusbar.Value = 0

        Dim down As New WebClient
        AddHandler down.DownloadProgressChanged, AddressOf down_DownloadProgressChanged
        AddHandler down.DownloadFileCompleted, AddressOf down_DownloadFileCompleted

        Dim address As New System.Uri("http://updates.example/counter/click.php?id=14")

        ' Saves the response as setup.exe in the application directory and replaces any existing
        ' file there.
        down.DownloadFileAsync(address, My.Application.Info.DirectoryPath & "\setup.exe")

    End Sub

    Public Shared Sub down_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        Dim BytesReceivedFormatted As Double = Math.Round(e.BytesReceived * 0.001)
        Dim TotalBytesToReceiveFormatted As Double = Math.Round(e.TotalBytesToReceive * 0.001)

        UpdateForm.complete = TotalBytesToReceiveFormatted

        UpdateForm.statusbar.Maximum = CInt(Math.Max(TotalBytesToReceiveFormatted, BytesReceivedFormatted))
        UpdateForm.statusbar.Minimum = 0
        UpdateForm.statusbar.Value = CInt(BytesReceivedFormatted)

        If Form1.LANG = "EN" Then
            ' For example, 51200 of 204800 bytes received shows "( 51 / 205 kb )", because 51.2
            ' rounds to 51 and 204.8 rounds to 205.
            UpdateForm.status.Text = "Downloading..." & "( " & BytesReceivedFormatted.ToString & " / " & TotalBytesToReceiveFormatted.ToString & " kb )"
        End If

        If Form1.LANG = "PT" Then
            UpdateForm.status.Text = "A fazer o download..." & "( " & BytesReceivedFormatted.ToString & " / " & TotalBytesToReceiveFormatted.ToString & " kb )"
        End If

    End Sub

    Public Shared Sub down_DownloadFileCompleted(ByVal sender As Object, ByVal e As ComponentModel.AsyncCompletedEventArgs)
        ' The buttons are re-enabled before the outcome is checked, so they work again after both
        ' success and failure.
        UpdateForm.downbtn.Enabled = True
        UpdateForm.checkbtn.Enabled = True
        UpdateForm.statusbar.Value = UpdateForm.complete
        If e.Cancelled = False AndAlso e.Error Is Nothing Then
            Try
                If Form1.LANG = "EN" Then
                    UpdateForm.status.Text = "Download complete."
                End If

                If Form1.LANG = "PT" Then
                    UpdateForm.status.Text = "Download completo."
                End If

                If Form1.LANG = "EN" Then
                    MessageBox.Show("Download complete. ShortcutMan.G will now restart.")
                End If

                If Form1.LANG = "PT" Then
                    MessageBox.Show("Download completo. ShortcutMan.G vai agora reiniciar.")
                End If

                Try
                    ' Starts SMGUpdater.exe from the application directory and then closes Form1;
                    ' Form1 is closed only if the process starts without throwing.
                    Process.Start(My.Application.Info.DirectoryPath & "\SMGUpdater.exe")
                    Form1.Close()
                Catch ex As Exception
                    ' The language checks are interleaved here; each language still gets exactly
                    ' one message box and one status text.
                    If Form1.LANG = "EN" Then
                        MessageBox.Show("An error occurred while launching the updater: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    If Form1.LANG = "EN" Then
                        UpdateForm.status.Text = "An error occurred."
                    End If
                    If Form1.LANG = "PT" Then
                        MessageBox.Show("Um erro ocorreu enquanto se iniciava o updater: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    If Form1.LANG = "PT" Then
                        UpdateForm.status.Text = "Um erro ocorreu."
                    End If

                    ' If the updater could not start, the download button stays disabled and only
                    ' the check button remains usable.
                    UpdateForm.downbtn.Enabled = False
                End Try
            Catch ex As Exception
                UpdateForm.statusbar.Value = 0

                If Form1.LANG = "EN" Then
                    UpdateForm.status.Text = "An error occurred. Please check your connection."
                End If

                If Form1.LANG = "PT" Then
                    UpdateForm.status.Text = "Um erro ocorreu. Por favor verifique a sua ligação."
                End If
                MsgBox(ex.Message)
            End Try
        Else

            ' The download was cancelled or failed; setup.exe may be missing or incomplete, and
            ' the buttons were already re-enabled above.
            If Form1.LANG = "EN" Then
                MessageBox.Show("An error occurred. Please check your connection.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            If Form1.LANG = "PT" Then
                MessageBox.Show("Um erro ocorreu. Por favor verifique a sua ligação.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            If Form1.LANG = "EN" Then
                UpdateForm.status.Text = "An error occurred. Please check your connection."
            End If

            If Form1.LANG = "PT" Then
                UpdateForm.status.Text = "Um erro ocorreu. Por favor verifique a sua ligação."
            End If

        End If

    End Sub

    Private Sub UpdateForm_FormClosing _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Restores the timer that was disabled in the Load handler, whichever way the form is
        ' closed.
        Form1.autohide.Enabled = True
    End Sub
End Class
