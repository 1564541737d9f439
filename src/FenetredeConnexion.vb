Public Class FenetredeConnexion
    ''' <summary>
    ''' Set by Form1 before ShowDialog: True for a local card, False for a network connection.
    ''' </summary>
    Public local_cnx As Boolean = True
    ''' <summary>
    ''' Read by Form1 after ShowDialog: True only when the user confirmed with OK.
    ''' </summary>
    Public go_cnx As Boolean = False

    Private Sub FenetredeConnexion_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Each showing starts unconfirmed, so closing the window by its box connects nothing.
            go_cnx = False
            ' Address, port and password apply to a network connection only.
            IP.Enabled = Not local_cnx
            Port.Enabled = Not local_cnx
            mdp.Enabled = Not local_cnx
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        go_cnx = True
        Me.Close()
    End Sub

    Private Sub Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annuler.Click
        go_cnx = False
        Me.Close()
    End Sub
End Class
