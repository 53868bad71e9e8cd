' STAND-IN: a small replacement for the Windows command-line secure-delete utility that
' SFDLT.PROdeletion runs (template1.bin / template2.bin), which can't be had here. It takes what
' PROdeletion passes, -accepteula -nobanner -q -s -p N <path>, overwrites each file N times with
' random bytes, deletes it, with -s walks a folder's files and subfolders and deletes the folder,
' then prints the two totals that PROdeletion reads.
Imports System.IO
Imports System.Security.Cryptography

Module DeleteUtility

    Dim filesDeleted As Integer = 0
    Dim directoriesDeleted As Integer = 0

    Function Main(ByVal args() As String) As Integer
        Dim passes As Integer = 1
        Dim subdirectories As Boolean = False
        Dim target As String = ""

        For x As Integer = 0 To args.Length - 1
            Select Case args(x).ToLower
                Case "-accepteula", "-nobanner", "-q"
                    'no banner, no licence prompt and no per-file lines here anyway
                Case "-s"
                    subdirectories = True
                Case "-p"
                    x += 1
                    passes = CInt(args(x))
                Case Else
                    target = args(x)
            End Select
        Next

        Try
            If File.Exists(target) Then
                deleteFile(target, passes)
            ElseIf Directory.Exists(target) Then
                deleteFolder(target, passes, subdirectories)
            Else
                Console.WriteLine("No files found matching " + target)
                Return 1
            End If
        Catch exc As Exception
            Console.WriteLine("Error deleting " + target + ": " + exc.Message)
            Return 1
        End Try

        Console.WriteLine("Files deleted: " + CStr(filesDeleted))
        Console.WriteLine("Directories deleted: " + CStr(directoriesDeleted))
        Return 0
    End Function

    ''' <summary>
    ''' Overwrites the whole file with random bytes passes times, flushing each pass, then deletes it.
    ''' </summary>
    Sub deleteFile(ByVal path As String, ByVal passes As Integer)
        File.SetAttributes(path, FileAttributes.Normal)
        Dim buffer(65535) As Byte
        Using random As New RNGCryptoServiceProvider, stream As New FileStream(path, FileMode.Open, FileAccess.Write)
            For pass As Integer = 1 To passes
                stream.Position = 0
                Dim left As Long = stream.Length
                Do While left > 0
                    random.GetBytes(buffer)
                    Dim count As Integer = CInt(Math.Min(left, buffer.Length))
                    stream.Write(buffer, 0, count)
                    left -= count
                Loop
                stream.Flush(True)
            Next
        End Using
        File.Delete(path)
        filesDeleted += 1
    End Sub

    ''' <summary>
    ''' The folder's files (every depth with -s), then with -s its subfolders, deepest first, and the folder itself.
    ''' </summary>
    Sub deleteFolder(ByVal path As String, ByVal passes As Integer, ByVal subdirectories As Boolean)
        Dim depth As SearchOption = If(subdirectories, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
        For Each f As String In Directory.GetFiles(path, "*", depth)
            deleteFile(f, passes)
        Next
        If Not subdirectories Then Return

        Dim folders As New List(Of String)(Directory.GetDirectories(path, "*", SearchOption.AllDirectories))
        folders.Sort(Function(a, b) b.Length.CompareTo(a.Length))
        folders.Add(path)
        For Each d As String In folders
            Directory.Delete(d)
            directoriesDeleted += 1
        Next
    End Sub

End Module
