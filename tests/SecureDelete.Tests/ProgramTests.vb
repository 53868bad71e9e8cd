Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts of the program: each runs TestProgram in a process of its own with a command line.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Runs TestProgram with args (as the user nobody when asUser is set and this is root) and waits
    ''' for lines reports; returns them.
    ''' </summary>
    Function runProgram(ByVal folder As String, ByVal lines As Integer, ByVal asUser As Boolean, ByVal ParamArray args() As String) As String()
        Dim outFile As String = IO.Path.Combine(folder, "out.txt")
        Dim home As String = IO.Path.Combine(folder, "home")
        IO.Directory.CreateDirectory(home)
        Dim program As String = AppDomain.CurrentDomain.BaseDirectory
        Dim info As New ProcessStartInfo("mono", "")
        If asUser And Environment.UserName = "root" Then
            ' nobody needs the program's folder, the test folder and the display's key, and writes only
            ' in the test folder and the home folder
            program = IO.Path.Combine(folder, "bin")
            My.Computer.FileSystem.CopyDirectory(AppDomain.CurrentDomain.BaseDirectory, program)
            Dim xauthority As String = Environment.GetEnvironmentVariable("XAUTHORITY")
            If xauthority IsNot Nothing Then
                IO.File.Copy(xauthority, IO.Path.Combine(folder, "xauth"))
                info.EnvironmentVariables("XAUTHORITY") = IO.Path.Combine(folder, "xauth")
            End If
            Shell("chmod -R a+rX """ + folder + """", AppWinStyle.Hide, True)
            Shell("chmod a+w """ + folder + """ """ + home + """", AppWinStyle.Hide, True)
            info.FileName = "runuser"
            info.Arguments = "-u nobody -- env HOME=""" + home + """ mono "
        End If
        info.Arguments += """" + IO.Path.Combine(program, "SecureDelete.Tests.exe") + """"
        For Each a As String In args
            info.Arguments += " """ + a + """"
        Next
        info.UseShellExecute = False
        info.EnvironmentVariables("HOME") = home
        info.EnvironmentVariables("SECUREDELETE_TEST_OUT") = outFile
        Process.Start(info).WaitForExit(60000)

        For wait As Integer = 1 To 120
            If IO.File.Exists(outFile) AndAlso IO.File.ReadAllLines(outFile).Length >= lines Then Exit For
            Thread.Sleep(500)
        Next
        Return IO.File.ReadAllLines(outFile)
    End Function

    <Fact>
    Public Sub CommandLineListsExistingItemsAndRefusesTheRest()
        Dim folder As String = TestWindow.newFolder()
        Dim fileA As String = TestWindow.newFile(folder, "a.txt", 10)
        Dim folderB As String = IO.Path.Combine(folder, "folderB")
        IO.Directory.CreateDirectory(folderB)

        Dim report() As String = runProgram(folder, 1, False, fileA, folderB, "abc", fileA, IO.Path.Combine(folder, "missing"))

        Assert.Equal("SFDLT|" + fileA + "|" + folderB, report(0))
    End Sub

    <Fact>
    Public Sub OfferArgumentOpensTheOfferInsteadOfTheMainWindow()
        Dim report() As String = runProgram(TestWindow.newFolder(), 1, False, "uf_form_offerpro")

        Assert.Equal("UF_FormOfferPro", report(0))
    End Sub

    <Fact>
    Public Sub ProOptionShowsTheNoticeStaysUncheckedAndOpensTheOffer()
        Dim folder As String = TestWindow.newFolder()
        Environment.SetEnvironmentVariable("SECUREDELETE_TEST_PRO", "Y")
        Dim report() As String = runProgram(folder, 2, False)
        Environment.SetEnvironmentVariable("SECUREDELETE_TEST_PRO", Nothing)

        Assert.Contains("SFDLT|CheckBox4=False|notice shown", report)
        Assert.Contains("UF_FormOfferPro", report)
    End Sub

    <Fact>
    Public Sub PlainUserAddingOutsideTheProfileRestartsWithEveryItem()
        Dim folder As String = TestWindow.newFolder()
        Dim fileA As String = TestWindow.newFile(folder, "a.txt", 10)
        ' a folder that a plain user may not rename, and a read-only file of the user's own
        Dim folderB As String = IO.Path.Combine(folder, "protected", "folderB")
        IO.Directory.CreateDirectory(folderB)
        Dim readOnlyFile As String = TestWindow.newFile(IO.Directory.CreateDirectory(IO.Path.Combine(folder, "home")).FullName, "read-only.txt", 10)
        IO.File.SetAttributes(readOnlyFile, IO.FileAttributes.ReadOnly)

        ' the first instance ends without a report; the restarted one lists them all from the basket
        Dim report() As String = runProgram(folder, 1, True, readOnlyFile, fileA, folderB)

        Assert.Equal({"SFDLT|" + readOnlyFile + "|" + fileA + "|" + folderB}, report)
        Assert.Contains("SwitchBasket=", IO.File.ReadAllLines(IO.Path.Combine(folder, "home", ".config", "sfdlt2021", "preferences.ini")))
    End Sub

End Class
