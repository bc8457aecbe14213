''' <summary>
''' Dialog that reports OK or Cancel through DialogResult and keeps its inputs consistent while the
''' user edits them. When the form is shown, and whenever one of the four numeric boxes changes,
''' SetIncrement matches that box's decimal places and step to the precision of its current value.
''' Each min/max trackbar pair stays ordered because scrolling one bar past the other drags the
''' other along.
''' </summary>
Public Class frmOption

#Region "Handler"
    ' OK と Cancel ボタンにデータフロー制御を実装するための関数
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                                               Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmOption_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        SetIncrement(numdt)
        SetIncrement(numdx)
        SetIncrement(numUmax)
        SetIncrement(numVmax)
    End Sub

    Private Sub SetIncrement(ByVal Num As NumericUpDown)
        Dim s() As String
        ' The invariant culture always uses "." as the decimal separator, so the Split below works
        ' in any user locale.
        Dim num_s As String = Num.Value.ToString(Globalization.CultureInfo.InvariantCulture)
        Dim n As Integer
        s = num_s.Split("."c)
        ' For example, 0.05 gives "0.05", with two digits after the point, so DecimalPlaces
        ' becomes 2 and Increment 0.01. A whole value such as 3 has no point, giving 0 places and
        ' a step of 1.
        If s.Length = 2 Then
            n = s(1).Length
        Else
            n = 0
        End If
        Num.DecimalPlaces = n
        Num.Increment = CDec(Math.Pow(10, -n))
    End Sub
#End Region

#Region "Tackbar"
    Private Sub trackUmin_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackUmin.Scroll
        ' Dragging the minimum above the maximum pushes the maximum up with it, so min <= max
        ' always holds.
        If trackUmin.Value > trackUmax.Value Then
            trackUmax.Value = trackUmin.Value
        End If
    End Sub
    Private Sub trackUmax_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackUmax.Scroll
        If trackUmin.Value > trackUmax.Value Then
            trackUmin.Value = trackUmax.Value
        End If
    End Sub
    Private Sub trackVmin_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackVmin.Scroll
        If trackVmin.Value > trackVmax.Value Then
            trackVmax.Value = trackVmin.Value
        End If
    End Sub
    Private Sub trackVmax_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackVmax.Scroll
        If trackVmin.Value > trackVmax.Value Then
            trackVmin.Value = trackVmax.Value
        End If
    End Sub

    Private Sub numdt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numdt.ValueChanged
        ' Recomputing on each change keeps the step matched to the newly entered value's
        ' precision.
        SetIncrement(numdt)
    End Sub

    Private Sub numdx_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numdx.ValueChanged
        SetIncrement(numdx)
    End Sub

    Private Sub numUmax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numUmax.ValueChanged
        SetIncrement(numUmax)
    End Sub
    Private Sub numVmax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numVmax.ValueChanged
        SetIncrement(numVmax)
    End Sub
#End Region

End Class
