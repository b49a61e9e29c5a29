Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Each test lays out the app folder with App.Start or a variant of it, then acts on the default
''' forms only inside UI.Run or UI.Post, and checks both the forms' state and the files the program
''' writes.
''' </summary>
Public Class BarTests
    ' Raises a protected On... event method of a control, as a user's action does.
    Private Shared Sub Raise(ByVal target As Control, ByVal name As String, ByVal e As EventArgs)
        ' The method is looked up on Control, but the call dispatches virtually, so an override on
        ' the form or button runs too, and with it every handler attached to the matching event.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Private Shared Function Click(ByVal button As MouseButtons) As MouseEventArgs
        ' One click, with a click count of 1, at point (5, 5) inside the control and with no wheel
        ' movement.
        Return New MouseEventArgs(button, 1, 5, 5, 0)
    End Function

    <Fact>
    Public Sub AddFileAndFolderMoveTheCountOn()
        App.Start({})
        Dim file As String = App.TempFile("a.txt"), folder As String = App.TempDir("docs")
        UI.Run(Sub()
                   F.Add.ADDFILE(file)
                   Assert.Equal("1 / 20", F.Form1.count.Text)
                   F.Add.ADDFOLDER(folder)
                   ' shortcuts keeps an empty slot 0, so entry n belongs to button Bn, and two
                   ' adds make three elements.
                   Assert.Equal({"", file, folder}, F.Form1.shortcuts)
                   Assert.Equal("2 / 20", F.Form1.count.Text)
               End Sub)
        ' The list file holds only the paths, in the order they were added, without the empty
        ' slot.
        Assert.Equal({file, folder}, App.Lines(App.ListFile))
    End Sub

    <Fact>
    Public Sub AddRefusesADuplicateAndATwentyFirstShortcut()
        Dim files As String() = Enumerable.Range(1, 21).Select(Function(i) App.TempFile("f" & i & ".txt")).ToArray()
        ' Nineteen of the 21 files start on the bar, so exactly one more fits before the limit of
        ' 20.
        App.Start(files.Take(19).ToArray())
        ' Post is used because the refusal opens a modal box that blocks the call until UI.Answer
        ' closes it; Finish then rethrows anything the call threw.
        Dim added = UI.Post(Sub() F.Add.ADDFILE(files(0)))
        Assert.Equal("That shortcut already exists.", UI.Answer())
        UI.Finish(added)
        ' The 20th path fills the bar without any box, so a plain Run is enough.
        UI.Run(Sub() F.Add.ADDFILE(files(19)))
        added = UI.Post(Sub() F.Add.ADDFILE(files(20)))
        Assert.Equal("You cannot add any more shortcuts.", UI.Answer())
        UI.Finish(added)
        Assert.Equal(files.Take(20), App.Lines(App.ListFile))
        UI.Run(Sub() Assert.Equal("20 / 20", F.Form1.count.Text))
    End Sub

    <Fact>
    Public Sub DroppedFilesAndFoldersAreAddedAndAMissingPathIsRefused()
        App.Start({})
        Dim file As String = App.TempFile("dropped.txt"), folder As String = App.TempDir("dropped")
        ' The middle path does not exist, and one real path sits on either side of it.
        Dim dropped As New DataObject(DataFormats.FileDrop, New String() {file, Path.Combine(App.Scratch, "nowhere"), folder})
        Dim drop = UI.Post(Sub() Raise(F.Form1, "OnDragDrop", New DragEventArgs(dropped, 0, 0, 0, DragDropEffects.All, DragDropEffects.All)))
        ' Only one box opens, for the missing path, and the folder after it is still added, so a
        ' refused path does not end the drop.
        Assert.Equal("The shortcut could not be added.", UI.Answer())
        UI.Finish(drop)
        Assert.Equal({file, folder}, App.Lines(App.ListFile))
    End Sub

    <Fact>
    Public Sub LeftClickOpensThePathAndHidesTheWindow()
        Dim marker As String = Path.Combine(App.Scratch, "launched")
        ' A shell script that only creates the marker file, so its start can be seen from the test
        ' thread.
        Dim script As String = App.TempFile("launch.sh", "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        ' The script is made executable so that it can be started directly by its path.
        Process.Start("chmod", "+x " & script).WaitForExit()
        App.Start({script})
        UI.Run(Sub()
                   ' With a one-item list B2 holds no path, so clicking it must leave the window
                   ' shown.
                   Raise(F.Form1.B2, "OnMouseClick", Click(MouseButtons.Left))
                   Assert.True(F.Form1.Visible)
                   Raise(F.Form1.B1, "OnMouseClick", Click(MouseButtons.Left))
                   Assert.False(F.Form1.Visible)
               End Sub)
        ' The script runs in its own process, so the test polls for the marker rather than
        ' checking for it at once.
        Assert.True(UI.WaitFor(Function() File.Exists(marker)))
    End Sub

    <Fact>
    Public Sub RightClickRemoveTakesThePathOffTheBar()
        Dim a As String = App.TempFile("a.txt"), b As String = App.TempFile("b.txt")
        App.Start({a, b})
        UI.Run(Sub()
                   ' The right click makes B1 the button the context menu acts on; Remove then
                   ' drops a, moves b into slot 1 and leaves B2 without an image.
                   Raise(F.Form1.B1, "OnMouseClick", Click(MouseButtons.Right))
                   F.Form1.RemoveToolStripMenuItem.PerformClick()
                   Assert.Equal({"", b}, F.Form1.shortcuts)
                   Assert.Equal("1 / 20", F.Form1.count.Text)
                   Assert.Null(F.Form1.B2.Image)
               End Sub)
        Assert.Equal({b}, App.Lines(App.ListFile))
    End Sub

    <Fact>
    Public Sub EditWindowRemovesSeveralAndMovesUpAndDown()
        Dim a As String = App.TempFile("a.txt"), b As String = App.TempFile("b.txt"), c As String = App.TempFile("c.txt"), d As String = App.TempFile("d.txt")
        App.Start({a, b, c, d})
        UI.Run(Sub()
                   Dim edit As ShortcutMan.G.RemoveShortcut = F.RemoveShortcut
                   edit.Show()
                   ' Each list entry reads as the file name, two spaces, a colon, two spaces and
                   ' then the full path.
                   Assert.Equal("b.txt  :  " & b, edit.Box.Items(1))
                   edit.Box.ClearSelected()
                   edit.Box.SelectedIndex = 1
                   edit.upb.PerformClick()
                   Assert.Equal("b.txt  :  " & b, edit.Box.SelectedItem)
                   ' b is now first, so a second move up leaves the order as it is.
                   edit.upb.PerformClick()
                   edit.Box.ClearSelected()
                   edit.Box.SelectedIndex = 3
                   ' d is last, so moving it down changes nothing; moving c down next swaps it
                   ' with d, which gives b, a, d, c, and the selection follows c.
                   edit.downb.PerformClick()
                   edit.Box.ClearSelected()
                   edit.Box.SelectedIndex = 2
                   edit.downb.PerformClick()
                   Assert.Equal({"", b, a, d, c}, F.Form1.shortcuts)
                   Assert.Equal("c.txt  :  " & c, edit.Box.SelectedItem)
                   edit.Box.ClearSelected()
                   edit.Box.SetSelected(0, True)
                   edit.Box.SetSelected(3, True)
                   ' Indexes 0 and 3 hold b and c, so removing both at once leaves a and d.
                   edit.removeb.PerformClick()
                   Assert.Equal({"", a, d}, F.Form1.shortcuts)
               End Sub)
        ' The bar gets a second before B3, which the removal left without a path, is checked for a
        ' cleared image.
        Threading.Thread.Sleep(1000)
        UI.Run(Sub() Assert.Null(F.Form1.B3.Image))
        Assert.Equal({a, d}, App.Lines(App.ListFile))
    End Sub

    <Fact>
    Public Sub OptionsApplySavesAndAppliesAtOnce()
        ' The Run key is created first so that the OpenSubKey calls below find it.
        Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()
        App.Start({})
        UI.Run(Sub()
                   F.Options.Show()
                   F.Options.startbox.Checked = True
                   F.Options.topbox.Checked = True
                   F.Options.opacitybar.Value = 80
                   F.Options.colorbox.SelectedItem = "Dark"
                   F.Options.horibox.Checked = True
                   F.Options.langbox.SelectedItem = "Portuguese"
               End Sub)
        Dim applied = UI.Post(Sub() F.Options.applyb.PerformClick())
        ' The confirmation is already in Portuguese, so the language chosen in this same apply
        ' takes effect at once.
        Assert.Equal("As suas configurações foram guardadas.", UI.Answer())
        UI.Finish(applied)
        ' The first two lines both read True after ticking start-up and top-most; then come the
        ' opacity percent, the colour as a KnownColor number, the orientation, the language code
        ' and a last flag that apply leaves False.
        Assert.Equal({"True", "True", "80", CInt(KnownColor.Black).ToString(), "horizontal", "PT", "False"}, App.Lines(App.ConfigFile))
        Using run As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            ' The entry's value is the path of the running executable.
            Assert.Equal(Application.ExecutablePath, run.GetValue("ShortcutMan.G"))
        End Using
        UI.Run(Sub()
                   Assert.True(F.Form1.TopMost)
                   Assert.Equal(0.8, F.Form1.Opacity, 2)
                   ' The horizontal layout changes the window's size at once, without a restart.
                   Assert.Equal(New Size(878, 110), F.Form1.Size)
                   Assert.Equal(Color.Black, F.Form1.B1.BackColor)
                   ' The Dark colour choice reaches the other forms too, which switch their text
                   ' to white.
                   Assert.Equal(Color.White, F.RemoveShortcut.ForeColor)
                   Assert.Equal(Color.White, F.Browse_Icon.ForeColor)
                   Assert.Equal("Ficheiro", F.Form1.menu_file.Text)
                   ' Reopening Options shows the saved values rather than the defaults.
                   F.Options.Show()
                   Assert.True(F.Options.horibox.Checked)
                   Assert.Equal(80, F.Options.opacitybar.Value)
                   ' Unticking start-up and applying again deletes the Run entry; the text of the
                   ' second box is not checked.
                   F.Options.startbox.Checked = False
               End Sub)
        applied = UI.Post(Sub() F.Options.applyb.PerformClick())
        UI.Answer()
        UI.Finish(applied)
        Using run As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            Assert.Null(run.GetValue("ShortcutMan.G"))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheFormattedTextInBothLanguages()
        App.Start({})
        UI.Run(Sub()
                   F.about.Show()
                   Dim box As RichTextBox = F.about.TextBox
                   Assert.StartsWith("---||---", box.Text)
                   box.Select(box.Text.IndexOf("Name:"), 5)
                   Assert.True(box.SelectionFont.Bold)
                   ' Setting the default instance to Nothing disposes it, so the next use builds a
                   ' new about form that reads the new LANG.
                   F.about = Nothing
                   F.Form1.LANG = "PT"
                   F.about.Show()
                   Assert.Equal("Acerca", F.about.Text)
                   Assert.Contains("Bugs e Sugestões", F.about.TextBox.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TrayShowsAndHidesTheWindowAndEachTipOnce()
        ' Only the first two tips are still unseen.
        App.Start({}, tips:={"trayshow.N", "drag&drop.N", "iconchange.Y", "remove.Y"})
        UI.Run(Sub()
                   Dim main As ShortcutMan.G.Form1 = F.Form1
                   ' The tray click handler is private, so it is invoked by reflection; while the
                   ' window is shown, a left click hides it.
                   main.GetType().GetMethod("_Icon_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {Nothing, Click(MouseButtons.Left)})
                   Assert.False(main.Visible)
               End Sub)
        ' Once the window is hidden, the tray icon carries traymenu; the test polls for this.
        Assert.True(UI.WaitFor(Function() F.Form1._Icon.ContextMenuStrip Is F.Form1.traymenu))
        Dim shown = UI.Post(Sub() F.Form1.ShowToolStripMenuItem.PerformClick())
        ' The first Show from the tray opens the tray tip, and the add item then opens the
        ' drag-and-drop tip.
        Assert.Contains("system tray icon", UI.Answer())
        UI.Finish(shown)
        Dim added = UI.Post(Sub() F.Form1.menu2_add.PerformClick())
        Assert.Contains("drag it into ShortcutMan.G", UI.Answer())
        UI.Finish(added)
        ' Both tips are now marked seen, so the tips file equals SeenTips.
        Assert.Equal(App.SeenTips, App.Lines(App.TipsFile))
        UI.Run(Sub()
                   Assert.True(F.Form1.Visible)
                   Assert.True(F.Add.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub WindowHidesWhenTheMouseLeavesUnlessAnotherWindowIsOpen()
        App.Start({})
        UI.Run(Sub()
                   F.about.Show()
                   ' The cursor is moved below and to the right of the window while about is open.
                   Cursor.Position = New Point(F.Form1.Right + 50, F.Form1.Bottom + 50)
               End Sub)
        ' False here means the window stayed shown for the whole seven seconds.
        Assert.False(UI.WaitFor(Function() Not F.Form1.Visible, 7))
        UI.Run(Sub() F.about.Close())
        ' With no other window open, the same cursor position hides the window within seven
        ' seconds.
        Assert.True(UI.WaitFor(Function() Not F.Form1.Visible, 7))
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndTheTrayIcon()
        App.Start({})
        UI.Run(Sub()
                   Dim main As ShortcutMan.G.Form1 = F.Form1
                   ' Exit disposes Form1 and also hides the tray icon, so no icon is left behind.
                   main.menu_exit.PerformClick()
                   Assert.True(main.IsDisposed)
                   Assert.False(main._Icon.Visible)
               End Sub)
    End Sub
End Class
