''' <summary>
''' Answers the program's next modal dialog as a user would: a timer on the UI thread finds the
''' dialog form by its title once ShowDialog has opened it and hands it to the answer. Disposing
''' the returned timer stops it if no dialog came.
''' </summary>
Public Module Dialogs

    Public Function answer_dialog(ByVal title As String, ByVal answer As Action(Of Form)) As IDisposable
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal And f.Text = title)
                               If dialog Is Nothing Then Exit Sub
                               t.Stop()
                               answer(dialog)
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Types the file name into a file dialog's name box and presses its Save or Open button.
    ''' </summary>
    Public Function accept_file_dialog(ByVal title As String, ByVal fileName As String) As IDisposable
        Return answer_dialog(title, Sub(dialog)
                                        Dim boxes As New List(Of Control)({dialog})
                                        Dim i As Integer = 0
                                        Do While i < boxes.Count
                                            boxes.AddRange(boxes(i).Controls.Cast(Of Control)())
                                            i += 1
                                        Loop
                                        boxes.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                        dialog.AcceptButton.PerformClick()
                                    End Sub)
    End Function

End Module
