''' <summary>
''' The PRO offer (started as "SecureDelete.exe uf_form_offerpro"): what PRO adds and that this copy
''' is not activated. No key entry and no purchase.
''' </summary>
Public Class UF_FormOfferPro
    Inherits Form

    Public Sub New()
        Me.Text = perAppOnly.SoftwareTitle
        Me.ClientSize = New Size(420, 200)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.BackColor = Color.White

        Dim offer As New Label
        offer.Bounds = New Rectangle(20, 20, 380, 110)
        offer.Text = perAppOnly.SoftwareTitle + " PRO overwrites the content of every file through the bundled secure-delete utility, as many passes as you choose, before it is deleted." + vbNewLine + vbNewLine + "This copy is not activated."
        Me.Controls.Add(offer)

        Dim closeButton As New Button
        closeButton.Bounds = New Rectangle(290, 145, 110, 35)
        closeButton.Text = "Close"
        UF_InterfaceS.applyStyle2button(closeButton)
        AddHandler closeButton.Click, Sub(sender As Object, e As EventArgs) Me.Close()
        Me.Controls.Add(closeButton)
    End Sub

End Class
