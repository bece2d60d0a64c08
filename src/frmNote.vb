Public Class frmNote

    ''' <summary>
    ''' The key of the item in myRoom.colItems, for example "K3".
    ''' </summary>
    Public ItemIndex As String

    Private Sub frmNote_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtNote.Text = myRoom.colItems.Item(ItemIndex).Notes
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        myRoom.colItems.Item(ItemIndex).Notes = txtNote.Text
        myRoom.SaveItem(myRoom.colItems.Item(ItemIndex))
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
