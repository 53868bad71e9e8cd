Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>
        ''' "uf_form_offerpro" as the first argument opens the PRO offer instead of the main window.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            If Me.CommandLineArgs.Count > 0 AndAlso Me.CommandLineArgs(0) = "uf_form_offerpro" Then
                Me.MainForm = New UF_FormOfferPro
            Else
                Me.MainForm = New SFDLT
            End If
        End Sub
    End Class
End Namespace
