''' <summary>
''' Lets the user confirm or cancel a text entry. Each button stores its DialogResult before
''' closing, so the code that showed this modal form can tell which button was pressed.
''' </summary>
Public Class frmTextInput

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
#End Region

End Class
