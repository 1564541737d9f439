<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Validation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Validation))
        Me.Nom = New System.Windows.Forms.Label()
        Me.Prénom = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.Label()
        Me.NomV = New System.Windows.Forms.TextBox()
        Me.PrénomV = New System.Windows.Forms.TextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Acheter = New System.Windows.Forms.Button()
        Me.EmailV = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Clef_activation = New System.Windows.Forms.MaskedTextBox()
        Me.Boutonclef = New System.Windows.Forms.Button()
        Me.Fermer = New System.Windows.Forms.Button()
        Me.Aide = New System.Windows.Forms.RichTextBox()
        Me.ChampsI = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Nom
        '
        resources.ApplyResources(Me.Nom, "Nom")
        Me.Nom.Name = "Nom"
        '
        'Prénom
        '
        resources.ApplyResources(Me.Prénom, "Prénom")
        Me.Prénom.Name = "Prénom"
        '
        'Email
        '
        resources.ApplyResources(Me.Email, "Email")
        Me.Email.Name = "Email"
        '
        'NomV
        '
        resources.ApplyResources(Me.NomV, "NomV")
        Me.NomV.Name = "NomV"
        '
        'PrénomV
        '
        resources.ApplyResources(Me.PrénomV, "PrénomV")
        Me.PrénomV.Name = "PrénomV"
        '
        'WebBrowser1
        '
        resources.ApplyResources(Me.WebBrowser1, "WebBrowser1")
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        '
        'Acheter
        '
        Me.Acheter.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Acheter, "Acheter")
        Me.Acheter.Name = "Acheter"
        Me.Acheter.UseVisualStyleBackColor = False
        '
        'EmailV
        '
        resources.ApplyResources(Me.EmailV, "EmailV")
        Me.EmailV.Name = "EmailV"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Clef_activation
        '
        Me.Clef_activation.AsciiOnly = True
        resources.ApplyResources(Me.Clef_activation, "Clef_activation")
        Me.Clef_activation.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.Clef_activation.Name = "Clef_activation"
        Me.Clef_activation.ResetOnPrompt = False
        Me.Clef_activation.ResetOnSpace = False
        '
        'Boutonclef
        '
        resources.ApplyResources(Me.Boutonclef, "Boutonclef")
        Me.Boutonclef.Name = "Boutonclef"
        Me.Boutonclef.UseVisualStyleBackColor = True
        '
        'Fermer
        '
        resources.ApplyResources(Me.Fermer, "Fermer")
        Me.Fermer.Name = "Fermer"
        Me.Fermer.UseVisualStyleBackColor = True
        '
        'Aide
        '
        Me.Aide.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Aide, "Aide")
        Me.Aide.Name = "Aide"
        '
        'ChampsI
        '
        resources.ApplyResources(Me.ChampsI, "ChampsI")
        Me.ChampsI.Name = "ChampsI"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Validation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChampsI)
        Me.Controls.Add(Me.Aide)
        Me.Controls.Add(Me.Fermer)
        Me.Controls.Add(Me.Boutonclef)
        Me.Controls.Add(Me.Clef_activation)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EmailV)
        Me.Controls.Add(Me.Acheter)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.PrénomV)
        Me.Controls.Add(Me.NomV)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.Prénom)
        Me.Controls.Add(Me.Nom)
        Me.Name = "Validation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Nom As System.Windows.Forms.Label
    Friend WithEvents Prénom As System.Windows.Forms.Label
    Friend WithEvents Email As System.Windows.Forms.Label
    Friend WithEvents NomV As System.Windows.Forms.TextBox
    Friend WithEvents PrénomV As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Acheter As System.Windows.Forms.Button
    Friend WithEvents EmailV As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Clef_activation As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Boutonclef As System.Windows.Forms.Button
    Friend WithEvents Fermer As System.Windows.Forms.Button
    Friend WithEvents Aide As System.Windows.Forms.RichTextBox
    Friend WithEvents ChampsI As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
