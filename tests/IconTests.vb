Imports System.IO

Public Class IconTests
    <Fact>
    Public Sub AddedFileGetsItsIconFromTheCache()
        App.Start({})
        Dim file As String = App.TempFile("notes.txt")
        Dim icon As String = Path.Combine(App.Icons, "notes.txt.png")
        UI.Run(Sub()
                   F.Add.ADDFILE(file)
                   Assert.Equal(icon, F.Form1.B1.ImageLocation)
                   Assert.NotNull(F.Form1.B1.Image)
               End Sub)
        Assert.True(IO.File.Exists(icon))
    End Sub

    <Fact>
    Public Sub AddedFolderGetsACopyOfFolderPng()
        App.Start({})
        Dim folder As String = App.TempDir("music")
        Dim icon As String = Path.Combine(App.Icons, "folder_music.png")
        UI.Run(Sub() F.Add.ADDFOLDER(folder))
        Assert.Equal(File.ReadAllBytes(Path.Combine(App.Icons, "folder.png")), File.ReadAllBytes(icon))
        UI.Run(Sub() Assert.Equal(icon, F.Form1.B1.ImageLocation))
    End Sub

    <Fact>
    Public Sub ChangedIconIsSavedAt32x32AndShown()
        Dim file As String = App.TempFile("report.txt")
        Dim picture As String = Path.Combine(App.Scratch, "picture.png")
        ' The picture is 64 by 48, so the size of the saved icon shows whether it was rescaled.
        Using image As New Bitmap(64, 48)
            image.Save(picture, Imaging.ImageFormat.Png)
        End Using
        App.Start({file})
        Dim icon As String = Path.Combine(App.Icons, "report.txt.png")
        ' These are the bytes of the icon cached when the list was loaded at start, kept to see
        ' that they get overwritten.
        Dim before As Byte() = IO.File.ReadAllBytes(icon)
        UI.Run(Sub()
                   F.RemoveShortcut.Show()
                   F.RemoveShortcut.Box.SelectedIndex = 0
                   ' cico opens the icon chooser for the entry selected in the edit window, and
                   ' okbtn writes the picture over the same cache file.
                   F.RemoveShortcut.cico.PerformClick()
                   F.Browse_Icon.fpath.Text = picture
                   F.Browse_Icon.okbtn.PerformClick()
                   Assert.Equal(icon, F.Form1.B1.ImageLocation)
               End Sub)
        Assert.NotEqual(before, IO.File.ReadAllBytes(icon))
        Using saved As Image = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(icon)))
            Assert.Equal(New Size(32, 32), saved.Size)
        End Using
    End Sub
End Class
