Imports System.Reflection

''' <summary>
''' What the tests share: temporary folders and files, the main window shown as the program shows
''' it, with its app data in a temporary folder, and a way to answer the dialogs it opens.
''' </summary>
Module TestWindow

    Function newFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "sdtest" + Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function newFile(ByVal folder As String, ByVal name As String, ByVal size As Integer) As String
        Dim path As String = IO.Path.Combine(folder, name)
        IO.File.WriteAllBytes(path, New Byte(size - 1) {})
        Return path
    End Function

    ''' <summary>
    ''' A fresh app-data folder, optional preferences, then SFDLT shown.
    ''' </summary>
    Function showMainWindow(ByVal ParamArray settings() As String) As SFDLT
        perAppOnly.Path_AppData = newFolder()
        UF.UActivated = False
        For Each setting As String In settings
            UF.prefsSave("Settings", setting.Split("="c)(0), setting.Split("="c)(1))
        Next
        Return showAgain()
    End Function

    ''' <summary>
    ''' A new SFDLT on the same app data, as the next start would be.
    ''' </summary>
    Function showAgain() As SFDLT
        Dim form As New SFDLT
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' The main window with items dropped on it, moved on to the options by Next.
    ''' </summary>
    Function showOptionsFor(ByVal items() As String, ByVal ParamArray settings() As String) As SFDLT
        Dim form As SFDLT = showMainWindow(settings)
        dropFiles(form, items)
        form.Button1.PerformClick()
        Return form
    End Function

    Function itemsOf(ByVal form As SFDLT) As String()
        Return form.CheckedListBox1.CheckedItems.Cast(Of Object).Select(Function(itm) itm.ToString).ToArray
    End Function

    ''' <summary>
    ''' Files dropped on the first panel, as the drag and drop hands them on.
    ''' </summary>
    Sub dropFiles(ByVal form As SFDLT, ByVal ParamArray paths() As String)
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        invoke(form.panel1dropfiles, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
    End Sub

    ''' <summary>
    ''' Calls a control's protected or the form's private member, as the event it stands for would.
    ''' </summary>
    Function invoke(ByVal target As Object, ByVal member As String, ByVal ParamArray args() As Object) As Object
        Dim method As MethodInfo = target.GetType.GetMethod(member, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Return method.Invoke(target, args)
    End Function

    ''' <summary>
    ''' A press and release of the left button on the middle of a link's text, where its TextAlign puts
    ''' it, through the LinkLabel's own mouse handling.
    ''' </summary>
    Sub clickLink(ByVal link As LinkLabel)
        Dim textWidth As Integer = TextRenderer.MeasureText(link.Text, link.Font).Width
        Dim x As Integer = textWidth \ 2
        If link.TextAlign.ToString.EndsWith("Center") Then x = link.Width \ 2
        If link.TextAlign.ToString.EndsWith("Right") Then x = link.Width - textWidth \ 2
        Dim press As New MouseEventArgs(MouseButtons.Left, 1, x, link.Height \ 2, 0)
        invoke(link, "OnMouseDown", press)
        invoke(link, "OnMouseUp", press)
    End Sub

    Function field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>
    ''' Once a dialog other than the main window is open, answer runs on it (the timer ticks inside
    ''' the dialog's own loop).
    ''' </summary>
    Sub whenDialogOpens(ByVal answer As Action(Of Form))
        Dim timer As New Timer
        timer.Interval = 200
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If Not TypeOf f Is SFDLT Then
                        timer.Stop()
                        answer(f)
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' The first control of type T inside parent, at any depth, whose text is text.
    ''' </summary>
    Function findControl(Of T As Control)(ByVal parent As Control, ByVal text As String) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso c.Text.Replace("&", "") = text Then Return DirectCast(c, T)
            Dim inner As T = findControl(Of T)(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

End Module
