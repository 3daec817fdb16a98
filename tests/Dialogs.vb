''' <summary>
''' Runs a click that opens a modal window and answers that window: a file dialog gets FileName
''' and its Save/Open button, any other window, and any window after the file dialog, is closed.
''' Returns the last window answered, or Nothing when none opened.
''' </summary>
Module Dialogs
    Function Answering(click As Action, Optional fileName As String = Nothing) As Form
        Dim answered As Form = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim shown As Form = Nothing
                               For Each o As Form In Application.OpenForms
                                   If o.Modal AndAlso o IsNot answered Then shown = o
                               Next
                               If shown Is Nothing Then Exit Sub
                               answered = shown
                               If fileName Is Nothing Then
                                   t.Stop()
                                   answered.Close()
                                   Exit Sub
                               End If
                               For Each c As Control In answered.Controls
                                   If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = fileName
                               Next
                               fileName = Nothing
                               answered.AcceptButton.PerformClick()
                           End Sub
        t.Start()
        click()
        t.Stop()
        Return answered
    End Function

    ''' <summary>
    ''' The text of a message box, which Mono keeps in a private field of its window.
    ''' </summary>
    Function MessageText(box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
    End Function
End Module
