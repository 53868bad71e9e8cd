Imports System.Security.Principal

''' <summary>
''' The maker's shared helpers: paths, preferences, translations, files, the licence state and
''' the usage counters.
''' </summary>
Module UF

    ''' <summary>
    ''' The licence state. Nothing in the program sets it; only a test's own code may.
    ''' </summary>
    Public UActivated As Boolean = False

    ''' <summary>
    ''' The program's own folder, where pro.png, the translations and the templates stand.
    ''' </summary>
    Public Path_ProgramFiles_AppOnly As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)

    Dim translations As Dictionary(Of String, String) = Nothing

    ''' <summary>
    ''' A temp folder of the app under perAppOnly.Path_AppData, made when missing.
    ''' </summary>
    Public ReadOnly Property Path_AppDataTemp As String
        Get
            Dim folder As String = IO.Path.Combine(perAppOnly.Path_AppData, "temp")
            IO.Directory.CreateDirectory(folder)
            Return folder
        End Get
    End Property

    Private Function prefsFile() As String
        Return IO.Path.Combine(perAppOnly.Path_AppData, "preferences.ini")
    End Function

    ''' <summary>
    ''' Reads key from [section] of the preferences file; defaultValue when it is not there.
    ''' </summary>
    Public Function prefsGet_String(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        If Not CheckFile(prefsFile()) Then Return defaultValue

        Dim inSection As Boolean = False
        For Each line As String In IO.File.ReadAllLines(prefsFile())
            If line.StartsWith("[") Then
                inSection = (line = "[" + section + "]")
            ElseIf inSection And line.StartsWith(key + "=") Then
                Return line.Substring(key.Length + 1)
            End If
        Next
        Return defaultValue
    End Function

    Public Function prefsGet_Integer(ByVal section As String, ByVal key As String, ByVal defaultValue As Integer) As Integer
        Dim value As String = prefsGet_String(section, key, "")
        If IsNumeric(value) Then Return CInt(value)
        Return defaultValue
    End Function

    ''' <summary>
    ''' Sets key in [section] and writes the whole file at once, so a process ended straight after
    ''' keeps the value.
    ''' </summary>
    Public Sub prefsSave(ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As New List(Of String)
        If CheckFile(prefsFile()) Then lines.AddRange(IO.File.ReadAllLines(prefsFile()))

        Dim x As Integer = lines.IndexOf("[" + section + "]")
        If x = -1 Then
            lines.Add("[" + section + "]")
            x = lines.Count - 1
        End If

        ' Walk the section's lines: replace the key where it stands, else add it at the section's end.
        x += 1
        Do While x < lines.Count AndAlso Not lines(x).StartsWith("[") AndAlso Not lines(x).StartsWith(key + "=")
            x += 1
        Loop
        If x < lines.Count AndAlso lines(x).StartsWith(key + "=") Then
            lines(x) = key + "=" + value
        Else
            lines.Insert(x, key + "=" + value)
        End If

        IO.Directory.CreateDirectory(perAppOnly.Path_AppData)
        IO.File.WriteAllLines(prefsFile(), lines)
    End Sub

    ''' <summary>
    ''' The English text of id from translations.txt beside the exe; "" for an unknown id.
    ''' </summary>
    Public Function getTranslationApp(ByVal id As String) As String
        If translations Is Nothing Then
            translations = New Dictionary(Of String, String)
            For Each line As String In IO.File.ReadAllLines(IO.Path.Combine(Path_ProgramFiles_AppOnly, "translations.txt"))
                Dim at As Integer = line.IndexOf("=")
                If at > 0 Then translations(line.Substring(0, at)) = line.Substring(at + 1)
            Next
        End If

        If translations.ContainsKey(id) Then Return translations(id)
        Return ""
    End Function

    Public Function CheckFile(ByVal path As String) As Boolean
        Return IO.File.Exists(path)
    End Function

    Public Function CheckFolder(ByVal path As String) As Boolean
        Return IO.Directory.Exists(path)
    End Function

    Public Sub KillFileIfExists(ByVal path As String)
        Try
            If CheckFile(path) Then IO.File.Delete(path)
        Catch exc As Exception
            'nothing to report here
        End Try
    End Sub

    ''' <summary>
    ''' Seconds since 1970-01-01 UTC.
    ''' </summary>
    Public Function GetUnixTimeNOW() As Long
        Return DateDiff(DateInterval.Second, New DateTime(1970, 1, 1), DateTime.UtcNow)
    End Function

    ''' <summary>
    ''' Writes the template at source to destination as it is; "" on success, else the message.
    ''' </summary>
    Public Function ConvertorRunD(ByVal title As String, ByVal source As String, ByVal destination As String, ByVal notUsed As Object) As String
        Try
            IO.File.Copy(source, destination, True)
            Return ""
        Catch exc As Exception
            Return title + ": " + exc.Message
        End Try
    End Function

    Public Function IsRunningAsAdministrator() As Boolean
        Return New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator)
    End Function

    ''' <summary>
    ''' Starts exe with the "runas" verb; True when it started.
    ''' </summary>
    Public Function runAsAdministratorOrNot(ByVal exe As String, ByVal arguments As String) As Boolean
        Try
            Dim info As New ProcessStartInfo(exe, arguments)
            info.Verb = "runas"
            info.UseShellExecute = True
            Process.Start(info)
            Return True
        Catch exc As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Not activated: the link shows the PRO offer (its click opens the offer form); activated: hidden.
    ''' </summary>
    Public Sub funProMessages_Initialize(ByVal link As LinkLabel, ByVal secondLink As Object, ByVal thirdLink As Object)
        If UActivated Then
            link.Visible = False
        Else
            link.Text = "Get PRO: overwrite the content with the bundled utility, as many passes as you choose"
            link.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Appends marker and the time to log.txt in the app's data folder.
    ''' </summary>
    Public Sub UF_ErrorCatcher_LogWalkingMarker(ByVal marker As String)
        IO.Directory.CreateDirectory(perAppOnly.Path_AppData)
        IO.File.AppendAllText(IO.Path.Combine(perAppOnly.Path_AppData, "log.txt"), marker + " " + CStr(GetUnixTimeNOW()) + vbNewLine)
    End Sub

    ''' <summary>
    ''' Adds n to the usage counter name, kept in the preferences; nothing is sent anywhere.
    ''' </summary>
    Public Sub usageV4Stats_addCounter(ByVal name As String, ByVal n As Integer)
        prefsSave("Stats", name, CStr(prefsGet_Integer("Stats", name, 0) + n))
    End Sub

    ''' <summary>
    ''' Records the time of this run beside the usage counters.
    ''' </summary>
    Public Sub mPulse()
        prefsSave("Stats", "LastRun", CStr(GetUnixTimeNOW()))
    End Sub

End Module
