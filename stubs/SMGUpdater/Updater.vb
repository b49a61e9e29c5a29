' Stand-in for the maker's updater program (SMGUpdater.exe, not available here). It installs
' nothing: it only starts ShortcutMan.G.exe from its own folder again, the restart that the
' Update window promises.
Module Updater
    Sub Main()
        Dim folder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        Process.Start(IO.Path.Combine(folder, "ShortcutMan.G.exe"))
    End Sub
End Module
