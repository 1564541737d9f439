<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Liste_Cnx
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Liste_Cnx))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.CarteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Dataset1 = New Acquisition.Dataset1
        Me.Quitter = New System.Windows.Forms.Button
        Me.Enregistrer = New System.Windows.Forms.Button
        Me.Supprimer = New System.Windows.Forms.Button
        Me.Créer = New System.Windows.Forms.Button
        Me.ConfigBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NumserieDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IdConfigDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Ratiometric = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.LocaleDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.AdresseDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PortDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MdPDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CarteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dataset1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConfigBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumserieDataGridViewTextBoxColumn, Me.IdConfigDataGridViewTextBoxColumn, Me.Ratiometric, Me.LocaleDataGridViewTextBoxColumn, Me.AdresseDataGridViewTextBoxColumn, Me.PortDataGridViewTextBoxColumn, Me.MdPDataGridViewTextBoxColumn})
        Me.DataGridView1.DataSource = Me.CarteBindingSource
        Me.DataGridView1.Name = "DataGridView1"
        '
        'CarteBindingSource
        '
        Me.CarteBindingSource.DataMember = "Carte"
        Me.CarteBindingSource.DataSource = Me.Dataset1
        '
        'Dataset1
        '
        Me.Dataset1.DataSetName = "Dataset1"
        Me.Dataset1.Locale = New System.Globalization.CultureInfo("fr-FR")
        Me.Dataset1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Quitter
        '
        resources.ApplyResources(Me.Quitter, "Quitter")
        Me.Quitter.Name = "Quitter"
        Me.Quitter.UseVisualStyleBackColor = True
        '
        'Enregistrer
        '
        resources.ApplyResources(Me.Enregistrer, "Enregistrer")
        Me.Enregistrer.Name = "Enregistrer"
        Me.Enregistrer.UseVisualStyleBackColor = True
        '
        'Supprimer
        '
        resources.ApplyResources(Me.Supprimer, "Supprimer")
        Me.Supprimer.Name = "Supprimer"
        Me.Supprimer.UseVisualStyleBackColor = True
        '
        'Créer
        '
        resources.ApplyResources(Me.Créer, "Créer")
        Me.Créer.Name = "Créer"
        Me.Créer.UseVisualStyleBackColor = True
        '
        'ConfigBindingSource
        '
        Me.ConfigBindingSource.DataMember = "Config"
        Me.ConfigBindingSource.DataSource = Me.Dataset1
        '
        'NumserieDataGridViewTextBoxColumn
        '
        Me.NumserieDataGridViewTextBoxColumn.DataPropertyName = "carte"
        resources.ApplyResources(Me.NumserieDataGridViewTextBoxColumn, "NumserieDataGridViewTextBoxColumn")
        Me.NumserieDataGridViewTextBoxColumn.Name = "NumserieDataGridViewTextBoxColumn"
        Me.NumserieDataGridViewTextBoxColumn.ReadOnly = True
        '
        'IdConfigDataGridViewTextBoxColumn
        '
        resources.ApplyResources(Me.IdConfigDataGridViewTextBoxColumn, "IdConfigDataGridViewTextBoxColumn")
        Me.IdConfigDataGridViewTextBoxColumn.Name = "IdConfigDataGridViewTextBoxColumn"
        Me.IdConfigDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.IdConfigDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Ratiometric
        '
        Me.Ratiometric.DataPropertyName = "Ratiometric"
        resources.ApplyResources(Me.Ratiometric, "Ratiometric")
        Me.Ratiometric.Name = "Ratiometric"
        '
        'LocaleDataGridViewTextBoxColumn
        '
        Me.LocaleDataGridViewTextBoxColumn.DataPropertyName = "Locale"
        Me.LocaleDataGridViewTextBoxColumn.FalseValue = "False"
        resources.ApplyResources(Me.LocaleDataGridViewTextBoxColumn, "LocaleDataGridViewTextBoxColumn")
        Me.LocaleDataGridViewTextBoxColumn.Name = "LocaleDataGridViewTextBoxColumn"
        Me.LocaleDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LocaleDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.LocaleDataGridViewTextBoxColumn.TrueValue = "True"
        '
        'AdresseDataGridViewTextBoxColumn
        '
        Me.AdresseDataGridViewTextBoxColumn.DataPropertyName = "Adresse"
        resources.ApplyResources(Me.AdresseDataGridViewTextBoxColumn, "AdresseDataGridViewTextBoxColumn")
        Me.AdresseDataGridViewTextBoxColumn.Name = "AdresseDataGridViewTextBoxColumn"
        '
        'PortDataGridViewTextBoxColumn
        '
        Me.PortDataGridViewTextBoxColumn.DataPropertyName = "Port"
        resources.ApplyResources(Me.PortDataGridViewTextBoxColumn, "PortDataGridViewTextBoxColumn")
        Me.PortDataGridViewTextBoxColumn.Name = "PortDataGridViewTextBoxColumn"
        '
        'MdPDataGridViewTextBoxColumn
        '
        Me.MdPDataGridViewTextBoxColumn.DataPropertyName = "Mdp"
        resources.ApplyResources(Me.MdPDataGridViewTextBoxColumn, "MdPDataGridViewTextBoxColumn")
        Me.MdPDataGridViewTextBoxColumn.Name = "MdPDataGridViewTextBoxColumn"
        '
        'Liste_Cnx
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Créer)
        Me.Controls.Add(Me.Supprimer)
        Me.Controls.Add(Me.Enregistrer)
        Me.Controls.Add(Me.Quitter)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "Liste_Cnx"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CarteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dataset1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConfigBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Quitter As System.Windows.Forms.Button
    Friend WithEvents Enregistrer As System.Windows.Forms.Button
    Friend WithEvents Supprimer As System.Windows.Forms.Button
    Friend WithEvents Créer As System.Windows.Forms.Button
    Friend WithEvents CarteBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Dataset1 As Acquisition.Dataset1
    Friend WithEvents ConfigBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NumserieDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdConfigDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Ratiometric As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LocaleDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AdresseDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PortDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MdPDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
