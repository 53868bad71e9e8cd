''' <summary>
''' Exposes shared public settings: a code, a title and a data folder path.
''' </summary>
Module perAppOnly

    Public SCN As String = "sfdlt"
    Public SoftwareTitle As String = "Secure Delete"

    ''' <summary>
    ''' Set once, on first use of the module; the path ends in \sfdlt2021.
    ''' </summary>
    Public Path_AppData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & SCN & "2021"


#Enable Warning


End Module
