Public Class frmSetParameter

#Region "Handler"
    ''' <summary>
    ''' Writes the value into the constant that frmMain.ParamenterNum names. A diffusion constant
    ''' is taken only when it keeps the scheme stable at the current dt and dx.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim value As Double = Convert.ToDouble(numParameter.Value)
        With frmMain.CurrentParameter
            Select Case frmMain.ParamenterNum
                Case 1
                    .U_a = value
                Case 2
                    .U_b = value
                Case 3
                    .U_c = value
                Case 4
                    .synUmax = value
                Case 5
                    .U_e = value
                Case 6
                    If frmMain.CheckStability(.dt, .dx, value) Then .Du = value
                Case 7
                    .V_a = value
                Case 8
                    .V_b = value
                Case 9
                    .V_c = value
                Case 10
                    .synVmax = value
                Case 11
                    .V_e = value
                Case 12
                    If frmMain.CheckStability(.dt, .dx, value) Then .Dv = value
            End Select
        End With
        frmMain.SetLabel()
        Me.Hide()
    End Sub
#End Region

End Class
