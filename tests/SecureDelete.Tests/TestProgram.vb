''' <summary>
''' Started by the tests as a process of its own, so that the command line is the test's: runs the
''' program's own start (My.Application) and, once the window is up, appends its type and listed
''' items to the file named by SECUREDELETE_TEST_OUT once it has closed it. With SECUREDELETE_TEST_PRO
''' set it first ticks the PRO option and closes the notice that this shows.
''' </summary>
Module TestProgram

    Sub Main(ByVal args() As String)
        AddHandler Application.Idle, AddressOf reportAndClose
        Dim app As New Global.SecureDelete.My.MyApplication
        app.Run(args)
    End Sub

    Sub reportAndClose(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler Application.Idle, AddressOf reportAndClose
        Dim form As Form = Application.OpenForms(0)
        Dim report As String = form.GetType.Name
        If TypeOf form Is SFDLT Then
            For Each itm As Object In DirectCast(form, SFDLT).CheckedListBox1.CheckedItems
                report = report + "|" + itm.ToString
            Next
            If Environment.GetEnvironmentVariable("SECUREDELETE_TEST_PRO") = "Y" Then
                Dim notice As String = "no notice"
                TestWindow.whenDialogOpens(Sub(dialog)
                                               notice = "notice shown"
                                               dialog.Close()
                                           End Sub)
                DirectCast(form, SFDLT).CheckBox4.Checked = True
                report = report + "|CheckBox4=" + CStr(DirectCast(form, SFDLT).CheckBox4.Checked) + "|" + notice
            End If
        End If
        ' closed first, so that what the window saves on closing is written when the report is
        form.Close()
        IO.File.AppendAllText(Environment.GetEnvironmentVariable("SECUREDELETE_TEST_OUT"), report + vbNewLine)
    End Sub

End Module
