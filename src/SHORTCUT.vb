' Resolves the target of a Windows .lnk shortcut through the Windows Script Host shell object and
' passes it to the Add form, either as a file or as a folder. A target under C:\WINDOWS\INSTALLER
' is refused: a warning is shown in the current language and the Add form is opened for manual
' entry instead.
Imports IWshRuntimeLibrary


Public Class SHORTCUT

    'read lnk TargetPath
    Shared Sub getfile_target(ByVal path As String)
        Dim thefile As String = path
        Dim thelinktarget As String = ""
        ' Exit While at the end means the body runs at most once; an empty path skips it entirely.
        While thefile <> ""
            Dim MyShell As New WshShell
            Dim MyShortcut As IWshShortcut
            MyShortcut = MyShell.CreateShortcut(thefile)
            thelinktarget = thelinktarget & MyShortcut.TargetPath
            thefile = thelinktarget
            ' Upper-casing makes the check case-insensitive; an empty TargetPath passes the check
            ' and is still handed to Add.
            If thefile.ToUpperInvariant.Contains("C:\WINDOWS\INSTALLER") Then
                If Form1.LANG = "EN" Then
                    MessageBox.Show("The shortcut target path detected by ShortcutMan.G is not allowed." & Environment.NewLine & "Please set the file full path manually.", "ATTENTION", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If Form1.LANG = "PT" Then
                    MessageBox.Show("O destino do atalho detectado pelo ShortcutMan.G não é permitido." & Environment.NewLine & "Por favor introduza o caminho para o ficheiro manulamente.", "ATENÇÃO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Add.Show()
            Else
                Add.ADDFILE(thefile)
            End If
            Exit While
        End While
    End Sub

    ''' <summary>
    ''' Same resolution as getfile_target, but the target is added through Add.ADDFOLDER.
    ''' </summary>
    Shared Sub getfolder_target(ByVal path As String)
        Dim thefile As String = path
        Dim thelinktarget As String = ""
        While thefile <> ""
            Dim MyShell As New WshShell
            Dim MyShortcut As IWshShortcut
            MyShortcut = MyShell.CreateShortcut(thefile)
            thelinktarget = thelinktarget & MyShortcut.TargetPath
            thefile = thelinktarget
            If thefile.ToUpperInvariant.Contains("C:\WINDOWS\INSTALLER") Then
                If Form1.LANG = "EN" Then
                    MessageBox.Show("The shortcut target path detected by ShortcutMan.G is not allowed." & Environment.NewLine & "Please set the file full path manually.", "ATTENTION", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If Form1.LANG = "PT" Then
                    MessageBox.Show("O destino do atalho detectado pelo ShortcutMan.G não é permitido." & Environment.NewLine & "Por favor introduza o caminho para o ficheiro manulamente.", "ATENÇÃO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Add.Show()
            Else
                Add.ADDFOLDER(thefile)
            End If
            Exit While
        End While
    End Sub

End Class
