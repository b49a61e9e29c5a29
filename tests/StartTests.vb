Imports System.IO

Public Class StartTests
    <Fact>
    Public Sub FirstStartWritesItsFilesAndLoadsTheListOnce()
        ' Fresh removes the data and icon folders, so only the list written below exists, as on a
        ' first start.
        App.Fresh()
        File.WriteAllText(Path.Combine(App.SiteFolder, "check.txt"), "2.0.3")
        Dim a As String = App.TempFile("a.txt"), b As String = App.TempDir("b")
        Directory.CreateDirectory(App.Data)
        File.WriteAllLines(App.ListFile, {a, b})
        Dim shown = UI.Post(Sub() F.Form1.Show())
        ' A first start opens the Features box, which blocks Show until it is answered.
        Assert.Contains("Features:", UI.Answer())
        UI.Finish(shown)
        ' The defaults are written with the last flag set to True, unlike the False in
        ' DefaultConfig.
        Assert.Equal({"False", "False", "100", "165", "vertical", "EN", "True"}, App.Lines(App.ConfigFile))
        ' All four tips start out unseen.
        Assert.Equal({"trayshow.N", "drag&drop.N", "iconchange.N", "remove.N"}, App.Lines(App.TipsFile))
        Assert.Equal("2.0.3", File.ReadAllText(Path.Combine(App.Data, "version.vr")))
        Assert.True(File.Exists(Path.Combine(App.Icons, "folder.png")))
        UI.Run(Sub()
                   Assert.Equal({"", a, b}, F.Form1.shortcuts)
                   ' There are only two paths, so B2 (the folder) has an image and B3 has none,
                   ' and loading each path once gives 2 / 20.
                   Assert.False(String.IsNullOrEmpty(F.Form1.B2.ImageLocation))
                   Assert.True(String.IsNullOrEmpty(F.Form1.B3.ImageLocation))
                   Assert.Equal("2 / 20", F.Form1.count.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub MissingPathsAreErasedFromTheListOnlyWhenTheUserSaysYes()
        Dim a As String = App.TempFile("a.txt"), b As String = App.TempFile("b.txt")
        Dim gone1 As String = Path.Combine(App.Scratch, "gone1"), gone2 As String = Path.Combine(App.Scratch, "gone2")
        ' gone1 appears twice, so three missing entries are met in order: gone1, gone2 and gone1
        ' again.
        App.Prepare({gone1, a, gone2, b, gone1})
        Dim shown = UI.Post(Sub() F.Form1.Show())
        Assert.Contains("missing", UI.Answer(DialogResult.Yes))
        Assert.NotNull(UI.Answer(DialogResult.No))
        ' The answers are Yes, No, Yes: both gone1 entries are erased and gone2 is kept, while the
        ' count shows only the two existing paths.
        Assert.NotNull(UI.Answer(DialogResult.Yes))
        UI.Finish(shown)
        Assert.Equal({a, gone2, b}, App.Lines(App.ListFile))
        UI.Run(Sub() Assert.Equal("2 / 20", F.Form1.count.Text))
    End Sub

    <Fact>
    Public Sub TipsFileOfThreeOrMoreThanFourLinesIsWrittenAnew()
        Dim unseen As String() = {"trayshow.N", "drag&drop.N", "iconchange.N", "remove.N"}
        ' A three-line and a five-line tips file are both replaced by four unseen entries, while a
        ' four-line file is kept as it is.
        App.Start({}, tips:={"trayshow.Y", "drag&drop.Y", "iconchange.Y"})
        Assert.Equal(unseen, App.Lines(App.TipsFile))
        App.Start({}, tips:={"trayshow.Y", "drag&drop.Y", "iconchange.Y", "remove.Y", "x"})
        Assert.Equal(unseen, App.Lines(App.TipsFile))
        App.Start({}, tips:=App.SeenTips)
        Assert.Equal(App.SeenTips, App.Lines(App.TipsFile))
    End Sub

    <Fact>
    Public Sub SavedConfigIsAppliedAtStart()
        ' A True second line gives TopMost, 80 gives an opacity of 0.8, and the colour line is a
        ' KnownColor number.
        App.Start({}, config:={"False", "True", "80", CInt(KnownColor.Black).ToString(), "horizontal", "PT", "False"})
        UI.Run(Sub()
                   Assert.Equal(0.8, F.Form1.Opacity, 2)
                   Assert.Equal(New Size(878, 110), F.Form1.Size)
                   Assert.Equal(Color.Black, F.Form1.BackColor)
                   ' The colour reaches every button down to B20 as well as the form itself.
                   Assert.Equal(Color.Black, F.Form1.B20.BackColor)
                   Assert.Equal("Ficheiro", F.Form1.menu_file.Text)
               End Sub)
        ' TopMost is polled for up to five seconds instead of being read at once.
        Assert.True(UI.WaitFor(Function() F.Form1.TopMost, 5))
    End Sub
End Class
