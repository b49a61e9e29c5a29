Imports System.IO

Public Class ShortcutTests
    <Fact>
    Public Sub LnkAddsItsTargetOnce()
        App.Start({})
        Dim target As String = App.TempFile("target.txt")
        Dim lnk As String = App.MakeLnk("target.lnk", target)
        UI.Run(Sub()
                   ShortcutMan.G.SHORTCUT.getfile_target(lnk)
                   Assert.Equal({"", target}, F.Form1.shortcuts)
                   Assert.Equal("1 / 20", F.Form1.count.Text)
               End Sub)
        Assert.Equal({target}, App.Lines(App.ListFile))
    End Sub

    <Fact>
    Public Sub TargetInTheInstallerFolderIsRefused()
        App.Start({})
        ' Both spellings of the Windows folder are refused, and the same .lnk name is rewritten on
        ' each pass.
        For Each target As String In {"C:\WINDOWS\Installer\setup.msi", "C:\Windows\Installer\setup.msi"}
            Dim lnk As String = App.MakeLnk("installer.lnk", target)
            Dim called = UI.Post(Sub() ShortcutMan.G.SHORTCUT.getfile_target(lnk))
            Assert.Contains("not allowed", UI.Answer())
            UI.Finish(called)
        Next
        UI.Run(Sub()
                   Assert.Equal({""}, F.Form1.shortcuts)
                   ' After each refusal the Add window is left shown, and nothing reaches the bar
                   ' or the list file.
                   Assert.True(F.Add.Visible)
               End Sub)
        Assert.Empty(App.Lines(App.ListFile))
    End Sub
End Class
