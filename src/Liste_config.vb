Public Class Liste_config

    Private Sub Liste_config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' DV_Capteur is the sensor view that Form1.Lecture_config prepares.
        DataGridView1.DataSource = My.Forms.Form1.DV_Capteur
    End Sub

    Private Sub Fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fermer.Click
        Me.Close()
    End Sub

End Class
