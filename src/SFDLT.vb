' Runs a wizard-style form that collects files and folders and then erases them, either with
' in-process routines or, when the overwrite option is ticked, with an external command-line
' utility written to a temp path. Items arrive from the file and folder dialogs, drag and drop,
' the command line, or a basket saved in preferences before an elevated restart. All of these go
' through addItem4Cleaning_checkAdminPrivs, which records rejected items in someItemsUnavailable.
' Button2_Click saves the options to preferences first, because deleteFileX and deleteFolderX read
' the options back from preferences, not from the checkboxes. The cancel link sets
' flagOfInterruption or flagOfSpeedyDeletion while DoEvents pumps messages, and the deletion loops
' poll these flags.
Imports System.Threading
Imports System.Threading.Thread
Imports System.IO
Imports System.IO.Path
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Security.Permissions
Imports System.Management
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Form state lives in class fields shared by the event handlers, because the whole deletion runs
''' on the UI thread and is interleaved only through DoEvents.
''' </summary>
Public Class SFDLT


    'drop shadow around the borderless form
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Starting from the base CreateParams keeps the window styles the form already builds,
            ' and the OR adds only the shadow class bit.
            Dim cs As CreateParams = MyBase.CreateParams
            cs.ClassStyle = cs.ClassStyle Or CS_DROPSHADOW
            Return cs
        End Get
    End Property
    ''' <summary>
    ''' A Win32 class-style bit read by CreateParams; it takes effect when the window handle is
    ''' created.
    ''' </summary>
    Const CS_DROPSHADOW As Integer = &H20000

    ''' <summary>
    ''' While this is True, any CheckedChanged handler that reaches pro_option_checked returns at
    ''' once, so code can set a checkbox without triggering the revert and the message.
    ''' </summary>
    Dim ignoredCheckChanges As Boolean 'param- e.g. propagating change of checkbox state to checkbox state user/ui
    ''' <summary>
    ''' Accumulates a translated reason and the path for each rejected item in an add batch. Callers
    ''' reset it to empty before each batch, and someItemsWereNotAddedNotice shows LinkLabel3 when
    ''' it is not empty.
    ''' </summary>
    Dim someItemsUnavailable As String
    ''' <summary>
    ''' Set when an item needs elevation. Once True within a batch, the busy checks for later items
    ''' are skipped, and the batch ends in saveSwitchBasket_RestartAsAdmin.
    ''' </summary>
    Dim restartAsAdmin As Boolean = False
    ''' <summary>
    ''' Set from the cancel link; the deletion loops and helpers test it and return early, leaving
    ''' the remaining items untouched.
    ''' </summary>
    Dim flagOfInterruption As Boolean = False
    ''' <summary>
    ''' When set, deleteFileX skips the random-write and overwrite steps, writers already running
    ''' stop early, and the final report gains an extra line.
    ''' </summary>
    Dim flagOfSpeedyDeletion As Boolean = False

    ''' <summary>
    ''' Running totals shown in the done report when the external utility is not used; deletedBytes
    ''' adds file sizes plus path lengths in characters.
    ''' </summary>
    Dim deletedBytes As Long = 0
    Dim deletedFiles As Long = 0
    Dim deletionStarted As Long = 0
    ''' <summary>
    ''' The external utility's process while it runs, kept at class level so FormClosing can kill it
    ''' as well as PROdeletion.
    ''' </summary>
    Dim pr As Process = Nothing

    ''' <summary>
    ''' Collects the utility's standard output line by line; PROdeletion searches it for the
    ''' deleted-count text to judge success.
    ''' </summary>
    Dim reportSD As String = ""
    ''' <summary>
    ''' One path for all items; a fresh copy of the template is written there for each one.
    ''' </summary>
    Dim dllModule As String = UF.Path_AppDataTemp + "\" + "$HUS82S.tmp"


    ''' <summary>
    ''' Fills the captions from the translation table by numeric key and loads the promo image from
    ''' the install folder; Image.FromFile throws if pro.png is missing.
    ''' </summary>
    Private Sub load_translations()
        Button6.Text = UF.getTranslationApp("2")  'Add File...
        Button4.Text = UF.getTranslationApp("3")  'Add Folder...
        Button1.Text = UF.getTranslationApp("5")  'Next...
        Button5.Text = UF.getTranslationApp("40")  'back
        Label1.Text = UF.getTranslationApp("6") 'review
        LinkLabel3.Text = UF.getTranslationApp("7")
        Label7.Text = UF.getTranslationApp("29") 'drag files here
        Label7.ForeColor = Color.Gray

        Button2.Text = UF.getTranslationApp("9")  'delete
        CheckBox1.Text = UF.getTranslationApp("10") '.RenameToRandomNameBeforeDelete"
        CheckBox2.Text = UF.getTranslationApp("11")  '.ChangeFileDatesToPast"
        CheckBox3.Text = UF.getTranslationApp("12")  '.WriteRandomCharactersToRandomPlaces"
        CheckBox4.Text = UF.getTranslationApp("13")  '.OverwriteContent"
        CheckBox5.Text = UF.getTranslationApp("14")  '.EmptyFileContentAfterOverwrite"
        Label2.Text = UF.getTranslationApp("45") 'how many times to replace existing data in file
        Label3.Text = UF.getTranslationApp("46") 'writes 1/3 of file with random characters
        CheckBox6.Text = UF.getTranslationApp("16")
        CheckBox7.Text = UF.getTranslationApp("47")

        LinkLabel4.Text = UF.getTranslationApp("19")
        Button3.Text = UF.getTranslationApp("21") 'exit

        h1x.Text = UF.getTranslationApp("1") 'review
        h2x.Text = UF.getTranslationApp("8") 'review
        h3x.Text = UF.getTranslationApp("18") 'review
        h4x.Text = UF.getTranslationApp("20") 'review


        PictureBox7.Image = Drawing.Image.FromFile(IO.Path.Combine(UF.Path_ProgramFiles_AppOnly, "pro.png"))
    End Sub

    ''' <summary>
    ''' The saved X and Y are applied on the next load only when RememberWinPosition is "Y" and the
    ''' point fits the screen.
    ''' </summary>
    Private Sub SFDLT_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'remember where window was located when closing and \/ respect it on next launch
        UF.prefsSave("Settings", "X", Me.Location.X.ToString)
        UF.prefsSave("Settings", "Y", Me.Location.Y.ToString)

        Try
            ' pr may point to a process that has already exited or been disposed, so Kill can
            ' throw; that error is ignored.
            If pr IsNot Nothing Then pr.Kill()
        Catch exc As Exception
            'nothing to report here
        End Try

        ' Removes the temp copy of the utility that PROdeletion writes for each item.
        UF.KillFileIfExists(dllModule)

        UF.mPulse()
    End Sub

    ''' <summary>
    ''' Order on load: apply styling, re-add any basket left by an elevated restart, add
    ''' command-line items, then translations, settings and the first panel.
    ''' </summary>
    Private Sub Launcher_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        UF_InterfaceS.UF_applySinterface(Me, True, "", True, True, True, PanelNAVIGATOR, panel1dropfiles, panel3options, panel4deleting, panel5done)
        Me.Icon = My.Resources.icon
        UF_InterfaceS.applyStyle2button(Button1)
        UF_InterfaceS.applyStyle2button(Button2)
        UF_InterfaceS.applyStyle2button(Button3)

        ' A non-empty basket means an earlier instance saved its list and restarted elevated; it
        ' is cleared at once so a later normal start does not add the items again.
        Dim SwitchBasket As String = UF.prefsGet_String("Basket", "SwitchBasket", "")
        If Len(SwitchBasket) > 0 Then
            UF.prefsSave("Basket", "SwitchBasket", "")

            ' Example: "C:\a.txt|D:\b|" splits into two paths and a trailing empty string, which
            ' the length check skips.
            For Each itm2add As String In SwitchBasket.Split("|"c)
                If Len(itm2add) > 0 Then addItem4Cleaning_checkAdminPrivs(itm2add)
            Next
        End If


        'just add items from command line, validate/ \ just those going to be addded and if restart is necessarry... then restart
        Dim args() As String = Environment.GetCommandLineArgs
        ' Element 0 is the executable path, so a count of 1 means no items were passed.
        If args.Count = 1 Then
            'do nothing (no args - just normal execution)
        Else
            restartAsAdmin = False
            someItemsUnavailable = ""
            For X As Integer = 1 To args.Count - 1 'process only 2nd+ argument (e.g. shell exetnion stuff)
                addItem4Cleaning_checkAdminPrivs(args(X))
            Next
            someItemsWereNotAddedNotice()

            ' A restart triggered by command-line items also goes through the basket, so the
            ' elevated instance adds them again and checks them again.
            If restartAsAdmin = True Then
                saveSwitchBasket_RestartAsAdmin()
            End If
        End If

        load_translations()

        'general deinit
        LinkLabel3.Visible = False

        'load other settings from preference file :)
        load_settings()

        UF.funProMessages_Initialize(LinkLabel6, Nothing, Nothing)

        UF_InterfaceS.panelSHideAll()
        UF_InterfaceS.panelSShow(panel1dropfiles, Me, True, True)

        'self-position center of screen / or reposition depending on remembered location
        If UF.prefsGet_String("Settings", "RememberWinPosition", "") = "Y" Then
            ' Applied only when the point lies strictly inside the primary working area with both
            ' coordinates above 0. For example, on a 1920-wide area with an 800-wide form, X must
            ' be 1 to 1119.
            Dim x As Integer = UF.prefsGet_Integer("Settings", "X", 0)
            Dim y As Integer = UF.prefsGet_Integer("Settings", "Y", 0)
            If x < (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) And y < (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) And x > 0 And y > 0 Then
                Try
                    Me.Location = New Point(x, y)
                Catch exc As Exception
                    'just center form (below)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any non-empty stored value turns an option on, which matches save_settings writing either
    ''' "Y" or "".
    ''' </summary>
    Private Sub load_settings()
        Dim util As String

        ' The flag stops CheckBox4_CheckedChanged from treating this programmatic change as a user
        ' click.
        ignoredCheckChanges = True
        ' OverwriteContent is restored only for an activated copy; otherwise the box starts
        ' unchecked.
        If UF.prefsGet_String("Settings", "OverwriteContent", "") = "Y" And UF.UActivated Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If
        ignoredCheckChanges = False

        util = UF.prefsGet_String("Settings", "RememberWinPosition", "")
        If util.Length = 0 Then
            CheckBox7.Checked = False
        Else
            CheckBox7.Checked = True
        End If

        util = UF.prefsGet_String("Settings", "AutoExit", "")
        If util.Length = 0 Then
            CheckBox6.Checked = False
        Else
            CheckBox6.Checked = True
        End If

        util = UF.prefsGet_String("Settings", "RenameToRandomNameBeforeDelete", "")
        If util.Length = 0 Then
            CheckBox1.Checked = False
        Else
            CheckBox1.Checked = True
        End If

        util = UF.prefsGet_String("Settings", "ChangeFileDatesToPast", "")
        If util.Length = 0 Then
            CheckBox2.Checked = False
        Else
            CheckBox2.Checked = True
        End If

        util = UF.prefsGet_String("Settings", "WriteRandomCharactersToRandomPlaces", "")
        If util.Length = 0 Then
            CheckBox3.Checked = False
        Else
            CheckBox3.Checked = True
        End If

        util = UF.prefsGet_String("Settings", "EmptyFileContentAfterOverwrite", "")
        If util.Length = 0 Then
            CheckBox5.Checked = False
        Else
            CheckBox5.Checked = True
        End If


        ' For a copy that is not activated, the pass count is forced to 0 and locked. An activated
        ' copy restores the saved count, defaulting to 1.
        If UF.UActivated = False Then
            NumericUpDown1.Minimum = 0
            NumericUpDown1.Value = 0
            NumericUpDown1.Enabled = False
        Else
            NumericUpDown1.Value = UF.prefsGet_Integer("Settings", "Passes", 1)
            NumericUpDown1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes each option as "Y" or "". deleteFileX and deleteFolderX read these keys back, so this
    ''' must run before any deletion starts.
    ''' </summary>
    Private Sub save_settings()
        If CheckBox7.Checked Then
            UF.prefsSave("Settings", "RememberWinPosition", "Y")
        Else
            UF.prefsSave("Settings", "RememberWinPosition", "")
        End If

        If CheckBox6.Checked Then
            UF.prefsSave("Settings", "AutoExit", "Y")
        Else
            UF.prefsSave("Settings", "AutoExit", "")
        End If

        If CheckBox5.Checked Then
            UF.prefsSave("Settings", "EmptyFileContentAfterOverwrite", "Y")
        Else
            UF.prefsSave("Settings", "EmptyFileContentAfterOverwrite", "")
        End If
        If CheckBox3.Checked Then
            UF.prefsSave("Settings", "WriteRandomCharactersToRandomPlaces", "Y")
        Else
            UF.prefsSave("Settings", "WriteRandomCharactersToRandomPlaces", "")
        End If
        If CheckBox2.Checked Then
            UF.prefsSave("Settings", "ChangeFileDatesToPast", "Y")
        Else
            UF.prefsSave("Settings", "ChangeFileDatesToPast", "")
        End If
        If CheckBox1.Checked Then
            UF.prefsSave("Settings", "RenameToRandomNameBeforeDelete", "Y")
        Else
            UF.prefsSave("Settings", "RenameToRandomNameBeforeDelete", "")
        End If
        ' OverwriteContent also requires activation, so a copy that is not activated stores ""
        ' here whatever the box shows.
        If CheckBox4.Checked And UF.UActivated Then
            UF.prefsSave("Settings", "OverwriteContent", "Y")
        Else
            UF.prefsSave("Settings", "OverwriteContent", "")
        End If

        ' For a copy that is not activated, the previously saved pass count is left as it was.
        If UF.UActivated Then
            UF.prefsSave("Settings", "Passes", NumericUpDown1.Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Returns True with no side effect when the copy is activated or changes are being ignored.
    ''' Otherwise it resets the checkbox under the ignore flag; the reset raises CheckedChanged
    ''' again, and the flag makes that nested call return. It then shows the pro-only message,
    ''' launches this executable with the offer switch, and returns False.
    ''' </summary>
    Private Function pro_option_checked(proCheckbox As Object, defaultNonProState As Boolean) As Boolean
        If UF.UActivated Then Return True

        If Me.ignoredCheckChanges Then Return True

        Me.ignoredCheckChanges = True

        If Not proCheckbox Is Nothing Then proCheckbox.Checked = defaultNonProState

        Me.ignoredCheckChanges = False

        '"this function is a PRO feature"
        MsgBox(UF.getTranslationApp("22"), MsgBoxStyle.Information, perAppOnly.SoftwareTitle)

        'give a hint player that he's nonPRO VERSION - show offer form 
        System.Diagnostics.Process.Start(Application.ExecutablePath, "uf_form_offerpro")


        Return False
    End Function

    ''' <summary>
    ''' Goes back from the options page to the drop page; the list of items is kept.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        UF_InterfaceS.panelSHideAll()
        UF_InterfaceS.panelSShow(panel1dropfiles, Me, True, True)
    End Sub

    ''' <summary>
    ''' Only toggles the link; the collected text is shown when the link is clicked.
    ''' </summary>
    Private Sub someItemsWereNotAddedNotice()
        If Len(someItemsUnavailable) > 0 Then
            LinkLabel3.Visible = True
        Else
            LinkLabel3.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Validates one path and adds it, ticked, to the list. A rejection (length under 4, duplicate,
    ''' or in use) appends a reason to someItemsUnavailable. Paths that exist as neither file nor
    ''' folder are dropped without a reason.
    ''' </summary>
    Private Sub addItem4Cleaning_checkAdminPrivs(ByVal a As String)
        Dim disksROOT As String
        Dim busy As String

        ' Rejects very short paths, such as the drive root "C:\", which has 3 characters.
        If Len(a) < 4 Then
            someItemsUnavailable = someItemsUnavailable + UF.getTranslationApp("23") + " " + a + vbNewLine + vbNewLine
            Exit Sub
        End If

        ' The comparison is exact text, so "C:\A" and "c:\a" can both end up in the list.
        For Each itm As Object In CheckedListBox1.Items 'check for duplicates
            If itm.ToString = a Then
                someItemsUnavailable = someItemsUnavailable + UF.getTranslationApp("24") + " " + a + vbNewLine + vbNewLine
                Exit Sub
            End If
        Next

        ' LCase on both sides makes the containment test below case-insensitive.
        disksROOT = LCase(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))

        If LCase(a).IndexOf(disksROOT) = -1 And LCase(Mid(a, 1, 1)) = LCase(Mid(disksROOT, 1, 1)) Then 'people will have different user names thus for the same start diskdrive letter...
            If Not UF.IsRunningAsAdministrator Then restartAsAdmin = True 'IF user added something outside the root user path/folder 
        End If

        'check if not inuse
        ' Once a restart is needed, the elevated instance checks every item as it adds it again.
        If UF.CheckFile(a) And Not restartAsAdmin Then
            busy = IsFileBusy(a)
            If Len(busy) > 0 Then
                someItemsUnavailable = someItemsUnavailable + UF.getTranslationApp("25") + " " + busy + " " + a + vbNewLine + vbNewLine
                Exit Sub
            End If
        End If
        '\/ same for folders
        If UF.CheckFolder(a) And Not restartAsAdmin Then
            busy = IsFolderBusy(a)
            If Len(busy) > 0 Then
                someItemsUnavailable = someItemsUnavailable + UF.getTranslationApp("25") + " " + busy + " " + a + vbNewLine + vbNewLine
                Exit Sub
            End If
        End If


        ' Existence alone decides the add. Items that need the restart are still added here, so
        ' the basket saved for the restart includes them.
        If UF.CheckFile(a) Or UF.CheckFolder(a) Then
            CheckedListBox1.Visible = True
            CheckedListBox1.Items.Add(a, True)

            Label1.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' The link hides after showing the reasons, but the text stays until the next batch resets it.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        MsgBox(someItemsUnavailable, MsgBoxStyle.Exclamation, perAppOnly.SoftwareTitle)
        LinkLabel3.Visible = False
    End Sub

    ''' <summary>
    ''' All selected files are validated as one batch, so a single restart covers every item that
    ''' needs it.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        openFileDialog1.Filter = "All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True
        openFileDialog1.Multiselect = True


        If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            restartAsAdmin = False
            someItemsUnavailable = ""

            For Each file As String In openFileDialog1.FileNames
                addItem4Cleaning_checkAdminPrivs(file)
            Next

            someItemsWereNotAddedNotice()

            If restartAsAdmin = True Then
                saveSwitchBasket_RestartAsAdmin()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Single-folder batch. The dialog setup sits in Try, so a failing property assignment still
    ''' lets the dialog open.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Dim fbd As New FolderBrowserDialog

        Try
            fbd.RootFolder = Environment.SpecialFolder.Desktop
            fbd.SelectedPath = "C:\"
            fbd.Description = UF.getTranslationApp("26")
        Catch exc As Exception
            'nothing to report here
        End Try

        If fbd.ShowDialog() = DialogResult.OK Then
            restartAsAdmin = False
            someItemsUnavailable = ""

            addItem4Cleaning_checkAdminPrivs(fbd.SelectedPath)
            someItemsWereNotAddedNotice()

            If restartAsAdmin = True Then
                saveSwitchBasket_RestartAsAdmin()
            End If
        End If

    End Sub

    Private Sub panel1dropfiles_DragDrop(sender As Object, e As DragEventArgs) Handles panel1dropfiles.DragDrop
        restartAsAdmin = False
        someItemsUnavailable = ""

        ' A file drop carries the full paths as a string array, and each one goes through the same
        ' validation as the dialogs.
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        For Each file As String In files
            addItem4Cleaning_checkAdminPrivs(file)
        Next

        someItemsWereNotAddedNotice()

        If restartAsAdmin = True Then
            saveSwitchBasket_RestartAsAdmin()
        End If

        ' Puts back the idle caption that DragEnter replaced.
        Label7.Text = UF.getTranslationApp("27") 'drop files here
        Label7.ForeColor = Color.Gray
    End Sub

    ''' <summary>
    ''' The drop effect is granted only for file drops. The red caption marks hovering until
    ''' DragLeave or DragDrop restores the gray one.
    ''' </summary>
    Private Sub panel1dropfiles_DragEnter(sender As Object, e As DragEventArgs) Handles panel1dropfiles.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If

        Label7.Text = UF.getTranslationApp("28") 'drop here...
        Label7.ForeColor = ColorTranslator.FromHtml("#d13438")
    End Sub

    Private Sub panel1dropfiles_DragLeave(sender As Object, e As EventArgs) Handles panel1dropfiles.DragLeave
        Label7.Text = UF.getTranslationApp("29") 'drag files here
        Label7.ForeColor = Color.Gray
    End Sub

    ''' <summary>
    ''' Joins every list entry with a trailing "|" (for example "C:\a|C:\b|") and saves it for
    ''' Launcher_Load. It then passes this executable to UF.runAsAdministratorOrNot and ends the
    ''' process with End, so no code after the call in the caller runs.
    ''' </summary>
    Private Sub saveSwitchBasket_RestartAsAdmin()
        Dim Basket As String = ""
        For Each itm In CheckedListBox1.Items
            Basket = Basket & itm & "|"
        Next
        UF.prefsSave("Basket", "SwitchBasket", Basket)
        UF.runAsAdministratorOrNot(Application.ExecutablePath, "")
        End
    End Sub

    ''' <summary>
    ''' Needs at least one ticked item before the options page is shown.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If CheckedListBox1.CheckedItems.Count = 0 Then
            MsgBox(UF.getTranslationApp("30"), MsgBoxStyle.Information, perAppOnly.SoftwareTitle)
            Exit Sub
        End If

        UF_InterfaceS.panelSHideAll()
        UF_InterfaceS.panelSShow(panel3options, Me, True, True)
    End Sub

    ''' <summary>
    ''' For a copy that is not activated, pro_option_checked undoes the tick and shows the offer.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        pro_option_checked(Me.CheckBox4, False)
    End Sub

    ''' <summary>
    ''' Runs the whole deletion on the UI thread and keeps the form responsive with DoEvents. It
    ''' saves the settings, shows the progress panel, takes the ticked items, deletes each through
    ''' PROdeletion or the in-process path, builds the report, and then either closes or shows the
    ''' done panel.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        UF.UF_ErrorCatcher_LogWalkingMarker("LEHBM-01")
        save_settings()

        Label9.Text = ""
        Label10.Text = ""
        reportText.Text = ""
        Label11.Visible = False 'error
        TextBox1.Visible = False 'error text

        ProgressBar1.Style = ProgressBarStyle.Marquee

        UF_InterfaceS.panelSHideAll()
        UF_InterfaceS.panelSShow(panel4deleting, Me, True, True)

        LinkLabel4.Focus() 'random control to avoid enter press :)
        System.Windows.Forms.Application.DoEvents()
        ' Stores the start time in Unix seconds from UF.
        deletionStarted = UF.GetUnixTimeNOW 'time of starting deletion process
        UF.UF_ErrorCatcher_LogWalkingMarker("LEHBM-02A")

        Dim ErrReport As String = ""

        ' Copies the ticked entries into a string array, growing it by one slot per item.
        Dim ItemsForDelete() As String = {}
        For Each itm In CheckedListBox1.CheckedItems
            Array.Resize(ItemsForDelete, ItemsForDelete.Length + 1)
            ItemsForDelete(ItemsForDelete.Length - 1) = itm.ToString
        Next
        UF.UF_ErrorCatcher_LogWalkingMarker("LEHBM-02B")
        For Each itm As String In ItemsForDelete
            If flagOfInterruption Then Exit For

            Label9.Text = ""
            Label10.Text = ""

            ' This only fills the label; a failure to read the size is recorded, but the item is
            ' still processed.
            If UF.CheckFile(itm) Then
                Try
                    Label9.Text = GetDirectoryName(itm) + vbNewLine + GetFileName(itm) + vbNewLine + giveNiceNumber(My.Computer.FileSystem.GetFileInfo(itm).Length) + " bytes"
                Catch Exc As Exception
                    ErrReport = ErrReport + itm + " - Failed to read file properties, " + Exc.Message + vbNewLine + vbNewLine
                End Try
            End If

            If UF.CheckFolder(itm) Then
                Label9.Text = itm
                Label10.Text = UF.getTranslationApp("38") + " " + "..." 'analysing
            End If

            Application.DoEvents()

            ' With overwrite on, each item, file or folder, goes to the external utility. That
            ' path gives only pass or fail, so deletedBytes and deletedFiles stay unchanged and
            ' the totals line below is left out.
            If CheckBox4.Checked Then
                If Not PROdeletion(itm) Then
                    ErrReport = ErrReport + itm + " - Failed to securely delete" + vbNewLine + vbNewLine
                End If
            End If

            If Not CheckBox4.Checked Then
                ' Files go straight to deleteFileX. Folders go to scanFolderForFiles, which
                ' removes the contents and then the folder. Both return "" or error text.
                If UF.CheckFile(itm) Then ErrReport = ErrReport + deleteFileX(itm)
                If UF.CheckFolder(itm) Then ErrReport = ErrReport + scanFolderForFiles(itm)
            End If
        Next


        UF.UF_ErrorCatcher_LogWalkingMarker("LEHBM-03")
        ' Any error text takes priority over the interrupted and done messages.
        If ErrReport.Length > 0 Then
            Label11.Visible = True 'error
            TextBox1.Visible = True 'error text
            TextBox1.Text = ErrReport
            reportText.Text = UF.getTranslationApp("31") 'warning
        Else
            If flagOfInterruption Then
                reportText.Text = UF.getTranslationApp("32") 'Interrupted !!!
            Else
                reportText.Text = UF.getTranslationApp("33") 'Done.
                If Not CheckBox4.Checked Then reportText.Text = reportText.Text + vbNewLine + UF.getTranslationApp("44") + " " + giveNiceNumber(deletedBytes) + " (" + CStr(deletedFiles) + ")" 'Totaly deleted
            End If
        End If

        If flagOfSpeedyDeletion Then reportText.Text = reportText.Text + vbNewLine + UF.getTranslationApp("34")  'You have chosen \/ speedy deletion
        Label9.Text = ""
        Label10.Text = UF.getTranslationApp("41")


        ProgressBar1.Visible = False

        LinkLabel4.Visible = False
        System.Windows.Forms.Application.DoEvents()
        ' Leaves the final labels on screen for 600 ms before closing or switching panels.
        System.Threading.Thread.Sleep(600)

        UF.usageV4Stats_addCounter("DeleteStartCount", 1)


        ' Exits automatically only when AutoExit is stored and no error was reported; otherwise
        ' the done panel is shown.
        If UF.prefsGet_String("Settings", "AutoExit", "").Length > 0 And ErrReport.Length = 0 Then
            Close()
        Else
            UF_InterfaceS.panelSHideAll()
            UF_InterfaceS.panelSShow(panel5done, Me, True, True)
        End If


    End Sub

    ''' <summary>
    ''' Reached through DoEvents while deletion runs. Yes keeps going in speedy mode, which skips
    ''' the write passes; No sets the interruption flag, which stops the remaining work.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked

        Dim speedy As MsgBoxResult = MsgBox(UF.getTranslationApp("35") + vbNewLine + vbNewLine + UF.getTranslationApp("42") + vbNewLine + UF.getTranslationApp("43"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, perAppOnly.SoftwareTitle) 'sure?   Speedy deletion?
        If speedy = MsgBoxResult.Yes Then
            flagOfSpeedyDeletion = True 'go speed
        Else
            flagOfInterruption = True
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        'display pro version page
        System.Diagnostics.Process.Start(Application.ExecutablePath, "uf_form_offerpro")
    End Sub


    '------------------------------------------------------------------------------------------------------------
    <System.Runtime.InteropServices.DllImport("kernel32", SetLastError:=True)> Public Shared Function FlushFileBuffers(ByVal hFile As Long) As Long
    End Function
    '------------------------------------------------------------------------------------------------------------

    Private Function PROdeletion(ByVal fileORdirectory As String) As Boolean 'RETURNS true if successs
        'drop a copy of the secure delete command line utility into the temp folder and launch it :o)
        Dim somepr As ProcessStartInfo
        ' PROdeletion returns True only when the utility reports a deletion and the target is
        ' gone. The quotes keep a path with spaces as a single argument for the utility.
        Dim arguments As String = """" + fileORdirectory + """"

        ' A fresh copy is written for every item, over any file already at that path, which may not
        ' be ours; FormClosing deletes it.
        Dim TheTemplate As String
        ' The template file is chosen by the operating system's bitness.
        If System.Environment.Is64BitOperatingSystem Then
            TheTemplate = UF.Path_ProgramFiles_AppOnly + "\" + "template2.bin"

        Else
            TheTemplate = UF.Path_ProgramFiles_AppOnly + "\" + "template1.bin"

        End If
        ' Without the template nothing can be launched, so the item counts as failed.
        If UF.CheckFile(TheTemplate) = False Then
            MsgBox("3300: Incorrect installation, please re-install.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, perAppOnly.SoftwareTitle)
            Return False
        End If


        ' UF.ConvertorRunD produces the runnable file at dllModule from the template; a non-empty
        ' return is an error message for the user.
        Dim o As String = UF.ConvertorRunD(perAppOnly.SoftwareTitle, TheTemplate, dllModule, Nothing) 'internal file
        If o.Length > 0 Then
            MsgBox(o, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, perAppOnly.SoftwareTitle)
            Return False
        End If

        ' Also checks that the output file exists, even when no error text came back.
        If UF.CheckFile(dllModule) = False Then
            MsgBox("3302: The template could not be saved.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, perAppOnly.SoftwareTitle)
            Return False
        End If


        ' The -p switch takes the pass count from NumericUpDown1, followed by the quoted target.
        ' Output is redirected, with no window, so the text can be captured into reportSD.
        somepr = New ProcessStartInfo(dllModule, "-accepteula -nobanner -q -s -p " + CStr(Me.NumericUpDown1.Value) + " " + arguments)
        somepr.CreateNoWindow = True
        somepr.UseShellExecute = False
        somepr.RedirectStandardOutput = True
        somepr.WindowStyle = ProcessWindowStyle.Hidden

        reportSD = ""

        'starting secure delete process...
        Try

            pr = System.Diagnostics.Process.Start(somepr)

            ' The handler is attached before BeginOutputReadLine starts delivering lines.
            AddHandler pr.OutputDataReceived, AddressOf someOutputTextReceived
            Try
                pr.PriorityBoostEnabled = True
                pr.PriorityClass = ProcessPriorityClass.RealTime
            Catch exc As Exception
                'a utility that has already ended takes no priority
            End Try
            pr.BeginOutputReadLine()

        Catch ex As Exception
            MsgBox("3305: " + ex.Message, MsgBoxStyle.Exclamation, perAppOnly.SoftwareTitle)
            Return False
        End Try

        ' Polls every 200 ms while pumping messages so the cancel link keeps working; on
        ' interruption the process is killed and the loop ends once it has exited.
        Do While Not pr.HasExited
            If flagOfInterruption Then
                Try
                    pr.Kill()
                Catch exc As Exception
                    'nothing to report here
                End Try
            End If
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(200)
        Loop

        Try
            ' Output lines arrive asynchronously and can still be pending after the process exits;
            ' WaitForExit returns once the handler has had the last of them.
            pr.WaitForExit()
            pr.Dispose()
            pr.Close()
            System.Windows.Forms.Application.DoEvents()
        Catch exc As Exception
            'nothing to report here
        End Try

        System.Threading.Thread.Sleep(200)

        Try
            ' A last guarded Kill for the case where the process is still alive; any exception is
            ' ignored.
            If Not pr Is Nothing Then pr.Kill()
        Catch exc As Exception
            'nothing to report here
        End Try


        'file / directory it's deleted exists, surely didn't exist... then
        If reportSD.Contains("Files deleted: ") Or reportSD.Contains("Directories deleted: ") Then 'files deleting success? = true!
            ' Success needs both the deleted-count text in the output and the target no longer
            ' existing as a file or a folder.
            If UF.CheckFile(fileORdirectory) Then
                Return False
            Else
                If UF.CheckFolder(fileORdirectory) Then
                    Return False
                Else
                    Return True
                End If
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Raised off the UI thread once per output line. At the end of the stream e.Data is Nothing,
    ''' which appends an empty line.
    ''' </summary>
    Private Sub someOutputTextReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        reportSD += e.Data + vbNewLine
    End Sub

    ''' <summary>
    ''' Folder steps, in order: clear attributes, busy check, optional rename, optional dates,
    ''' recursive delete. Returns "" on success or interruption, otherwise the path and the message.
    ''' </summary>
    Private Function deleteFolderX(ByVal x As String) As String
        If flagOfInterruption Then Return ""

        'change folder name to some random name... uppon finish deleting it...

        'extect dir name (part of X)
        'extract its name (from X) + its size in characters!
        ', rename / move to PATH + theName to a random name of the size of original name


        Try
            SetAttr(x, FileAttribute.Normal)
        Catch exc As Exception
            Return x + " - " + exc.Message + vbNewLine + vbNewLine
        End Try

        If flagOfInterruption Then Return ""

        Dim busy As String = IsFolderBusy(x)
        If Len(busy) > 0 Then
            Return x + " - " + busy + vbNewLine + vbNewLine
        End If

        If UF.prefsGet_String("Settings", "RenameToRandomNameBeforeDelete", "").Length > 0 Then
            Try
                Dim p As String = GetDirectoryName(x)
                ' Length of the last path segment; for example "C:\data\old" with parent "C:\data"
                ' gives 11 - 7 - 1 = 3. It falls back to 30 when the result is below 1.
                Dim nmaxLen As Integer = Len(x) - Len(p) - 1
                If nmaxLen < 1 Then nmaxLen = 30
                Dim n As String = generateRandomName(nmaxLen)

                ' Adds the separator unless the parent already ends in one, as a drive root such
                ' as "C:\" does.
                If p.Substring(p.Length - 1) <> "\" Then p = p + "\"

                Rename(x, p + n)

                ' The later steps and the error text use the new name.
                x = p + n
            Catch exc As Exception
                Return x + " - " + exc.Message + vbNewLine + vbNewLine
            End Try

            If flagOfInterruption Then Return ""
        End If


        If UF.prefsGet_String("Settings", "ChangeFileDatesToPast", "").Length > 0 Then
            Try
                ' Sets all three timestamps to 1 January 1970.
                System.IO.Directory.SetLastWriteTime(x, New DateTime(1970, 1, 1))
                System.IO.Directory.SetCreationTime(x, New DateTime(1970, 1, 1))
                System.IO.Directory.SetLastAccessTime(x, New DateTime(1970, 1, 1))
            Catch exc As Exception
                Return x + " - " + exc.Message + vbNewLine + vbNewLine
            End Try

            If flagOfInterruption Then Return ""
        End If


        'FINALY DELETE >>>>>
        Try
            System.IO.Directory.Delete(x, True)
        Catch exc As Exception
            Return x + " - " + exc.Message + vbNewLine + vbNewLine
        End Try

        ' Adds the folder path length in characters to the byte total; no file sizes are counted
        ' here.
        deletedBytes += Len(x)
        Return ""
    End Function

    ''' <summary>
    ''' File steps, in order: clear attributes, busy check, random bytes, overwrite, truncate,
    ''' rename, dates, delete. Each step returns at once with "path - message" on failure, or ""
    ''' when interrupted.
    ''' </summary>
    Private Function deleteFileX(ByVal x As String) As String
        Dim info As New System.IO.FileInfo(x)
        ' The size is read once, before any step, so the fsize > 0 guards and the totals use the
        ' original length even after truncation.
        Dim fsize As Long = info.Length

        If flagOfInterruption Then Return ""

        Try
            SetAttr(x, FileAttribute.Normal)
        Catch exc As Exception
            Return x + " - " + exc.Message + vbNewLine + vbNewLine
        End Try

        If flagOfInterruption Then Return ""

        Dim busy As String = IsFileBusy(x)
        If Len(busy) > 0 Then
            Return x + " - " + busy + vbNewLine + vbNewLine
        End If


        ' Random bytes are written only to non-empty files, and not in speedy mode.
        If UF.prefsGet_String("Settings", "WriteRandomCharactersToRandomPlaces", "").Length > 0 And fsize > 0 Then
            If flagOfSpeedyDeletion = False Then
                Dim writeError As String = randomWriteToFile(x)
                If Len(writeError) > 0 Then
                    Return x + " - " + writeError + vbNewLine + vbNewLine
                End If
                If flagOfInterruption Then Return ""
            End If
        End If

        ' Shares the non-empty and speedy-mode guards with the random-write step above.
        If UF.prefsGet_String("Settings", "OverwriteContent", "").Length > 0 And fsize > 0 Then
            If flagOfSpeedyDeletion = False Then
                Dim writeError As String = overwriteFile(x)
                If Len(writeError) > 0 Then
                    Return x + " - " + writeError + vbNewLine + vbNewLine
                End If
                If flagOfInterruption Then Return ""
            End If
        End If

        ' Writing an empty string leaves the file in place with zero length.
        If UF.prefsGet_String("Settings", "EmptyFileContentAfterOverwrite", "").Length > 0 And fsize > 0 Then
            Try
                System.IO.File.WriteAllText(x, "")
            Catch exc As Exception
                Return x + " - " + exc.Message + vbNewLine + vbNewLine
            End Try

            If flagOfInterruption Then Return ""
        End If

        If UF.prefsGet_String("Settings", "RenameToRandomNameBeforeDelete", "").Length > 0 Then
            Try
                ' The new name has the same length as the old one, extension included;
                ' "report.txt" becomes 10 random characters.
                Dim n As String = generateRandomName(Len(GetFileName(x)))
                Dim p As String = GetDirectoryName(x)

                If p.Substring(p.Length - 1) <> "\" Then p = p + "\"

                Rename(x, p + n)

                x = p + n
            Catch exc As Exception
                Return x + " - " + exc.Message + vbNewLine + vbNewLine
            End Try

            If flagOfInterruption Then Return ""
        End If

        If UF.prefsGet_String("Settings", "ChangeFileDatesToPast", "").Length > 0 Then
            Try
                System.IO.File.SetLastWriteTime(x, New DateTime(1970, 1, 1))
                System.IO.File.SetCreationTime(x, New DateTime(1970, 1, 1))
                System.IO.File.SetLastAccessTime(x, New DateTime(1970, 1, 1))
            Catch exc As Exception
                Return x + " - " + exc.Message + vbNewLine + vbNewLine
            End Try

            If flagOfInterruption Then Return ""
        End If

        'FINALY DELETE >>>>>
        Try
            ' Kill is the Visual Basic file delete; it runs on the possibly renamed path.
            Kill(x)
        Catch exc As Exception
            Return x + " - " + exc.Message + vbNewLine + vbNewLine
        End Try

        ' Adds the original size plus the length of the final path.
        deletedBytes += (fsize + Len(x))
        deletedFiles += 1
        Return ""
    End Function

    ''' <summary>
    ''' Replaces single bytes at an even step through the file. Returns "" on success or the
    ''' exception message.
    ''' </summary>
    Function randomWriteToFile(ByVal filePath As String) As String
        Dim progressXX As Integer = 5 'percents of total

        Dim fSize As Long
        Try
            fSize = My.Computer.FileSystem.GetFileInfo(filePath).Length
            If fSize = 0 Then Return ""

            Dim fStream As FileStream = New FileStream(filePath, FileMode.Open)
            Dim bytesWritten As Long = 0

            ' With progressXX at 5 the step is fSize / (fSize / 100 * 5), which is 20 for any size:
            ' a 1000-byte file gives 1000 / 50 = 20, so one byte in every 20 (about 5%) is
            ' replaced.
            Dim DataSizeXXpercent As Integer = Int(fSize / (fSize / 100 * progressXX))

            Dim LocationToWriten As Long = 0
            Do While LocationToWriten < fSize
                LocationToWriten += DataSizeXXpercent

                fStream.Seek(LocationToWriten, SeekOrigin.Begin)
                ' Rnd() lies in [0, 1), so Ceiling gives 0 to 26 and the byte written falls
                ' between 64 and 90.
                Dim bajtik As Long = CInt(Math.Ceiling(Rnd() * 26)) + 1 + 63
                fStream.WriteByte(bajtik)

                bytesWritten += 1
                ' Updates the label and pumps messages once every 5121 bytes written.
                If bytesWritten > 5120 Then 'update progress periodically
                    ' The percentage is position divided by one hundredth of the size; position
                    ' 500 in a 1000-byte file gives 500 / 10 = 50%.
                    Label10.Text = UF.getTranslationApp("36") + " " + CStr(Int(LocationToWriten / (fSize / 100))) + "%" 'writing
                    bytesWritten = 0
                    Application.DoEvents()
                End If

                ' Setting the position to fSize ends the loop after this write.
                If flagOfInterruption Or flagOfSpeedyDeletion Then LocationToWriten = fSize
            Loop

            Label10.Text = UF.getTranslationApp("37")
            Application.DoEvents()
            fStream.Close()
            fStream.Dispose()
            fStream = Nothing

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Label10.Text = ""
            Return ex.Message
        End Try
        Label10.Text = ""

        Return ""
    End Function

    ''' <summary>
    ''' Runs three fixed passes, independent of NumericUpDown1. Each pass reopens the file and
    ''' writes 512-byte blocks of letters from offset 0.
    ''' </summary>
    Function overwriteFile(ByVal filePath As String) As String
        Dim overWriteXTimesTOTAL As Integer = 3

        Dim writeBatchy As Long = 5

        Try
            For pass As Integer = 1 To overWriteXTimesTOTAL
                Dim fsize As Long = My.Computer.FileSystem.GetFileInfo(filePath).Length
                Dim RndBytes() As Byte = RandomNumbers(90, 65, 512)
                ' Example: for a 1000-byte file Int(1000 / 512) + 1 = 2, and the loop from 0 to 2
                ' writes three blocks, 1536 bytes.
                Dim fsizeTimesY As Long = Int(fsize / RndBytes.Length) + 1 '8bits*512 everytime - smaller but also MEGA filesizes
                Dim XTimesCountL As Integer = 0

                Dim fStream As FileStream = File.Open(filePath, FileMode.OpenOrCreate, FileAccess.Write)
                Dim handle As Long = fStream.SafeFileHandle.DangerousGetHandle

                For i As Long = 0 To fsizeTimesY
                    fStream.Write(RndBytes, 0, RndBytes.Length)
                    XTimesCountL += 1
                    ' Every 5 blocks it builds a fresh random block, flushes through the raw
                    ' handle, and reports progress.
                    If XTimesCountL = writeBatchy Then
                        RndBytes = RandomNumbers(90, 65, 512)
                        XTimesCountL = 0
                        FlushFileBuffers(handle) 'force winsys to physically write data to disk at this point

                        ' The percentage is i over one hundredth of the block count; i = 1 of 2
                        ' blocks gives Int(1 / 0.02) = 50.
                        Label10.Text = UF.getTranslationApp("38") + " " + CStr(Int(i / (fsizeTimesY / 100))) + "%, pass " + CStr(pass) + "/" + CStr(overWriteXTimesTOTAL) 'overwriting
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    If flagOfInterruption Or flagOfSpeedyDeletion Then
                        Exit For
                    End If
                Next

                Label10.Text = UF.getTranslationApp("37") 'done ...
                Application.DoEvents()
                fStream.Close()

                System.Windows.Forms.Application.DoEvents()
            Next
        Catch ex As Exception
            Label10.Text = ""
            Return ex.Message
        End Try
        Label10.Text = ""

        Return ""
    End Function

    ''' <summary>
    ''' Formats with space-separated groups of three and strips up to three leading spaces; 1234567
    ''' becomes "1 234 567". Zero and negative values give "0".
    ''' </summary>
    Function giveNiceNumber(ByVal someNumber As Long) As String
        If someNumber > 0 Then
            Dim s As String = String.Format("{0:### ### ### ###}", someNumber)
            If Asc(s.Substring(0, 1)) = 32 Then
                s = s.Substring(1)
            End If

            If Asc(s.Substring(0, 1)) = 32 Then
                s = s.Substring(1)
            End If

            If Asc(s.Substring(0, 1)) = 32 Then
                s = s.Substring(1)
            End If

            Return s
        End If

        Return "0"
    End Function

    ''' <summary>
    ''' Deletes every file in the tree through deleteFileX, then every subfolder, then the folder
    ''' itself, collecting the error text.
    ''' </summary>
    Private Function scanFolderForFiles(ByVal folder As String) As String
        Dim lReport As String = ""

        Dim items() As System.IO.FileInfo

        Try

            ProgressBar1.Style = ProgressBarStyle.Blocks
            ProgressBar1.Value = 0
            System.Windows.Forms.Application.DoEvents()

            Dim dirInfo As New System.IO.DirectoryInfo(folder)
            ' The recursive file list is taken once up front, and its count sets the progress bar
            ' maximum.
            items = dirInfo.GetFiles("*.*", System.IO.SearchOption.AllDirectories)
            ProgressBar1.Maximum = items.Count


            For Each nextItem As System.IO.FileInfo In items
                Label9.Text = nextItem.FullName + vbNewLine + giveNiceNumber(My.Computer.FileSystem.GetFileInfo(nextItem.FullName).Length) + " bytes"
                ProgressBar1.Value += 1
                System.Windows.Forms.Application.DoEvents()

                ' A failed file adds its line to the report, and the loop moves on to the next
                ' file.
                lReport = lReport + deleteFileX(nextItem.FullName)

                'break if requested interruption of deletion process
                If flagOfInterruption Then Return lReport
            Next

            'also get subfolders stucture
            Dim dirsList() As String = {}
            ' Subfolders are listed only after the files are handled, and this listing is
            ' recursive too.
            Dim sfolders() As String = System.IO.Directory.GetDirectories(folder, "*.*", System.IO.SearchOption.AllDirectories)


            For Each subFolder1 As String In sfolders

                Dim di2 As New System.IO.DirectoryInfo(subFolder1)

                Array.Resize(dirsList, dirsList.Length + 1)
                dirsList(dirsList.Length - 1) = di2.FullName
                'break if requested interruption of deletion process
                If flagOfInterruption Then Return lReport
            Next


            ' Walks the folder list from its end back to its start.
            For x As Integer = dirsList.Length - 1 To 0 Step -1 'revers walk
                Dim di2 As New System.IO.DirectoryInfo(dirsList(x))
                Label9.Text = di2.FullName
                System.Windows.Forms.Application.DoEvents()

                lReport = lReport + deleteFolderX(dirsList(x))

                'break if requested interruption of deletion process
                If flagOfInterruption Then Return lReport
            Next

            'Delete Main Folder
            If flagOfInterruption = False Then lReport = lReport + deleteFolderX(folder)


            ProgressBar1.Style = ProgressBarStyle.Marquee
            System.Windows.Forms.Application.DoEvents()
        Catch exc As Exception
            ' An exception here ends processing of this folder and records the folder with the
            ' message.
            lReport = lReport + folder + " - " + exc.Message + vbNewLine + vbNewLine
        End Try

        Return lReport
    End Function

    ''' <summary>
    ''' Builds a name of the given length from upper-case letters and digits taken from charz.
    ''' </summary>
    Function generateRandomName(ByVal howManyChars As Integer) As String
        Dim charz As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim r As New Random
        Dim result As String = ""

        For x As Integer = 1 To howManyChars
            Dim rndNumber As Integer = r.Next(0, 35)
            result = result + charz.Substring(rndNumber, 1)
        Next

        Return result
    End Function

    ''' <summary>
    ''' Returns HowMany bytes in Lower to Upper. Rnd() in [0, 1) scaled by Upper - Lower and rounded
    ''' up gives 0 to that difference; with 90 and 65 the bytes are 65 to 90, the ASCII capitals.
    ''' </summary>
    Function RandomNumbers(ByVal Upper As Integer, Optional ByVal Lower As Integer = 1, Optional ByVal HowMany As Integer = 1) As Array
        Dim RArray(HowMany - 1) As Byte
        Dim util As Integer


        For i As Integer = 0 To HowMany - 1
            util = Math.Ceiling(Rnd() * (Upper - Lower))
            util = util + Lower
            RArray(i) = util
        Next

        Return RArray
    End Function

    ''' <summary>
    ''' Returns "" when an exclusive open succeeds, otherwise the translated prefix and the
    ''' exception message.
    ''' </summary>
    Function IsFileBusy(ByVal filePath As String) As String
        'returns a message if the file cannot be opened exclusively, see http://stackoverflow.com/questions/1304/how-to-check-for-file-lock
        'should assume that someone is using it by default but you cannot place a lock

        Dim fps As FileStream = Nothing
        Try
            Dim nfo As New FileInfo(filePath)
            ' FileShare.None fails while another handle is open; read access is enough for that, so
            ' a read-only file passes. Any other failure is reported the same way.
            fps = nfo.Open(FileMode.Open, FileAccess.Read, FileShare.None)
            fps.Close()
            fps.Dispose()

            System.Windows.Forms.Application.DoEvents()
            Return ""
        Catch ex As Exception
            Return UF.getTranslationApp("39") + " " + ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Probes a folder by renaming it away and back. Returns "" if both renames succeed, otherwise
    ''' the translated prefix and the exception message.
    ''' </summary>
    Function IsFolderBusy(ByVal fp As String) As String
        Try
            ' For example "C:\data\old" becomes "C:\data\old_K3Q" for a moment before it gets its
            ' name back.
            Dim Tmp As String = fp + "_" + generateRandomName(3)
            Rename(fp, Tmp)
            Rename(Tmp, fp)
            Return ""
        Catch ex As Exception
            Return UF.getTranslationApp("39") + " " + ex.Message
        End Try

    End Function
End Class
