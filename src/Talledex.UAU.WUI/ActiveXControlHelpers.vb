''' <summary>
''' Helpers shared by the Interop UserControls of this library (controls hosted as ActiveX
''' controls): colour conversion to and from OLE colours, and focus and validation wiring of the
''' child controls.
''' </summary>
Friend Module ActiveXControlHelpers

    Friend Function GetColorFromOleColor(ByVal oleColor As Integer) As System.Drawing.Color
        Return System.Drawing.ColorTranslator.FromOle(oleColor)
    End Function

    Friend Function GetOleColorFromColor(ByVal color As System.Drawing.Color) As Integer
        Return System.Drawing.ColorTranslator.ToOle(color)
    End Function

    ''' <summary>
    ''' Called when the control loses focus: when focus went to none of its children, the active
    ''' child is cleared so that the next Enter starts from the control itself.
    ''' </summary>
    Friend Sub HandleFocus(ByVal control As UserControl)
        If Not control.ContainsFocus Then
            control.ActiveControl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Hangs the validation handler on the LostFocus of a child control and of every control it
    ''' holds, now and as more are added.
    ''' </summary>
    Friend Sub WireUpHandlers(ByVal ctl As Control, ByVal validationHandler As EventHandler)
        If ctl Is Nothing Then Exit Sub
        AddHandler ctl.LostFocus, validationHandler
        AddHandler ctl.ControlAdded, Sub(sender As Object, e As ControlEventArgs) WireUpHandlers(e.Control, validationHandler)
        For Each child As Control In ctl.Controls
            WireUpHandlers(child, validationHandler)
        Next
    End Sub

End Module
