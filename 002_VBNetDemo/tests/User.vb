<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Acts on the shown form and its grid as a user would.</summary>
Module User
    Function ShowForm(ByRef grid As AxGrid) As VBNetDemo.frmDemo3
        Dim form As New VBNetDemo.frmDemo3()
        form.Show()
        Application.DoEvents()
        grid = CType(GetType(VBNetDemo.frmDemo3).GetProperty("AxGrid1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), AxGrid)
        Return form
    End Function

    <Extension>
    Sub TypeText(grid As AxGrid, keys As String)
        For Each key In keys
            grid.TypeKey(key)
        Next
    End Sub

    ''' <summary>The open editor over the current cell.</summary>
    <Extension>
    Function Editor(grid As AxGrid) As Control
        Return grid.Controls.Cast(Of Control)().Single(Function(control) Not TypeOf control Is ScrollBar)
    End Function

    ''' <summary>Runs the action while a timer answers every dialog it opens by clicking its OK
    ''' button. Returns the dialogs' messages, or Nothing when none opened.</summary>
    Function Answer(action As Action) As String
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(form) form.Modal AndAlso form.Visible)
                If dialog Is Nothing Then Return
                Dim message = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                shown.Add(If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog))))
                dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "OK").PerformClick()
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return If(shown.Count = 0, Nothing, String.Join(vbLf, shown))
    End Function
End Module
