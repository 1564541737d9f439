Imports Microsoft.Win32

''' <summary>The registration dialog (? > Version illimitée) and the other items of the "?" menu.</summary>
Public Class Enregistrement
    Implements IDisposable

    Public Sub New()
        Harness.Installer()
        ' Validation is a default instance; clearing it before and after makes each test build a
        ' new dialog instead of reusing one already shown.
        Acquisition.My.MyProject.Forms.Validation = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Acquisition.My.MyProject.Forms.Validation = Nothing
        Harness.Arreter()
    End Sub

    Private Shared Function Texte(ByVal nom As String) As String
        ' Expected texts come from the "PCR_Automation.LanguageGB" resources in French culture.
        Return New Resources.ResourceManager("PCR_Automation.LanguageGB", GetType(Acquisition.Validation).Assembly).GetString(nom, New Globalization.CultureInfo("fr-FR"))
    End Function

    Private Shared Function Registre(ByVal nom As String) As Object
        Return Registry.CurrentUser.OpenSubKey(Harness.Cle).GetValue(nom)
    End Function

    ''' <summary>Opens the dialog as a user does (? > Version illimitée), acts in it, then presses Fermer.</summary>
    Private Shared Sub Ouvrir(ByVal f As Acquisition.Form1, ByVal action As Action(Of Acquisition.Validation))
        ' An exception in the action is caught so that Fermer is still pressed and the dialog
        ' closes. It is thrown again once the dialog has returned, so a failed assertion ends the
        ' test outside the dialog's message loop.
        Dim erreur As Exception = Nothing
        ' The action runs after the harness's tick, so that the harness can answer its message boxes.
        Harness.Dialogue = Sub(d As Form) d.BeginInvoke(New MethodInvoker(Sub()
                                                                            Try
                                                                                action(DirectCast(d, Acquisition.Validation))
                                                                            Catch ex As Exception
                                                                                erreur = ex
                                                                            End Try
                                                                            DirectCast(d, Acquisition.Validation).Fermer.PerformClick()
                                                                        End Sub))
        ' The menu item shows the dialog modally; the harness timer then calls Dialogue inside its
        ' loop.
        f.VersionIllimitéeToolStripMenuItem.PerformClick()
        Harness.Attendre()
        If erreur IsNot Nothing Then Throw erreur
    End Sub

    <Fact>
    Public Sub VersionIllimiteeRelitLesChampsEtLesGardeALaValidationEtALaFermeture()
        Dim cle As RegistryKey = Registry.CurrentUser.OpenSubKey(Harness.Cle, True)
        ' These values are written before the start, so the dialog has to read them from the
        ' registry when it opens.
        cle.SetValue("Nom", "Dupont") : cle.SetValue("Prénom", "Jean") : cle.SetValue("Email", "jean@exemple.fr") : cle.SetValue("Clef", "12345678901234567890")
        cle.Close()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim lus As String() = Nothing
        Dim valide As Object = Nothing
        Ouvrir(f, Sub(d)
                      ' The fields are captured before any edit. The expected key shows that it is
                      ' displayed in groups of five separated by dashes.
                      lus = {d.Text, d.NomV.Text, d.PrénomV.Text, d.EmailV.Text, d.Clef_activation.Text}
                      ' Leaving a field validates it: the e-mail is lower-cased and kept at once.
                      d.EmailV.Focus()
                      d.EmailV.Text = "Jean.Martin@Exemple.FR"
                      d.NomV.Focus()
                      ' This is read while the dialog is still open, so it shows what was stored
                      ' when the e-mail field lost focus.
                      valide = Registre("Email")
                      d.NomV.Text = "Martin"
                      d.Clef_activation.Text = "11111222223333344444"
                  End Sub)
        ' Système was never set, and it is written as "Inconu" when the dialog closes.
        Assert.Equal({Texte("Validation"), "Dupont", "Jean", "jean@exemple.fr", "12345-67890-12345-67890"}, lus)
        Assert.Equal("jean.martin@exemple.fr", valide)
        ' Closing keeps every field, the key without its dashes.
        Assert.Equal({"Martin", "Jean", "jean.martin@exemple.fr", "11111222223333344444", "Inconu"},
                     {"Nom", "Prénom", "Email", "Clef", "Système"}.Select(AddressOf Registre).ToArray())
    End Sub

    <Theory>
    <InlineData(Nothing, "Tableau1", False, False, False)>
    <InlineData("DémoEnCours", "Tableau2", True, False, False)>
    <InlineData("DémoTerminée", "Tableau3", True, True, True)>
    Public Sub LeSystemeRegleLeBoutonVertEtLesChampsModifiables(ByVal systeme As String, ByVal tableau As String, ByVal emailFige As Boolean, ByVal clefFigee As Boolean, ByVal nouvelleClef As Boolean)
        ' Nothing leaves Système unset, as a fresh install has it.
        If systeme IsNot Nothing Then Registry.CurrentUser.OpenSubKey(Harness.Cle, True).SetValue("Système", systeme)
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim etat As Object() = Nothing
        Ouvrir(f, Sub(d) etat = {d.Acheter.Text, d.EmailV.ReadOnly, d.Clef_activation.ReadOnly, d.Boutonclef.Visible})
        ' The Acheter text follows the case's table entry. The e-mail and key fields lock as the
        ' case says, and the new-key button shows only for DémoTerminée.
        Assert.Equal({Texte(tableau), emailFige, clefFigee, nouvelleClef}, etat)
    End Sub

    <Fact>
    Public Sub UnSystemeAutreAvertitEtFermeLeProgramme()
        ' "Licence" is none of the three values the other test handles.
        Registry.CurrentUser.OpenSubKey(Harness.Cle, True).SetValue("Système", "Licence")
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Ouvrir(f, Sub(d)
                  End Sub)
        ' Such a value answers one message, Tableau4, and hides the main form.
        Assert.Equal({Texte("Tableau4")}, Harness.Messages)
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub NouvelleClefEffaceLaClefEtLaRendModifiable()
        Dim cle As RegistryKey = Registry.CurrentUser.OpenSubKey(Harness.Cle, True)
        ' DémoTerminée with a stored key locks the key field and shows the new-key button.
        cle.SetValue("Système", "DémoTerminée") : cle.SetValue("Clef", "12345678901234567890")
        cle.Close()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim etat As Object() = Nothing
        Ouvrir(f, Sub(d)
                      d.Boutonclef.PerformClick()
                      etat = {Replace(d.Clef_activation.Text, "-", String.Empty).Trim(), d.Clef_activation.ReadOnly, d.EmailV.ReadOnly, d.Boutonclef.Visible, Registre("Système")}
                  End Sub)
        ' The button empties the key, unlocks both fields, hides itself and resets Système to
        ' "Inconu". The stored key is emptied too.
        Assert.Equal({String.Empty, False, False, False, "Inconu"}, etat)
        Assert.Equal(String.Empty, Registre("Clef").ToString.Trim)
    End Sub

    <Fact>
    Public Sub AcheterRefuseUneAdresseInvalideEtPosteSinonLInscription()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim refus As String = Nothing, poste As String = Nothing
        Dim verdicts As Boolean() = Nothing
        Ouvrir(f, Sub(d)
                      d.NomV.Text = "Dupont"
                      d.PrénomV.Text = "Jean"
                      d.Clef_activation.Text = "12345678901234567890"
                      ' An address whose domain has no dot is refused first, and Label1 stays
                      ' empty.
                      d.EmailV.Text = "jean@exemple"
                      d.Acheter.PerformClick()
                      refus = d.Label1.Text
                      d.EmailV.Text = "jean@exemple.fr"
                      ' With a valid address, Label1 holds the form data that is posted.
                      d.Acheter.PerformClick()
                      poste = d.Label1.Text
                      ' Verif_Email accepts a plain address and one with a bracketed IPv4. It
                      ' refuses a space, an empty local part, the six-letter ending and an octet
                      ' of 256.
                      verdicts = {"jean.dupont@exemple.fr", "j_d+x@[192.168.0.1]", "jean dupont@exemple.fr", "@exemple.fr", "jean@exemple.france", "jean@[192.168.0.256]"}.Select(AddressOf d.Verif_Email).ToArray()
                  End Sub)
        Assert.Equal({Texte("Tableau5")}, Harness.Messages)
        Assert.Equal(String.Empty, refus)
        ' The body joins fields with &. IP carries MachineId coded with key 7, Mac carries
        ' f.Macad, and Clef holds the key as typed, without dashes.
        Assert.Equal("Nom=Dupont&Prénom=Jean&Email=jean@exemple.fr&IP=" & f.codage(f.MachineId, 7) & "&Langue=fr&NomduProduit=Automatisation PCR" &
                     "&Version=1.0.4263.26522&Nom_Prenom=Dupont Jean&Mac=" & f.Macad & "&Clef=12345678901234567890", poste)
        Assert.Equal({True, True, False, False, False, False}, verdicts)
    End Sub

    <Fact>
    Public Sub AProposDonneLaVersionEtSaDate()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        f.AProposToolStripMenuItem.PerformClick()
        Harness.Attendre()
        ' About answers a single message with the product name, version and build date.
        Assert.Equal({"Automatisation PCR version 1.0.4263.26522 du dimanche, janvier 01, 2012."}, Harness.Messages)
    End Sub

    <Fact>
    Public Sub PremierPlanBasculeLeMaintienAuDessusEtSaCouleur()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        f.au_top.PerformClick()
        ' Each click toggles TopMost and colours the button green-yellow when on and silver when
        ' off.
        Assert.Equal({True, Drawing.Color.GreenYellow}, {f.TopMost, f.au_top.BackColor})
        f.au_top.PerformClick()
        Assert.Equal({False, Drawing.Color.Silver}, {f.TopMost, f.au_top.BackColor})
    End Sub
End Class
