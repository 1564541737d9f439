Imports System.Threading
Imports System.Globalization
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Public Class Validation
    ''' <summary>
    ''' Licence state read from the registry value "Système" in the Load handler and written back by
    ''' the save routine; the three recognised values are "Inconu", "DémoEnCours" and
    ''' "DémoTerminée".
    ''' </summary>
    Public Système As String
    Public Chemin_HKCU As String = My.Forms.Form1.Chemin_HKCU
    ''' <summary>
    ''' Eleven translated messages at indices 0 to 10, filled by Traduction from the resources
    ''' "Tableau0" to "Tableau10"; they are empty until Traduction has run.
    ''' </summary>
    Dim Tableau(10) As String
    ''' <summary>
    ''' Lookups follow the thread's CurrentUICulture, so the culture must be set before any
    ''' GetString call.
    ''' </summary>
    Dim rm As New System.Resources.ResourceManager("PCR_Automation.LanguageGB", _
       System.Reflection.Assembly.GetExecutingAssembly())
    'Pour la traduction des tooltiptext
    Dim TicketGB As New CultureInfo("en-GB")
    Dim TicketFR As New CultureInfo("fr-FR")
    Dim TicketES As New CultureInfo("es-ES")

    ''' <summary>
    ''' Closing the form goes through the parameterless Validation_Load overload, which saves the
    ''' fields to the registry rather than reloading them.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing

        Validation_Load()
    End Sub

    'Fait apparaître une fenêtre pour que l'utilisateur rentre Nom Prénom et Email si HKCU n'existe pas ou est vide
    Private Sub Validation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim langue As String = My.Forms.Form1.langue
        ' Any language code other than "fr", "en" or "es" falls back to en-GB.
        If langue = "fr" Then
            Thread.CurrentThread.CurrentUICulture = TicketFR
        ElseIf langue = "en" Then
            Thread.CurrentThread.CurrentUICulture = TicketGB
        ElseIf langue = "es" Then
            Thread.CurrentThread.CurrentUICulture = TicketES
        Else
            Thread.CurrentThread.CurrentUICulture = TicketGB

        End If
        ' Aide is designer text: read again, it follows a language chosen after the form was built.
        Aide.Text = New System.ComponentModel.ComponentResourceManager(GetType(Validation)).GetString("Aide.Text")
        ' Runs after the culture is set and before the Select Case, because it fills Tableau,
        ' which the branches and error messages below read.
        Traduction()
        Me.CenterToScreen()
        ' Four groups of five digits; the dashes are stripped before saving or posting, so a key
        ' like 12345-67890-12345-67890 is stored as 20 digits.
        Clef_activation.Mask = "#####-#####-#####-#####"

        ' Opened writable; if the subkey is missing this is Nothing, and the first GetValue throws
        ' into the Catch below, which closes the main form.
        Dim Validation_License As RegistryKey = Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)

        Try
            Clef_activation.Text = Validation_License.GetValue("Clef", String.Empty).ToString()
            EmailV.Text = Validation_License.GetValue("Email", String.Empty).ToString()
            NomV.Text = Validation_License.GetValue("Nom", String.Empty).ToString()
            PrénomV.Text = Validation_License.GetValue("Prénom", String.Empty).ToString()
            ' A missing "Système" value counts as "Inconu", the state where both the email and the
            ' key are editable.
            Système = Validation_License.GetValue("Système", "Inconu").ToString()
        Catch ex As Exception
            MsgBox(Tableau(4))
            My.Forms.Form1.Close()
        End Try


        ' The state decides what the user may edit: only the unknown state unlocks the email, and
        ' only the finished demo offers the button that resets the key.
        Select Case Système
            Case "Inconu"
                EmailV.ReadOnly = False
                Clef_activation.ReadOnly = False
                Boutonclef.Visible = False
                Acheter.Text = Tableau(1)
            Case "DémoEnCours"
                EmailV.ReadOnly = True
                Clef_activation.ReadOnly = False
                Boutonclef.Visible = False
                Acheter.Text = Tableau(2)
            Case "DémoTerminée"
                EmailV.ReadOnly = True
                Clef_activation.ReadOnly = True
                Boutonclef.Visible = True
                Acheter.Text = Tableau(3)
            ' Any other stored value is handled like a failed registry read.
            Case Else
                MsgBox(Tableau(4))
                My.Forms.Form1.Close()

        End Select
        If Validation_License IsNot Nothing Then Validation_License.Close()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub
    Private Sub Acheter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Acheter.Click
        ' The email is checked before anything is saved or sent; a rejected address only shows
        ' message 5.
        If Verif_Email(EmailV.Text) = False Then
            MsgBox(Tableau(5))
        Else
            ' Saves the current fields to the registry before posting, so the stored and sent
            ' values match.
            Validation_Load()
            'creation d'une variable URL
            Dim url_string As String = "http://licensing.example/license/PCR_Automation_Inscription.php"
            Dim bol As Boolean = True
            Dim Post_Data() As Byte
            Dim Contenu As String = String.Empty
            'variable qui va envoyer les données
            Contenu = "Nom=" + NomV.Text + "&Prénom=" + PrénomV.Text + "&Email=" + EmailV.Text + "&IP=" + My.Forms.Form1.codage(My.Forms.Form1.MachineId, 7) + _
                      "&Langue=" + My.Forms.Form1.langue + "&NomduProduit=" + My.Forms.Form1.NomduProduit + "&Version=" + My.Forms.Form1.Version _
                       + "&Nom_Prenom=" + NomV.Text + " " + PrénomV.Text + "&Mac=" + My.Forms.Form1.Macad + "&Clef=" + Replace(Clef_activation.Text, "-", String.Empty)

            Label1.Text = Contenu
            ' Encoding.Default uses the system ANSI code page, so accented characters, such as
            ' those in Prénom, are sent in that code page.
            Post_Data = System.Text.Encoding.Default.GetBytes(Contenu)
            ' Passing post data and a form-urlencoded header makes the browser control send a POST
            ' rather than a GET.
            WebBrowser1.Navigate(url_string, bol, Post_Data, "Content-Type: application/x-www-form-urlencoded" + vbCrLf)
        End If

    End Sub

    Public Function Verif_Email(ByVal data As String) As Boolean
        Return Regex.IsMatch(data, "^(?:[a-zA-Z0-9_'^&/+-])+(?:\.(?:[a-zA-Z0-9_'^&/+-])+)" + _
            "*@(?:(?:\[?(?:25[0-5]|2[0-4][0-9]|[0-1]?[0-9]?[0-9])\.(?:25[0-5]|2[0-4][0" + _
            "-9]|[0-1]?[0-9]?[0-9])\.(?:25[0-5]|2[0-4][0-9]|[0-1]?[0-9]?[0-9])\.(?:25[0" + _
            "-5]|2[0-4][0-9]|[0-1]?[0-9]?[0-9])\]?)|(?:(?:[a-zA-Z0-9-]+\.)+(?:[a-zA-Z])" + _
            "{2,4}))$")
    End Function


    Private Sub Boutonclef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boutonclef.Click
        Clef_activation.Text = String.Empty
        Clef_activation.ReadOnly = False
        EmailV.ReadOnly = False
        ' Returning to "Inconu" and then saving makes the next load open the form with the email
        ' and key editable and the key empty.
        Système = ("Inconu")
        Boutonclef.Visible = False
        Validation_Load()
    End Sub

#Region " Enregistrement dans le HKCU et vérification "
    ''' <summary>
    ''' Writes the five values back under the same HKCU path the Load handler reads; if the subkey
    ''' cannot be opened, the exception message is shown after message 4 and the main form closes.
    ''' </summary>
    Sub Validation_Load()
        Dim Validation As RegistryKey = Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)
        Try
            Validation.SetValue("Clef", Clef_activation.Text.ToString().Replace("-", String.Empty))
            Validation.SetValue("Email", EmailV.Text)
            Validation.SetValue("Nom", NomV.Text)
            Validation.SetValue("Prénom", PrénomV.Text)
            Validation.SetValue("Système", Système)
            ''de sauvegarde e^tre sur que le registre soit de création 
            Validation.Flush()
        Catch ex As Exception
            MsgBox(Tableau(4) + vbCrLf + ex.Message.ToString())
            My.Forms.Form1.Close()
        End Try

    End Sub

    Private Sub Fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fermer.Click
        Close()
    End Sub
#End Region

#Region " 'le Text comme 'Marcel' il soit condevirt en 'marcel '" ' verfie les controles


    ''' <summary>
    ''' Each name field is saved as soon as it passes validation, so leaving a field persists it
    ''' without pressing any button.
    ''' </summary>
    Private Sub PrenomV_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrénomV.Validated
        Validation_Load()
    End Sub
    Private Sub NomV_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomV.Validated
        Validation_Load()
    End Sub
    Private Sub EmailV_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailV.Validated
        ' Lowercased before saving, so the registry and later POSTs carry the lowercase address.
        EmailV.Text = LCase(EmailV.Text)
        Validation_Load()
    End Sub

#End Region

#Region " ' 'Ouvrair de la boite  " 'sélectionner automatiquement tous les caractères du contrôle spécifier à chaque fois que le contrôle reçoit le focus

    Private Sub Clef_activation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clef_activation.Click
        ' Selecting everything on click lets a typed key replace the whole masked value at once.
        Clef_activation.SelectAll()
    End Sub
    Private Sub Clef_activation_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles Clef_activation.MaskInputRejected

    End Sub
#End Region


#Region " 'prend en compte la langue choisie et traduit la fenetre" ''prendre en compte les modifications 'apporter'
    Public Sub Traduction()
        Me.Text = rm.GetString("Validation")
        'On check chacun des contrôles de la fenêtre, si un nom de contrôle ressemble à un nom de l'objet resx,
        'ex : Button1 alors la propriété Nom sera Remplacée par la valeur de l'objet resx par défaut
        For Each ctrl As Control In Me.Controls
            ' Matching is on a substring of the type name, so any type whose name contains
            ' "Button", a RadioButton too, gets its text from the "<Name>.Text" resource; only
            ' controls placed directly on the form are visited, not those inside containers.
            If ctrl.GetType().ToString.Contains("Button") Then
                ctrl.Text = rm.GetString(ctrl.Name.ToString() + ".Text")
            ElseIf ctrl.GetType().ToString.Contains("Label") Then
                ctrl.Text = rm.GetString(ctrl.Name.ToString() + ".Text")
            ElseIf ctrl.GetType().ToString.Contains("CheckBox") Then
                ctrl.Text = rm.GetString(ctrl.Name.ToString() + ".Text")
            ElseIf ctrl.GetType().ToString.Contains("ComboBox") Then
                ctrl.Text = rm.GetString(ctrl.Name.ToString() + ".Text")
            ElseIf ctrl.GetType().ToString.Contains("MenuStrip") Then
                Dim TPMenu As MenuStrip = ctrl
                For Each TPMenu_Item As ToolStripMenuItem In TPMenu.Items
                    TPMenu_Item.Text = rm.GetString(TPMenu_Item.Name.ToString() + ".Text")
                    TPMenu_Item.ToolTipText = rm.GetString(TPMenu_Item.Name.ToString() + ".ToolTipText")
                    If TPMenu_Item.GetType().ToString.Contains("ToolStripMenuItem") Then
                        For Each TPMenu_Sous_Item In TPMenu_Item.DropDownItems
                            ' A separator tagged "Separator" ends the scan of that drop-down, so
                            ' items after it keep their designer text.
                            If TPMenu_Sous_Item.GetType().ToString.Contains("ToolStripSeparator") AndAlso TPMenu_Sous_Item.Tag = "Separator" Then
                                Exit For
                            End If
                            If TPMenu_Sous_Item.GetType().ToString.Contains("ToolStripMenuItem") Then
                                Dim TPMenu_Item2 As ToolStripDropDownItem = TPMenu_Sous_Item
                                TPMenu_Sous_Item.Text = rm.GetString(TPMenu_Sous_Item.Name.ToString() + ".Text")
                            End If
                        Next
                    End If
                Next
            End If
        Next
        Dim i As Integer = 0
        ' Tableau.Length is 11, so the keys "Tableau0" through "Tableau10" are read.
        For i = 0 To Tableau.Length - 1
            Tableau(i) = rm.GetString("Tableau" + i.ToString)
        Next
    End Sub
#End Region

End Class
