''' <summary>
''' Handles the base type's Load event with an empty handler, so loading runs no extra setup.
''' </summary>
Public Class TextEntryControl

    Private Sub TextEntryControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
