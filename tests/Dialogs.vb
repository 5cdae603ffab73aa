''' <summary>
''' Answers the modal dialogs that a click opens, in turn, as a user would: each answer is a text
''' typed into the dialog's editable box (Nothing types none) and the caption of the button pressed.
''' Returns the timer that waits for them, to be stopped when no dialog comes.
''' </summary>
Module Dialogs
    Function Answer(ParamArray answers As String()) As Timer
        Dim done As Integer = 0
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If dialog Is Nothing Then Return
                Dim box As Control = Find(dialog, Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                If answers(done) IsNot Nothing Then box.Text = answers(done)
                Dim button As Button = Find(dialog, Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = answers(done + 1))
                done += 2
                If done = answers.Length Then timer.Dispose()
                button.PerformClick()
            End Sub
        timer.Start()
        Return timer
    End Function

    Function Find(parent As Control, match As Func(Of Control, Boolean)) As Control
        For Each child As Control In parent.Controls
            Dim found As Control = If(match(child), child, Find(child, match))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
End Module
