<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FenetredeConnexion
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelCarte = New System.Windows.Forms.Label()
        Me.Carte = New System.Windows.Forms.TextBox()
        Me.LabelIP = New System.Windows.Forms.Label()
        Me.IP = New System.Windows.Forms.TextBox()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.Port = New System.Windows.Forms.TextBox()
        Me.LabelMdp = New System.Windows.Forms.Label()
        Me.mdp = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Annuler = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelCarte
        '
        Me.LabelCarte.AutoSize = True
        Me.LabelCarte.Location = New System.Drawing.Point(12, 15)
        Me.LabelCarte.Name = "LabelCarte"
        Me.LabelCarte.Text = "N° de carte (0 = toutes)"
        '
        'Carte
        '
        Me.Carte.Location = New System.Drawing.Point(150, 12)
        Me.Carte.Name = "Carte"
        Me.Carte.Size = New System.Drawing.Size(130, 20)
        Me.Carte.TabIndex = 0
        '
        'LabelIP
        '
        Me.LabelIP.AutoSize = True
        Me.LabelIP.Location = New System.Drawing.Point(12, 41)
        Me.LabelIP.Name = "LabelIP"
        Me.LabelIP.Text = "Adresse"
        '
        'IP
        '
        Me.IP.Location = New System.Drawing.Point(150, 38)
        Me.IP.Name = "IP"
        Me.IP.Size = New System.Drawing.Size(130, 20)
        Me.IP.TabIndex = 1
        '
        'LabelPort
        '
        Me.LabelPort.AutoSize = True
        Me.LabelPort.Location = New System.Drawing.Point(12, 67)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Text = "Port"
        '
        'Port
        '
        Me.Port.Location = New System.Drawing.Point(150, 64)
        Me.Port.Name = "Port"
        Me.Port.Size = New System.Drawing.Size(130, 20)
        Me.Port.TabIndex = 2
        '
        'LabelMdp
        '
        Me.LabelMdp.AutoSize = True
        Me.LabelMdp.Location = New System.Drawing.Point(12, 93)
        Me.LabelMdp.Name = "LabelMdp"
        Me.LabelMdp.Text = "Mot de passe"
        '
        'mdp
        '
        Me.mdp.Location = New System.Drawing.Point(150, 90)
        Me.mdp.Name = "mdp"
        Me.mdp.PasswordChar = "*"c
        Me.mdp.Size = New System.Drawing.Size(130, 20)
        Me.mdp.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(124, 125)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Annuler
        '
        Me.Annuler.Location = New System.Drawing.Point(205, 125)
        Me.Annuler.Name = "Annuler"
        Me.Annuler.Size = New System.Drawing.Size(75, 23)
        Me.Annuler.TabIndex = 5
        Me.Annuler.Text = "Annuler"
        Me.Annuler.UseVisualStyleBackColor = True
        '
        'FenetredeConnexion
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Annuler
        Me.ClientSize = New System.Drawing.Size(294, 160)
        Me.Controls.Add(Me.LabelCarte)
        Me.Controls.Add(Me.Carte)
        Me.Controls.Add(Me.LabelIP)
        Me.Controls.Add(Me.IP)
        Me.Controls.Add(Me.LabelPort)
        Me.Controls.Add(Me.Port)
        Me.Controls.Add(Me.LabelMdp)
        Me.Controls.Add(Me.mdp)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Annuler)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FenetredeConnexion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connexion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelCarte As System.Windows.Forms.Label
    Friend WithEvents Carte As System.Windows.Forms.TextBox
    Friend WithEvents LabelIP As System.Windows.Forms.Label
    Friend WithEvents IP As System.Windows.Forms.TextBox
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents Port As System.Windows.Forms.TextBox
    Friend WithEvents LabelMdp As System.Windows.Forms.Label
    Friend WithEvents mdp As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Annuler As System.Windows.Forms.Button
End Class
