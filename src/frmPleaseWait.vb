''' <summary>
''' Declares no members or handlers; whatever it does comes from Form.
''' </summary>
Public Class frmPleaseWait

End Class
