''' <summary>
''' Helpers the forms share: combo autocomplete and search, focus and colours.
''' </summary>
Module modMain

    ''' <summary>
    ''' Completes the typed text to the first item that begins with it. The added part is selected,
    ''' so typing goes on over it.
    ''' </summary>
    Public Sub AutoCompleteCombo_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim cbo As ComboBox = CType(sender, ComboBox)
        Select Case e.KeyCode
            Case Keys.Back, Keys.Delete, Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End, _
                 Keys.Enter, Keys.Tab, Keys.ShiftKey, Keys.ControlKey
                Return
        End Select

        Dim typed As String = cbo.Text
        If typed = "" Then Return
        Dim index As Integer = cbo.FindString(typed)
        If index < 0 Then Return
        cbo.SelectedIndex = index
        cbo.SelectionStart = typed.Length
        cbo.SelectionLength = cbo.Text.Length - typed.Length
    End Sub

    ''' <summary>
    ''' Leaving the combo selects the item that its text names.
    ''' </summary>
    Public Sub AutoCompleteCombo_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Dim cbo As ComboBox = CType(sender, ComboBox)
        SearchComboBox(cbo, cbo.Text)
    End Sub

    ''' <summary>
    ''' Selects the item whose text is the given text. False when no item has it.
    ''' </summary>
    Public Function SearchComboBox(ByVal cbo As ComboBox, ByVal text As String) As Boolean
        Dim index As Integer = cbo.FindStringExact(text)
        If index < 0 Then Return False
        cbo.SelectedIndex = index
        Return True
    End Function

    ''' <summary>
    ''' Moves the focus to the control with its text selected, ready to be typed over.
    ''' </summary>
    Public Sub ShiftFocus(ByVal ctl As Control)
        ctl.Focus()
        If TypeOf ctl Is TextBoxBase Then CType(ctl, TextBoxBase).SelectAll()
        If TypeOf ctl Is ComboBox Then CType(ctl, ComboBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Gives the form the station's background colour, the one its designer uses.
    ''' </summary>
    Public Sub SetBackColor(ByVal frm As Form)
        frm.BackColor = Color.FromArgb(236, 233, 216)
    End Sub

End Module
