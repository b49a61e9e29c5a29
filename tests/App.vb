' The program as the tests reach it: its default forms, its app folder and the files in it, the
' update site stand-in behind http_proxy, and the files the tests hand to it.
Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module App
    Public Const SitePort As Integer = 18731
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Data As String = Path.Combine(Folder, "data")
    Public ReadOnly Icons As String = Path.Combine(Folder, "icon")
    Public ReadOnly ListFile As String = Path.Combine(Data, "list.txt")
    Public ReadOnly TipsFile As String = Path.Combine(Data, "tips.txt")
    Public ReadOnly ConfigFile As String = Path.Combine(Data, "config.txt")
    Public ReadOnly Scratch As String = Path.Combine(Path.GetTempPath(), "smg-tests-" & Process.GetCurrentProcess().Id)
    Public ReadOnly SiteFolder As String = Path.Combine(Scratch, "site")
    Public ReadOnly DefaultConfig As String() = {"False", "False", "100", "165", "vertical", "EN", "False"}
    Public ReadOnly SeenTips As String() = {"trayshow.Y", "drag&drop.Y", "iconchange.Y", "remove.Y"}
    Public Site As UpdateSite.Site

    ' The default form instances of the program; read them on the UI thread only.
    Public ReadOnly Property F() As ShortcutMan.G.My.MyProject.MyForms
        Get
            Return ShortcutMan.G.My.MyProject.Forms
        End Get
    End Property

    Sub New()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & SitePort)
        Directory.CreateDirectory(SiteFolder)
        Site = New UpdateSite.Site(SitePort, SiteFolder)
        Site.Start()
    End Sub

    ' Closes every window of the program and empties its folder, as before a first start.
    Sub Fresh()
        Do While UI.Answer(DialogResult.OK, 0) IsNot Nothing
        Loop
        UI.Run(Sub()
                   F.about = Nothing
                   F.Add = Nothing
                   F.Browse_Icon = Nothing
                   F.Options = Nothing
                   F.RemoveShortcut = Nothing
                   F.UpdateForm = Nothing
                   F.Form1 = Nothing
               End Sub)
        If Directory.Exists(Data) Then Directory.Delete(Data, True)
        If Directory.Exists(Icons) Then Directory.Delete(Icons, True)
        Directory.CreateDirectory(Scratch)
    End Sub

    ' Starts Form1 on a folder that has run before: no Features box, no tips, no update check.
    Sub Start(ByVal list As String(), Optional ByVal config As String() = Nothing, Optional ByVal tips As String() = Nothing)
        Prepare(list, config, tips)
        UI.Run(Sub() F.Form1.Show())
    End Sub

    ' Lays out such a folder without starting Form1.
    Sub Prepare(ByVal list As String(), Optional ByVal config As String() = Nothing, Optional ByVal tips As String() = Nothing)
        Fresh()
        Directory.CreateDirectory(Path.Combine(Data, "upd"))
        File.WriteAllText(Path.Combine(Data, "upd", "2.0.3.txt"), "")
        File.WriteAllLines(ConfigFile, If(config, DefaultConfig))
        File.WriteAllLines(TipsFile, If(tips, SeenTips))
        File.WriteAllLines(ListFile, list)
    End Sub

    Function TempFile(ByVal name As String, Optional ByVal content As String = "x") As String
        Dim p As String = Path.Combine(Scratch, name)
        File.WriteAllText(p, content)
        Return p
    End Function

    Function TempDir(ByVal name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Scratch, name)).FullName
    End Function

    ' A shortcut file in the [MS-SHLLINK] layout: the header with HasLinkInfo, then a LinkInfo
    ' whose VolumeID is empty and whose LocalBasePath is the target.
    Function MakeLnk(ByVal name As String, ByVal target As String) As String
        Dim basePath As Byte() = Text.Encoding.Default.GetBytes(target & ChrW(0))
        Dim p As String = Path.Combine(Scratch, name)
        Using w As New BinaryWriter(File.Create(p))
            w.Write(&H4C)
            w.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray())
            w.Write(2)
            w.Write(New Byte(51) {})
            w.Write(28 + 17 + basePath.Length + 1)
            For Each value As Integer In {28, 1, 28, 45, 0, 45 + basePath.Length}
                w.Write(value)
            Next
            w.Write(17) : w.Write(3) : w.Write(0) : w.Write(16) : w.Write(CByte(0))
            w.Write(basePath)
            w.Write(CByte(0))
            w.Write(0)
        End Using
        Return p
    End Function

    Function Lines(ByVal file As String) As String()
        Return IO.File.ReadAllLines(file)
    End Function
End Module
