''' <summary>
''' The window style: a borderless window moved by its navigator strip, with a close control of its
''' own, and panels shown one at a time at the first panel's place.
''' </summary>
Module UF_InterfaceS

    Dim stylePanels As New List(Of Panel)
    Dim dragFrom As Point

    ''' <summary>
    ''' The three switches and the text after form are the maker's style choices; this style has one
    ''' look and reads none of them.
    ''' </summary>
    Public Sub UF_applySinterface(ByVal form As Form, ByVal switch1 As Boolean, ByVal caption As String, ByVal switch2 As Boolean, ByVal switch3 As Boolean, ByVal switch4 As Boolean, ByVal navigator As Panel, ByVal ParamArray panels() As Panel)
        stylePanels = New List(Of Panel)(panels)
        Dim panelsPlace As Point = panels(0).Location

        ' Mono centres a CenterScreen window only after Load, over a remembered place that Load sets;
        ' so the window is centred here and Load may move it.
        form.StartPosition = FormStartPosition.Manual
        form.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width - form.Width) \ 2, (Screen.PrimaryScreen.WorkingArea.Height - form.Height) \ 2)
        For Each p As Panel In panels
            p.Location = panelsPlace
        Next

        AddHandler navigator.MouseDown, Sub(sender As Object, e As MouseEventArgs) dragFrom = e.Location
        AddHandler navigator.MouseMove,
            Sub(sender As Object, e As MouseEventArgs)
                If e.Button = MouseButtons.Left Then form.Location = New Point(form.Left + e.X - dragFrom.X, form.Top + e.Y - dragFrom.Y)
            End Sub

        Dim closeControl As New Label
        closeControl.Text = "X"
        closeControl.ForeColor = Color.White
        closeControl.TextAlign = ContentAlignment.MiddleCenter
        closeControl.Bounds = New Rectangle(0, 0, navigator.Width, navigator.Width)
        closeControl.Cursor = Cursors.Hand
        AddHandler closeControl.Click, Sub(sender As Object, e As EventArgs) form.Close()
        navigator.Controls.Add(closeControl)
    End Sub

    Public Sub panelSHideAll()
        For Each p As Panel In stylePanels
            p.Visible = False
        Next
    End Sub

    Public Sub panelSShow(ByVal panel As Panel, ByVal form As Form, ByVal switch1 As Boolean, ByVal switch2 As Boolean)
        panel.Visible = True
        panel.BringToFront()
    End Sub

    ''' <summary>
    ''' The main-action look: flat, the navigator's red, white text.
    ''' </summary>
    Public Sub applyStyle2button(ByVal button As Button)
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 0
        button.BackColor = Color.FromArgb(209, 52, 56)
        button.ForeColor = Color.White
    End Sub

End Module
