''' <summary>
''' About window that loads a Portuguese or English text resource into TextBox according to
''' Form1.LANG, then styles parts of it by searching for fixed marker strings. The load handler sets
''' the text first, then calls TEXTFONT, because every formatting step looks up positions in the
''' text already loaded. Form1.autohide is disabled while the window is open and re-enabled when it
''' closes, so the two handlers work as a pair. For any LANG other than PT or EN, the text and
''' caption are left unchanged and TEXTFONT does nothing.
''' </summary>
Public Class about

#Region "load"
    Private Sub about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turned back on in about_FormClosing, so each load has a matching re-enable on close.
        Form1.autohide.Enabled = False
        If Form1.LANG = "PT" Then
            Me.TextBox.Text = My.Resources.lang_pt
            Me.Text = "Acerca"
        ElseIf Form1.LANG = "EN" Then
            Me.TextBox.Text = My.Resources.lang_en
            Me.Text = "About"
        End If
        ' Must run after the text is assigned, since TEXTFONT finds every range with IndexOf on
        ' the current text.
        TEXTFONT()
        ' Applies the colour scheme stored in Form1._col through the Options form's COLORS method.
        Options.COLORS(Form1._col)
    End Sub
#End Region

    ''' <summary>
    ''' Formats by selecting a range and then setting the selection's font, colour or alignment.
    ''' Each marker string must be present in the resource: if IndexOf returns -1, Select gets a
    ''' negative start and throws.
    ''' </summary>
    Public Sub TEXTFONT()
        If Form1.LANG = "PT" Then
            ' Hides the selection highlight while ranges are selected one after another, so the
            ' user does not see the formatting pass.
            TextBox.HideSelection = True

            Dim font_title As New Font("Times New Roman", 12, FontStyle.Bold)
            Dim font_bold As New Font("Times New Roman", 11, FontStyle.Bold)
            Dim font_normal As New Font("Times New Roman", 11, FontStyle.Regular)

            ' The length passed matches the label. If "Nome:" starts at index 0, Select(0, 5)
            ' covers characters 0 to 4.
            TextBox.Select(TextBox.Text.IndexOf("Nome:"), 5)
            TextBox.SelectionFont = font_bold
            TextBox.Select(TextBox.Text.IndexOf("ShortcutMan.G"), 13)
            TextBox.SelectionFont = font_normal

            TextBox.Select(TextBox.Text.IndexOf("Versão:"), 7)
            TextBox.SelectionFont = font_bold
            TextBox.Select(TextBox.Text.IndexOf("2.0.3 (31/07/07)"), 16)
            TextBox.SelectionFont = font_normal

            TextBox.Select(TextBox.Text.IndexOf("Histórico"), 11)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            TextBox.Select(TextBox.Text.IndexOf("Copyright"), 11)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            TextBox.Select(TextBox.Text.IndexOf("Bugs e Sugestões"), 18)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            TextBox.SelectionAlignment = HorizontalAlignment.Center
            TextBox.Select(TextBox.Text.IndexOf("Agradecimentos"), 14)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            ' IndexOf and LastIndexOf style only the first and last separators. With a single
            ' separator, both calls hit the same range, and any separators in between keep the
            ' default style.
            TextBox.Select(TextBox.Text.IndexOf("---||---"), 8)
            TextBox.SelectionFont = font_bold
            TextBox.SelectionColor = Drawing.Color.DarkGreen
            TextBox.Select(TextBox.Text.LastIndexOf("---||---"), 8)
            TextBox.SelectionFont = font_bold
            TextBox.SelectionColor = Drawing.Color.DarkGreen

            ' The length 95 must match the sentence exactly. If the resource wording changes, the
            ' underline covers the wrong span or an exception is thrown.
            TextBox.Select(TextBox.Text.IndexOf("ShortcutMan.G foi totalmente criado e desenvolvido em Visual Basic .NET 2005 por Evvorio Galsavia."), 95)
            TextBox.SelectionFont = New Font("Times New Roman", 10, FontStyle.Underline)

            TextBox.Select(TextBox.Text.IndexOf("AT&T Labs, Inc. - Research"), 26)

            TextBox.Select(TextBox.Text.IndexOf("Nome:"), 5)
            ' Clears the selection so that no text is left highlighted when HideSelection is
            ' switched back.
            TextBox.DeselectAll()
            TextBox.HideSelection = False
        ElseIf Form1.LANG = "EN" Then
            ' English branch with the same steps, using English markers and their own lengths.
            TextBox.HideSelection = True

            Dim font_title As New Font("Times New Roman", 12, FontStyle.Bold)
            Dim font_bold As New Font("Times New Roman", 11, FontStyle.Bold)
            Dim font_normal As New Font("Times New Roman", 11, FontStyle.Regular)

            TextBox.Select(TextBox.Text.IndexOf("Name:"), 5)
            TextBox.SelectionFont = font_bold
            TextBox.Select(TextBox.Text.IndexOf("ShortcutMan.G"), 13)
            TextBox.SelectionFont = font_normal

            TextBox.Select(TextBox.Text.IndexOf("Version:"), 8)
            TextBox.SelectionFont = font_bold
            TextBox.Select(TextBox.Text.IndexOf("2.0.3 (31/07/07)"), 16)
            TextBox.SelectionFont = font_normal

            TextBox.Select(TextBox.Text.IndexOf("Version History"), 15)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            TextBox.Select(TextBox.Text.IndexOf("Copyright"), 11)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            TextBox.Select(TextBox.Text.IndexOf("Bugs and Suggestions"), 20)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            TextBox.Select(TextBox.Text.IndexOf("Thanks to"), 9)
            TextBox.SelectionFont = font_title
            TextBox.SelectionAlignment = HorizontalAlignment.Center

            TextBox.Select(TextBox.Text.IndexOf("---||---"), 8)
            TextBox.SelectionFont = font_bold
            TextBox.SelectionColor = Drawing.Color.DarkGreen
            TextBox.Select(TextBox.Text.LastIndexOf("---||---"), 8)
            TextBox.SelectionFont = font_bold
            TextBox.SelectionColor = Drawing.Color.DarkGreen

            TextBox.Select(TextBox.Text.IndexOf("ShortcutMan.G was fully written and created in Visual Basic .NET 2005 by Evvorio Galsavia."), 87)
            TextBox.SelectionFont = New Font("Times New Roman", 10, FontStyle.Underline)

            TextBox.Select(TextBox.Text.IndexOf("Name:"), 5)
            TextBox.DeselectAll()
            TextBox.HideSelection = False
        End If
    End Sub

    Private Sub about_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Restores the state disabled in about_Load.
        Form1.autohide.Enabled = True
    End Sub
End Class
