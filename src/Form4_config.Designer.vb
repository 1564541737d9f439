<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form4))
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SenderAddressTextBox = New System.Windows.Forms.TextBox
        Me.SenderAddressLabel = New System.Windows.Forms.Label
        Me.RecipientAddressLabel = New System.Windows.Forms.Label
        Me.SmtpServerLabel = New System.Windows.Forms.Label
        Me.RecipientAddressTextBox = New System.Windows.Forms.TextBox
        Me.SmtpServerTextBox = New System.Windows.Forms.TextBox
        Me.MailTabControl = New System.Windows.Forms.TabControl
        Me.SettingsTabPage = New System.Windows.Forms.TabPage
        Me.MailTestPeriodNumeric = New System.Windows.Forms.NumericUpDown
        Me.MailTestEnabledCheckBox = New System.Windows.Forms.CheckBox
        Me.MinutesLabel = New System.Windows.Forms.Label
        Me.SendMailCheckBox = New System.Windows.Forms.CheckBox
        Me.ServerNameLabel = New System.Windows.Forms.Label
        Me.TestMailButton = New System.Windows.Forms.Button
        Me.SendMailLabel = New System.Windows.Forms.Label
        Me.LogTabPage = New System.Windows.Forms.TabPage
        Me.LogSizeKbValueLabel = New System.Windows.Forms.Label
        Me.MailTestStatusLabel = New System.Windows.Forms.Label
        Me.LogSizeKbUnitLabel = New System.Windows.Forms.Label
        Me.LogSizeMbValueLabel = New System.Windows.Forms.Label
        Me.LogSizeTextBox = New System.Windows.Forms.TextBox
        Me.LogSizeLabel = New System.Windows.Forms.Label
        Me.MailTestPeriodLabel = New System.Windows.Forms.Label
        Me.MailTabControl.SuspendLayout()
        Me.SettingsTabPage.SuspendLayout()
        CType(Me.MailTestPeriodNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LogTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CloseButton, "Fermer")
        Me.CloseButton.Name = "Fermer"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SenderAddressTextBox
        '
        resources.ApplyResources(Me.SenderAddressTextBox, "Ad_Exp")
        Me.SenderAddressTextBox.Name = "Ad_Exp"
        '
        'SenderAddressLabel
        '
        resources.ApplyResources(Me.SenderAddressLabel, "Label1")
        Me.SenderAddressLabel.Name = "Label1"
        '
        'RecipientAddressLabel
        '
        resources.ApplyResources(Me.RecipientAddressLabel, "Label2")
        Me.RecipientAddressLabel.Name = "Label2"
        '
        'SmtpServerLabel
        '
        resources.ApplyResources(Me.SmtpServerLabel, "Label3")
        Me.SmtpServerLabel.Name = "Label3"
        '
        'RecipientAddressTextBox
        '
        resources.ApplyResources(Me.RecipientAddressTextBox, "Ad_Dest")
        Me.RecipientAddressTextBox.Name = "Ad_Dest"
        '
        'SmtpServerTextBox
        '
        resources.ApplyResources(Me.SmtpServerTextBox, "Serveur_smtp")
        Me.SmtpServerTextBox.Name = "Serveur_smtp"
        '
        'MailTabControl
        '
        Me.MailTabControl.Controls.Add(Me.SettingsTabPage)
        Me.MailTabControl.Controls.Add(Me.LogTabPage)
        resources.ApplyResources(Me.MailTabControl, "Mail")
        Me.MailTabControl.Name = "Mail"
        Me.MailTabControl.SelectedIndex = 0
        '
        'SettingsTabPage
        '
        Me.SettingsTabPage.Controls.Add(Me.MailTestPeriodNumeric)
        Me.SettingsTabPage.Controls.Add(Me.MailTestEnabledCheckBox)
        Me.SettingsTabPage.Controls.Add(Me.MinutesLabel)
        Me.SettingsTabPage.Controls.Add(Me.SendMailCheckBox)
        Me.SettingsTabPage.Controls.Add(Me.ServerNameLabel)
        Me.SettingsTabPage.Controls.Add(Me.TestMailButton)
        Me.SettingsTabPage.Controls.Add(Me.RecipientAddressTextBox)
        Me.SettingsTabPage.Controls.Add(Me.SmtpServerLabel)
        Me.SettingsTabPage.Controls.Add(Me.SmtpServerTextBox)
        Me.SettingsTabPage.Controls.Add(Me.RecipientAddressLabel)
        Me.SettingsTabPage.Controls.Add(Me.SenderAddressLabel)
        Me.SettingsTabPage.Controls.Add(Me.SenderAddressTextBox)
        Me.SettingsTabPage.Controls.Add(Me.SendMailLabel)
        resources.ApplyResources(Me.SettingsTabPage, "TabPage1")
        Me.SettingsTabPage.Name = "TabPage1"
        Me.SettingsTabPage.UseVisualStyleBackColor = True
        '
        'MailTestPeriodNumeric
        '
        resources.ApplyResources(Me.MailTestPeriodNumeric, "mail_test_periode_f4")
        Me.MailTestPeriodNumeric.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.MailTestPeriodNumeric.Name = "mail_test_periode_f4"
        '
        'MailTestEnabledCheckBox
        '
        resources.ApplyResources(Me.MailTestEnabledCheckBox, "mail_test_on_f4")
        Me.MailTestEnabledCheckBox.Name = "mail_test_on_f4"
        Me.MailTestEnabledCheckBox.UseVisualStyleBackColor = True
        '
        'MinutesLabel
        '
        resources.ApplyResources(Me.MinutesLabel, "Label10")
        Me.MinutesLabel.Name = "Label10"
        '
        'SendMailCheckBox
        '
        resources.ApplyResources(Me.SendMailCheckBox, "Envoi_mail")
        Me.SendMailCheckBox.Name = "Envoi_mail"
        Me.SendMailCheckBox.UseVisualStyleBackColor = True
        '
        'ServerNameLabel
        '
        resources.ApplyResources(Me.ServerNameLabel, "Label6")
        Me.ServerNameLabel.Name = "Label6"
        '
        'TestMailButton
        '
        resources.ApplyResources(Me.TestMailButton, "Mail_test")
        Me.TestMailButton.Name = "Mail_test"
        Me.TestMailButton.UseVisualStyleBackColor = True
        '
        'SendMailLabel
        '
        Me.SendMailLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SendMailLabel, "Label5")
        Me.SendMailLabel.Name = "Label5"
        '
        'LogTabPage
        '
        Me.LogTabPage.Controls.Add(Me.LogSizeKbValueLabel)
        Me.LogTabPage.Controls.Add(Me.MailTestStatusLabel)
        Me.LogTabPage.Controls.Add(Me.LogSizeKbUnitLabel)
        Me.LogTabPage.Controls.Add(Me.LogSizeMbValueLabel)
        Me.LogTabPage.Controls.Add(Me.LogSizeTextBox)
        Me.LogTabPage.Controls.Add(Me.LogSizeLabel)
        resources.ApplyResources(Me.LogTabPage, "TabPage2")
        Me.LogTabPage.Name = "TabPage2"
        Me.LogTabPage.UseVisualStyleBackColor = True
        '
        'LogSizeKbValueLabel
        '
        resources.ApplyResources(Me.LogSizeKbValueLabel, "en_ko")
        Me.LogSizeKbValueLabel.Name = "en_ko"
        '
        'MailTestStatusLabel
        '
        resources.ApplyResources(Me.MailTestStatusLabel, "Label8")
        Me.MailTestStatusLabel.Name = "Label8"
        '
        'LogSizeKbUnitLabel
        '
        resources.ApplyResources(Me.LogSizeKbUnitLabel, "Label7")
        Me.LogSizeKbUnitLabel.Name = "Label7"
        '
        'LogSizeMbValueLabel
        '
        resources.ApplyResources(Me.LogSizeMbValueLabel, "En_Mo")
        Me.LogSizeMbValueLabel.Name = "En_Mo"
        '
        'LogSizeTextBox
        '
        resources.ApplyResources(Me.LogSizeTextBox, "Taille_log")
        Me.LogSizeTextBox.Name = "Taille_log"
        '
        'LogSizeLabel
        '
        resources.ApplyResources(Me.LogSizeLabel, "Label4")
        Me.LogSizeLabel.Name = "Label4"
        '
        'MailTestPeriodLabel
        '
        resources.ApplyResources(Me.MailTestPeriodLabel, "Label9")
        Me.MailTestPeriodLabel.Name = "Label9"
        '
        'Form4
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.MailTestPeriodLabel)
        Me.Controls.Add(Me.MailTabControl)
        Me.Controls.Add(Me.CloseButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form4"
        Me.MailTabControl.ResumeLayout(False)
        Me.SettingsTabPage.ResumeLayout(False)
        Me.SettingsTabPage.PerformLayout()
        CType(Me.MailTestPeriodNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LogTabPage.ResumeLayout(False)
        Me.LogTabPage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SenderAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SenderAddressLabel As System.Windows.Forms.Label
    Friend WithEvents RecipientAddressLabel As System.Windows.Forms.Label
    Friend WithEvents SmtpServerLabel As System.Windows.Forms.Label
    Friend WithEvents RecipientAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SmtpServerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MailTabControl As System.Windows.Forms.TabControl
    Friend WithEvents SettingsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents LogTabPage As System.Windows.Forms.TabPage
    Friend WithEvents LogSizeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LogSizeLabel As System.Windows.Forms.Label
    Friend WithEvents TestMailButton As System.Windows.Forms.Button
    Friend WithEvents SendMailLabel As System.Windows.Forms.Label
    Friend WithEvents ServerNameLabel As System.Windows.Forms.Label
    Friend WithEvents SendMailCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LogSizeKbUnitLabel As System.Windows.Forms.Label
    Friend WithEvents LogSizeMbValueLabel As System.Windows.Forms.Label
    Friend WithEvents MailTestStatusLabel As System.Windows.Forms.Label
    Friend WithEvents LogSizeKbValueLabel As System.Windows.Forms.Label
    Friend WithEvents MailTestPeriodLabel As System.Windows.Forms.Label
    Friend WithEvents MailTestEnabledCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MinutesLabel As System.Windows.Forms.Label
    Friend WithEvents MailTestPeriodNumeric As System.Windows.Forms.NumericUpDown

End Class
