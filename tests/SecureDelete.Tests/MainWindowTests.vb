''' <summary>
''' What a user does in the main window, driven through its own buttons and handlers.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartShowsTheFirstPanelTranslatedWithSettingsAndPosition()
        ' The preference lines passed here are expected back as the window's state: AutoExit=Y as
        ' CheckBox6 ticked, and RememberWinPosition=Y with X and Y as the window's place, which
        ' survives because UF_applySinterface centres the window before Load and Load may then
        ' move it.
        Dim form As SFDLT = TestWindow.showMainWindow("AutoExit=Y", "RememberWinPosition=Y", "X=50", "Y=40")

        Assert.True(form.panel1dropfiles.Visible)
        Assert.False(form.panel3options.Visible)
        Assert.Equal("Add File...", form.Button6.Text)
        Assert.Equal("Options", form.h2x.Text)
        Assert.Equal(16, form.Icon.Width)
        Assert.Equal(New Size(24, 11), form.PictureBox7.Image.Size)
        Assert.True(form.CheckBox6.Checked)
        Assert.Equal(New Point(50, 40), form.Location)
        form.Close()
    End Sub

    <Fact>
    Public Sub AddFileListsTheChosenFile()
        Dim folder As String = TestWindow.newFolder()
        Dim file As String = TestWindow.newFile(folder, "chosen.txt", 10)
        ' the dialog opens on the desktop, here the file's folder: on a folder with images, Mono's
        ' dialog makes their previews on a thread that can deadlock with its Open button
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", folder)
        Dim form As SFDLT = TestWindow.showMainWindow()
        ' The dialog's answer is registered before Button6 is clicked, since that click is what
        ' opens the dialog.
        TestWindow.whenDialogOpens(Sub(dialog)
                                       TestWindow.findControl(Of ComboBox)(dialog, "").Text = file
                                       TestWindow.findControl(Of Button)(dialog, "Open").PerformClick()
                                   End Sub)
        form.Button6.PerformClick()
        ' The desktop variable is cleared at once so later tests get the usual dialog start
        ' folder.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)

        Assert.Equal({file}, TestWindow.itemsOf(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub AddFolderRefusalShowsOnTheRedLink()
        Dim form As SFDLT = TestWindow.showMainWindow()
        ' the dialog starts at "C:\", a path too short to add
        TestWindow.whenDialogOpens(Sub(dialog) TestWindow.findControl(Of Button)(dialog, "OK").PerformClick())
        ' With the folder dialog confirmed at its start, the refused path is expected in
        ' someItemsUnavailable, each reason followed by two line breaks.
        form.Button4.PerformClick()

        Assert.True(form.LinkLabel3.Visible)
        Assert.Equal("Path too short, not added: C:\" + vbNewLine + vbNewLine, TestWindow.field(form, "someItemsUnavailable"))
        form.Close()
    End Sub

    <Fact>
    Public Sub DropListsFilesAndLightsTheLinkForRefusedOnes()
        Dim file As String = TestWindow.newFile(TestWindow.newFolder(), "dropped.txt", 10)
        Dim form As SFDLT = TestWindow.showMainWindow()
        ' The same file is dropped twice: it is listed once, and the refused duplicate alone is
        ' enough to show LinkLabel3.
        TestWindow.dropFiles(form, file, file)

        Assert.Equal({file}, TestWindow.itemsOf(form))
        Assert.True(form.LinkLabel3.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub NextOpensTheOptionsAndBackTheList()
        Dim form As SFDLT = TestWindow.showOptionsFor({TestWindow.newFile(TestWindow.newFolder(), "a.txt", 10)})
        Assert.True(form.panel3options.Visible)
        Assert.False(form.panel1dropfiles.Visible)
        ' Both panels stand at one place because UF_applySinterface moves every styled panel to
        ' the first panel's location.
        Assert.Equal(form.panel1dropfiles.Location, form.panel3options.Location)

        form.Button5.PerformClick()
        Assert.True(form.panel1dropfiles.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub OptionsSavedAtDeletionAreLoadedAtTheNextStart()
        Dim form As SFDLT = TestWindow.showOptionsFor({TestWindow.newFile(TestWindow.newFolder(), "a.txt", 10)})
        form.CheckBox1.Checked = True
        form.CheckBox7.Checked = True
        ' Button2 starts the deletion, and the ticked boxes are expected in the preferences
        ' afterwards, so showAgain must show them again while CheckBox2, never ticked, stays off.
        form.Button2.PerformClick()
        form.Close()

        form = TestWindow.showAgain()
        Assert.True(form.CheckBox1.Checked)
        Assert.True(form.CheckBox7.Checked)
        Assert.False(form.CheckBox2.Checked)
        form.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesFilesAndFolderTreesAndReportsTheTotal()
        Dim folder As String = TestWindow.newFolder()
        Dim file As String = TestWindow.newFile(folder, "a.txt", 1000)
        Dim tree As String = IO.Path.Combine(folder, "tree")
        Dim subfolder As String = IO.Path.Combine(tree, "sub")
        IO.Directory.CreateDirectory(subfolder)
        Dim inTree As String = TestWindow.newFile(tree, "b.bin", 3000)
        Dim inSub As String = TestWindow.newFile(subfolder, "c.bin", 50)
        ' All four extra steps are on, so files are renamed, redated, sprinkled and emptied before
        ' deletion, which is why the total below adds path lengths to the 4050 bytes of content.
        Dim form As SFDLT = TestWindow.showOptionsFor({file, tree}, "RenameToRandomNameBeforeDelete=Y", "ChangeFileDatesToPast=Y", "WriteRandomCharactersToRandomPlaces=Y", "EmptyFileContentAfterOverwrite=Y")
        form.Button2.PerformClick()

        Assert.False(IO.File.Exists(file))
        Assert.False(IO.Directory.Exists(tree))
        Assert.Empty(IO.Directory.GetFileSystemEntries(folder))
        ' sizes read before deletion, plus the path lengths that renaming keeps
        Dim total As Long = 1000 + 3000 + 50 + Len(file) + Len(inTree) + Len(inSub) + Len(subfolder) + Len(tree)
        Assert.True(form.panel5done.Visible)
        ' The bracketed count is 3, the number of files, although only two items were listed.
        Assert.Equal("Done." + vbNewLine + "Totally deleted: " + form.giveNiceNumber(total) + " (3)", form.reportText.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub CancelNoStopsAndYesGoesOnSpeedy()
        For Each answer As String In {"No", "Yes"}
            Dim file As String = TestWindow.newFile(TestWindow.newFolder(), "a.txt", 1000)
            Dim form As SFDLT = TestWindow.showOptionsFor({file}, "WriteRandomCharactersToRandomPlaces=Y")
            ' Cancel is clicked at the first pause of the deletion, the question answered in its dialog
            Dim cancel As New Timer
            ' A one-millisecond timer can only tick while the deletion lets the window process
            ' messages, so its first tick falls in the deletion's first pause.
            cancel.Interval = 1
            AddHandler cancel.Tick, Sub()
                                        ' The timer stops itself first so the cancel is clicked
                                        ' only once.
                                        cancel.Stop()
                                        ' The answer is registered before LinkLabel4 is clicked,
                                        ' because that click asks the question.
                                        TestWindow.whenDialogOpens(Sub(dialog) TestWindow.findControl(Of Button)(dialog, answer).PerformClick())
                                        TestWindow.clickLink(form.LinkLabel4)
                                    End Sub
            cancel.Start()
            Threading.Thread.Sleep(50)
            form.Button2.PerformClick()

            If answer = "No" Then
                Assert.True(IO.File.Exists(file))
                Assert.Equal("Interrupted !!!", form.reportText.Text)
            Else
                Assert.False(IO.File.Exists(file))
                Assert.EndsWith(vbNewLine + "You have chosen speedy deletion.", form.reportText.Text)
            End If
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub AutoExitClosesAfterAnErrorFreeRunAndExitCloses()
        Dim form As SFDLT = TestWindow.showOptionsFor({TestWindow.newFile(TestWindow.newFolder(), "a.txt", 10)})
        form.CheckBox6.Checked = True
        form.Button2.PerformClick()
        Assert.True(form.IsDisposed)

        form = TestWindow.showOptionsFor({TestWindow.newFile(TestWindow.newFolder(), "a.txt", 10)})
        form.Button2.PerformClick()
        Assert.True(form.panel5done.Visible)
        form.Button3.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ProLinkFollowsTheLicence()
        Dim form As SFDLT = TestWindow.showMainWindow()
        ' LinkLabel6 sits inside panel5done, and a WinForms control reads as visible only while
        ' its parent is shown, so the panel is shown before the link is checked.
        UF_InterfaceS.panelSShow(form.panel5done, form, True, True)
        Assert.True(form.LinkLabel6.Visible)
        Assert.StartsWith("Get PRO", form.LinkLabel6.Text)
        form.Close()

        ' UActivated is shared module state, read when the window is built, so it is set only
        ' around showAgain and reset at once for the tests that follow.
        UF.UActivated = True
        form = TestWindow.showAgain()
        UF.UActivated = False
        UF_InterfaceS.panelSShow(form.panel5done, form, True, True)
        Assert.False(form.LinkLabel6.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub ProDeletionRunsTheBundledUtilityBehindTheLicence()
        Dim folder As String = TestWindow.newFolder()
        Dim file As String = TestWindow.newFile(folder, "a.txt", 5000)
        Dim tree As String = IO.Path.Combine(folder, "tree")
        IO.Directory.CreateDirectory(IO.Path.Combine(tree, "sub"))
        ' At 70000 bytes this file is bigger than the utility's 65536-byte buffer, so each pass
        ' writes it in two chunks, 65536 and then 4464 bytes.
        TestWindow.newFile(IO.Path.Combine(tree, "sub"), "b.bin", 70000)
        Dim form As SFDLT = TestWindow.showOptionsFor({file, tree})
        ' a program that deletes nothing, left at the utility's path before the run, is not run
        Dim utility As String = TestWindow.field(form, "dllModule")
        IO.File.WriteAllText(utility, "#!/bin/sh" + vbLf)
        Shell("chmod +x """ + utility.Replace("\", "/") + """", AppWinStyle.Hide, True)
        UF.UActivated = True
        form.CheckBox4.Checked = True
        ' With the licence on and CheckBox4 ticked, the run goes through the bundled utility with
        ' two passes.
        form.NumericUpDown1.Value = 2
        form.Button2.PerformClick()
        UF.UActivated = False

        Assert.Empty(IO.Directory.GetFileSystemEntries(folder))
        ' A PRO run reports only "Done.", without the total shown by the plain deletion.
        Assert.Equal("Done.", form.reportText.Text)
        Assert.True(IO.File.Exists(utility))
        form.Close()
        ' The utility still exists after the run and is expected to be gone once the window
        ' closes.
        Assert.False(IO.File.Exists(utility))
    End Sub

End Class
