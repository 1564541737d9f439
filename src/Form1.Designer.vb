Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.DataView1 = New System.Data.DataView
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Quitter = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ConnexionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LocaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RéseauToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimuléeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.GérerLaListeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VoirUnLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AjouterLesLogsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OutilsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurationGénéraleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Config_Capteur = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ConcaténationDeXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConversionDeLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FenêtresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Point_Interrogation_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VersionIllimitéeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VersionPhidgetToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.AProposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Langue_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Anglais_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Espagnol_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Francais_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Versionl = New System.Windows.Forms.Label
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
        Me.DV_Config_Titre = New System.Data.DataView
        Me.DataView3 = New System.Data.DataView
        Me.DV_Carte_Liste = New System.Data.DataView
        Me.Cnx_Locale = New System.Windows.Forms.Button
        Me.au_top = New System.Windows.Forms.Button
        Me.DV_Capteur = New System.Data.DataView
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.Mat_change = New System.Windows.Forms.Label
        Me.Dataset31 = New Acquisition.Dataset3
        Me.CarteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DS_F1 = New Acquisition.Dataset1
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Logo = New System.Windows.Forms.Button
        CType(Me.DataView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DV_Config_Titre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DV_Carte_Liste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DV_Capteur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dataset31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CarteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DS_F1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Quitter
        '
        resources.ApplyResources(Me.Quitter, "Quitter")
        Me.Quitter.Name = "Quitter"
        Me.HelpProvider1.SetShowHelp(Me.Quitter, CType(resources.GetObject("Quitter.ShowHelp"), Boolean))
        Me.Quitter.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Timer2
        '
        Me.Timer2.Interval = 60000
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnexionToolStripMenuItem, Me.LogToolStripMenuItem, Me.OutilsToolStripMenuItem, Me.FenêtresToolStripMenuItem, Me.Point_Interrogation_ToolStripMenuItem, Me.Langue_ToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.MaximumSize = New System.Drawing.Size(327, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.HelpProvider1.SetShowHelp(Me.MenuStrip1, CType(resources.GetObject("MenuStrip1.ShowHelp"), Boolean))
        Me.MenuStrip1.ShowItemToolTips = True
        Me.MenuStrip1.Stretch = False
        '
        'ConnexionToolStripMenuItem
        '
        Me.ConnexionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LocaleToolStripMenuItem, Me.RéseauToolStripMenuItem, Me.SimuléeToolStripMenuItem, Me.ToolStripSeparator3, Me.GérerLaListeToolStripMenuItem, Me.ToolStripSeparator2})
        Me.ConnexionToolStripMenuItem.Name = "ConnexionToolStripMenuItem"
        resources.ApplyResources(Me.ConnexionToolStripMenuItem, "ConnexionToolStripMenuItem")
        '
        'LocaleToolStripMenuItem
        '
        Me.LocaleToolStripMenuItem.Name = "LocaleToolStripMenuItem"
        resources.ApplyResources(Me.LocaleToolStripMenuItem, "LocaleToolStripMenuItem")
        '
        'RéseauToolStripMenuItem
        '
        Me.RéseauToolStripMenuItem.Name = "RéseauToolStripMenuItem"
        resources.ApplyResources(Me.RéseauToolStripMenuItem, "RéseauToolStripMenuItem")
        '
        'SimuléeToolStripMenuItem
        '
        Me.SimuléeToolStripMenuItem.Name = "SimuléeToolStripMenuItem"
        resources.ApplyResources(Me.SimuléeToolStripMenuItem, "SimuléeToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'GérerLaListeToolStripMenuItem
        '
        Me.GérerLaListeToolStripMenuItem.Name = "GérerLaListeToolStripMenuItem"
        resources.ApplyResources(Me.GérerLaListeToolStripMenuItem, "GérerLaListeToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoirUnLogToolStripMenuItem, Me.AjouterLesLogsToolStripMenuItem})
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        resources.ApplyResources(Me.LogToolStripMenuItem, "LogToolStripMenuItem")
        '
        'VoirUnLogToolStripMenuItem
        '
        Me.VoirUnLogToolStripMenuItem.Name = "VoirUnLogToolStripMenuItem"
        resources.ApplyResources(Me.VoirUnLogToolStripMenuItem, "VoirUnLogToolStripMenuItem")
        '
        'AjouterLesLogsToolStripMenuItem
        '
        Me.AjouterLesLogsToolStripMenuItem.Name = "AjouterLesLogsToolStripMenuItem"
        resources.ApplyResources(Me.AjouterLesLogsToolStripMenuItem, "AjouterLesLogsToolStripMenuItem")
        '
        'OutilsToolStripMenuItem
        '
        Me.OutilsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurationGénéraleToolStripMenuItem, Me.Config_Capteur, Me.ToolStripSeparator4, Me.ConcaténationDeXMLToolStripMenuItem, Me.ConversionDeLogToolStripMenuItem})
        Me.OutilsToolStripMenuItem.Name = "OutilsToolStripMenuItem"
        resources.ApplyResources(Me.OutilsToolStripMenuItem, "OutilsToolStripMenuItem")
        '
        'ConfigurationGénéraleToolStripMenuItem
        '
        Me.ConfigurationGénéraleToolStripMenuItem.Name = "ConfigurationGénéraleToolStripMenuItem"
        resources.ApplyResources(Me.ConfigurationGénéraleToolStripMenuItem, "ConfigurationGénéraleToolStripMenuItem")
        '
        'Config_Capteur
        '
        Me.Config_Capteur.Name = "Config_Capteur"
        resources.ApplyResources(Me.Config_Capteur, "Config_Capteur")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ConcaténationDeXMLToolStripMenuItem
        '
        Me.ConcaténationDeXMLToolStripMenuItem.Name = "ConcaténationDeXMLToolStripMenuItem"
        resources.ApplyResources(Me.ConcaténationDeXMLToolStripMenuItem, "ConcaténationDeXMLToolStripMenuItem")
        '
        'ConversionDeLogToolStripMenuItem
        '
        Me.ConversionDeLogToolStripMenuItem.Name = "ConversionDeLogToolStripMenuItem"
        resources.ApplyResources(Me.ConversionDeLogToolStripMenuItem, "ConversionDeLogToolStripMenuItem")
        '
        'FenêtresToolStripMenuItem
        '
        Me.FenêtresToolStripMenuItem.BackColor = System.Drawing.Color.PaleTurquoise
        resources.ApplyResources(Me.FenêtresToolStripMenuItem, "FenêtresToolStripMenuItem")
        Me.FenêtresToolStripMenuItem.Name = "FenêtresToolStripMenuItem"
        '
        'Point_Interrogation_ToolStripMenuItem
        '
        Me.Point_Interrogation_ToolStripMenuItem.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Point_Interrogation_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VersionIllimitéeToolStripMenuItem, Me.AideToolStripMenuItem, Me.VersionPhidgetToolStripMenuItem4, Me.AProposToolStripMenuItem})
        Me.Point_Interrogation_ToolStripMenuItem.Name = "Point_Interrogation_ToolStripMenuItem"
        resources.ApplyResources(Me.Point_Interrogation_ToolStripMenuItem, "Point_Interrogation_ToolStripMenuItem")
        '
        'VersionIllimitéeToolStripMenuItem
        '
        Me.VersionIllimitéeToolStripMenuItem.AutoToolTip = True
        Me.VersionIllimitéeToolStripMenuItem.Name = "VersionIllimitéeToolStripMenuItem"
        resources.ApplyResources(Me.VersionIllimitéeToolStripMenuItem, "VersionIllimitéeToolStripMenuItem")
        '
        'AideToolStripMenuItem
        '
        Me.AideToolStripMenuItem.Name = "AideToolStripMenuItem"
        resources.ApplyResources(Me.AideToolStripMenuItem, "AideToolStripMenuItem")
        '
        'VersionPhidgetToolStripMenuItem4
        '
        Me.VersionPhidgetToolStripMenuItem4.Name = "VersionPhidgetToolStripMenuItem4"
        resources.ApplyResources(Me.VersionPhidgetToolStripMenuItem4, "VersionPhidgetToolStripMenuItem4")
        '
        'AProposToolStripMenuItem
        '
        Me.AProposToolStripMenuItem.Name = "AProposToolStripMenuItem"
        resources.ApplyResources(Me.AProposToolStripMenuItem, "AProposToolStripMenuItem")
        '
        'Langue_ToolStripMenuItem
        '
        Me.Langue_ToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Langue_ToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.Langue_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Langue_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Anglais_ToolStripMenuItem, Me.Espagnol_ToolStripMenuItem, Me.Francais_ToolStripMenuItem})
        Me.Langue_ToolStripMenuItem.Image = My.Resources._1306674169_france
        resources.ApplyResources(Me.Langue_ToolStripMenuItem, "Langue_ToolStripMenuItem")
        Me.Langue_ToolStripMenuItem.Name = "Langue_ToolStripMenuItem"
        '
        'Anglais_ToolStripMenuItem
        '
        Me.Anglais_ToolStripMenuItem.Image = My.Resources._1306674336_Australia
        resources.ApplyResources(Me.Anglais_ToolStripMenuItem, "Anglais_ToolStripMenuItem")
        Me.Anglais_ToolStripMenuItem.Name = "Anglais_ToolStripMenuItem"
        '
        'Espagnol_ToolStripMenuItem
        '
        Me.Espagnol_ToolStripMenuItem.Image = My.Resources._1306674263_Spain
        resources.ApplyResources(Me.Espagnol_ToolStripMenuItem, "Espagnol_ToolStripMenuItem")
        Me.Espagnol_ToolStripMenuItem.Name = "Espagnol_ToolStripMenuItem"
        '
        'Francais_ToolStripMenuItem
        '
        Me.Francais_ToolStripMenuItem.Image = My.Resources._1306674169_france
        resources.ApplyResources(Me.Francais_ToolStripMenuItem, "Francais_ToolStripMenuItem")
        Me.Francais_ToolStripMenuItem.Name = "Francais_ToolStripMenuItem"
        '
        'Versionl
        '
        resources.ApplyResources(Me.Versionl, "Versionl")
        Me.Versionl.ForeColor = System.Drawing.Color.Red
        Me.Versionl.Name = "Versionl"
        Me.HelpProvider1.SetShowHelp(Me.Versionl, CType(resources.GetObject("Versionl.ShowHelp"), Boolean))
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("ToolStripComboBox1.AutoCompleteCustomSource"), resources.GetString("ToolStripComboBox1.AutoCompleteCustomSource1")})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        resources.ApplyResources(Me.ToolStripComboBox1, "ToolStripComboBox1")
        '
        'Cnx_Locale
        '
        resources.ApplyResources(Me.Cnx_Locale, "Cnx_Locale")
        Me.Cnx_Locale.Name = "Cnx_Locale"
        Me.HelpProvider1.SetShowHelp(Me.Cnx_Locale, CType(resources.GetObject("Cnx_Locale.ShowHelp"), Boolean))
        Me.Cnx_Locale.UseVisualStyleBackColor = True
        '
        'au_top
        '
        resources.ApplyResources(Me.au_top, "au_top")
        Me.au_top.BackColor = System.Drawing.Color.Silver
        Me.au_top.Name = "au_top"
        Me.HelpProvider1.SetShowHelp(Me.au_top, CType(resources.GetObject("au_top.ShowHelp"), Boolean))
        Me.au_top.UseVisualStyleBackColor = False
        '
        'WebBrowser1
        '
        resources.ApplyResources(Me.WebBrowser1, "WebBrowser1")
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.HelpProvider1.SetShowHelp(Me.WebBrowser1, CType(resources.GetObject("WebBrowser1.ShowHelp"), Boolean))
        '
        'Mat_change
        '
        resources.ApplyResources(Me.Mat_change, "Mat_change")
        Me.Mat_change.ForeColor = System.Drawing.Color.Red
        Me.Mat_change.Name = "Mat_change"
        Me.HelpProvider1.SetShowHelp(Me.Mat_change, CType(resources.GetObject("Mat_change.ShowHelp"), Boolean))
        '
        'Dataset31
        '
        Me.Dataset31.DataSetName = "Dataset3"
        Me.Dataset31.Locale = New System.Globalization.CultureInfo("fr-FR")
        Me.Dataset31.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CarteBindingSource
        '
        Me.CarteBindingSource.DataMember = "Carte"
        Me.CarteBindingSource.DataSource = Me.DS_F1
        '
        'DS_F1
        '
        Me.DS_F1.DataSetName = "Dataset1"
        Me.DS_F1.Locale = New System.Globalization.CultureInfo("fr-FR")
        Me.DS_F1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'HelpProvider1
        '
        resources.ApplyResources(Me.HelpProvider1, "HelpProvider1")
        '
        'Logo
        '
        resources.ApplyResources(Me.Logo, "Logo")
        Me.Logo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Logo.Name = "Logo"
        Me.HelpProvider1.SetShowHelp(Me.Logo, CType(resources.GetObject("Logo.ShowHelp"), Boolean))
        '
        'Form1
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.au_top)
        Me.Controls.Add(Me.Quitter)
        Me.Controls.Add(Me.Mat_change)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Cnx_Locale)
        Me.Controls.Add(Me.Versionl)
        Me.Controls.Add(Me.Logo)
        Me.Controls.Add(Me.MenuStrip1)
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me, resources.GetString("$this.HelpString"))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        CType(Me.DataView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DV_Config_Titre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DV_Carte_Liste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DV_Capteur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dataset31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CarteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DS_F1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dataset11 As Acquisition.Dataset1
    Friend WithEvents Dataset1 As Acquisition.Dataset1
    Friend WithEvents DataView1 As System.Data.DataView
    Friend WithEvents Logo As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Dataset31 As Acquisition.Dataset3
    Public WithEvents DV_Config_Titre As System.Data.DataView
    Friend WithEvents DataView3 As System.Data.DataView
    Friend WithEvents DateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Quitter As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ConnexionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutilsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Point_Interrogation_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Versionl As System.Windows.Forms.Label
    Friend WithEvents FenêtresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents LocaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RéseauToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SimuléeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GérerLaListeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcaténationDeXMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConversionDeLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationGénéraleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VoirUnLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DS_F1 As Acquisition.Dataset1
    Public WithEvents DV_Carte_Liste As System.Data.DataView
    Public WithEvents CarteBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents VersionIllimitéeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AProposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjouterLesLogsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Cnx_Locale As System.Windows.Forms.Button
    Friend WithEvents au_top As System.Windows.Forms.Button
    Friend WithEvents Config_Capteur As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DV_Capteur As System.Data.DataView
    Friend WithEvents VersionPhidgetToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Langue_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Francais_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Anglais_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mat_change As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Espagnol_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
