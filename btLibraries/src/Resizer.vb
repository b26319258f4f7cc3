''' <summary>Records the layout of a form's controls and scales it to the form's new size.</summary>
Public Class Resizer
    Private mClientSize As Size
    Private ReadOnly mBounds As New Dictionary(Of Control, Rectangle)

    ''' <summary>Records the form's client size and the bounds of all its controls, nested ones included.</summary>
    Public Sub FindAllControls(form As Form)
        mClientSize = form.ClientSize
        mBounds.Clear()
        Record(form.Controls)
    End Sub

    ''' <summary>Scales every recorded control by the ratio of the form's client size to the recorded one.</summary>
    Public Sub ResizeAllControls(form As Form)
        If mClientSize.Width = 0 OrElse mClientSize.Height = 0 OrElse form.ClientSize.Width = 0 OrElse form.ClientSize.Height = 0 Then Return
        Dim fx As Double = form.ClientSize.Width / mClientSize.Width
        Dim fy As Double = form.ClientSize.Height / mClientSize.Height
        For Each recorded In mBounds
            Dim r As Rectangle = recorded.Value
            recorded.Key.Bounds = New Rectangle(CInt(r.X * fx), CInt(r.Y * fy), CInt(r.Width * fx), CInt(r.Height * fy))
        Next
    End Sub

    Private Sub Record(controls As Control.ControlCollection)
        For Each ctl As Control In controls
            mBounds(ctl) = ctl.Bounds
            Record(ctl.Controls)
        Next
    End Sub
End Class
