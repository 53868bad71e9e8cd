''' <summary>
''' The rules that the main window rests on: what is refused, the preferences, the numbers shown, the deletion
''' steps and the error report.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub AddItemRefusesShortDuplicateAndBusyPathsAndDropsMissingOnes()
        Dim folder As String = TestWindow.newFolder()
        Dim file As String = TestWindow.newFile(folder, "a.txt", 10)
        Dim busy As String = TestWindow.newFile(folder, "busy.txt", 10)
        Dim form As SFDLT = TestWindow.showMainWindow()
        ' FileShare.None keeps busy.txt locked during the drop, so the window's exclusive open of
        ' it fails.
        Using IO.File.Open(busy, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            TestWindow.dropFiles(form, "abc", file, file, busy, IO.Path.Combine(folder, "missing"), folder)
        End Using

        ' Only the first copy of the file and the folder are kept; the short path, the duplicate
        ' and the busy file are refused, and the missing path is dropped silently.
        Assert.Equal({file, folder}, TestWindow.itemsOf(form))
        Dim reasons() As String = Split(TestWindow.field(form, "someItemsUnavailable"), vbNewLine + vbNewLine)
        Assert.Equal("Path too short, not added: abc", reasons(0))
        Assert.Equal("Already in the list: " + file, reasons(1))
        Assert.StartsWith("In use, not added: Cannot be opened exclusively: ", reasons(2))
        Assert.EndsWith(" " + busy, reasons(2))
        ' The fourth part is empty because every reason ends with two line breaks and the missing
        ' path adds no reason of its own.
        Assert.Equal("", reasons(3))
        form.Close()
    End Sub

    <Fact>
    Public Sub PreferencesKeepEachKeyInItsSection()
        ' The data folder does not exist yet, so the first read falls back to the default and
        ' prefsSave must create the folder.
        perAppOnly.Path_AppData = IO.Path.Combine(TestWindow.newFolder(), "not yet made")
        Assert.Equal("none", UF.prefsGet_String("Settings", "X", "none"))

        UF.prefsSave("Settings", "X", "1")
        UF.prefsSave("Settings", "XY", "2")
        UF.prefsSave("Basket", "X", "a|b|")
        ' Saving X again replaces its line where it stands, since "X=" never matches "XY=2", and
        ' the [Basket] section added in between is left alone.
        UF.prefsSave("Settings", "X", "3")

        Assert.Equal("3", UF.prefsGet_String("Settings", "X", ""))
        Assert.Equal(2, UF.prefsGet_Integer("Settings", "XY", 0))
        Assert.Equal("a|b|", UF.prefsGet_String("Basket", "X", ""))
        ' "a|b|" is not numeric, so prefsGet_Integer gives the default, 7, as it does for the
        ' missing key Y.
        Assert.Equal(7, UF.prefsGet_Integer("Basket", "X", 7))
        Assert.Equal(7, UF.prefsGet_Integer("Basket", "Y", 7))
    End Sub

    <Fact>
    Public Sub NiceNumbersGroupThousandsWithoutLeadingSpaces()
        Dim form As New SFDLT
        Assert.Equal("0", form.giveNiceNumber(0))
        ' A negative count shows as "0".
        Assert.Equal("0", form.giveNiceNumber(-5))
        Assert.Equal("5", form.giveNiceNumber(5))
        Assert.Equal("1 234", form.giveNiceNumber(1234))
        Assert.Equal("12 345 678", form.giveNiceNumber(12345678))
    End Sub

    <Fact>
    Public Sub RandomWritesReplaceOneByteInTwentyWithLetters()
        Dim file As String = TestWindow.newFile(TestWindow.newFolder(), "a.bin", 1000)
        Dim form As SFDLT = TestWindow.showMainWindow()
        Assert.Equal("", form.randomWriteToFile(file))

        Dim bytes() As Byte = IO.File.ReadAllBytes(file)
        ' Of 1000 bytes, 49 are expected to be letters or "@" (positions 20, 40 through 980), and
        ' position 0 and every other byte must still read 0.
        For x As Integer = 0 To 999
            If x Mod 20 = 0 And x > 0 Then
                Assert.InRange(bytes(x), CByte(64), CByte(90))
            Else
                Assert.Equal(CByte(0), bytes(x))
            End If
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub ErrorsAreReportedPerItemAndKeepTheWindowOpen()
        Dim folder As String = TestWindow.newFolder()
        Dim busy As String = TestWindow.newFile(folder, "busy.txt", 10)
        ' a subfolder that links back to its folder lists the folder's file again, gone once deleted
        Dim linked As String = IO.Path.Combine(TestWindow.newFolder(), "linked")
        IO.Directory.CreateDirectory(IO.Path.Combine(linked, "sub"))
        TestWindow.newFile(linked, "a.txt", 10)
        Shell("ln -s """ + linked + """ """ + IO.Path.Combine(linked, "sub", "up") + """", AppWinStyle.Hide, True)
        ' AutoExit=Y is on, so the window staying open below shows that the errors stop the
        ' automatic exit.
        Dim form As SFDLT = TestWindow.showOptionsFor({folder, linked}, "AutoExit=Y")
        Using IO.File.Open(busy, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            form.Button2.PerformClick()
        End Using

        Assert.False(form.IsDisposed)
        Assert.True(form.panel5done.Visible)
        Assert.Equal("Finished with errors, see below.", form.reportText.Text)
        Assert.StartsWith(busy + " - Cannot be opened exclusively: ", form.TextBox1.Text)
        Assert.Contains(vbNewLine + linked + " - ", form.TextBox1.Text)
        ' The linked folder survives because its deletion fails and is reported in TextBox1 after
        ' the busy file.
        Assert.True(IO.Directory.Exists(linked))
        form.Close()
    End Sub

End Class
