''' <summary>Langue &gt; English, Español, Français: Form1's texts, the stored choice, and the forms opened afterwards.</summary>
Public Class Langue
    Implements IDisposable

    Public Sub New()
        Harness.Installer()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Harness.Arreter()
    End Sub

    <Theory>
    <InlineData("Anglais_ToolStripMenuItem", "en", "PCR Automation", "Quit", "Closes the application", "Board: ", "auto_pcr_en.chm", "1306674336_Australia")>
    <InlineData("Espagnol_ToolStripMenuItem", "es", "Automatización PCR", "Salir", "Cierra la aplicación", "Tarjeta: ", "auto_pcr_es.chm", "1306674263_Spain")>
    <InlineData("Francais_ToolStripMenuItem", "fr", "Automatisation PCR", "Quitter", "Ferme l'application", "Carte : ", "auto_pcr.chm", "1306674169_france")>
    Public Sub LeMenuLangueTraduitForm1EtLeChoixResteAuDemarrageSuivant(ByVal menu As String, ByVal code As String, ByVal titre As String, ByVal quitter As String, ByVal bulle As String, ByVal prefixe As String, ByVal aide As String, ByVal drapeau As String)
        ' Each case gives a language item's name, the code stored for it, and Form1's texts, help
        ' file and flag expected after choosing it.
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        ' The installer stores "fr": French is chosen from English, so that it is a change.
        If code = "fr" Then f.Anglais_ToolStripMenuItem.PerformClick()
        ' The item is looked up by name in the Langue drop-down, so the name in each case must
        ' match the designer's.
        CType(f.Langue_ToolStripMenuItem.DropDownItems(menu), ToolStripMenuItem).PerformClick()

        ' The choice is stored under the "langue" value of the program's key.
        Assert.Equal(code, Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Harness.Cle).GetValue("langue"))
        Assert.Equal(titre, f.Text)
        Assert.Equal(quitter, f.Quitter.Text)
        ' ToolTip1 and sinfo are private fields, so reflection reads them.
        Dim bulles As ToolTip = GetType(Acquisition.Form1).GetField("ToolTip1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Assert.Equal(bulle, bulles.GetToolTip(f.Quitter))
        Dim sinfo As String() = GetType(Acquisition.Form1).GetField("sinfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        ' sinfo(13) holds the prefix shown before a card name.
        Assert.Equal(prefixe, sinfo(13))
        Assert.Equal(aide, f.HelpProvider1.HelpNamespace)
        Dim attendu As Drawing.Bitmap = Acquisition.My.Resources.ResourceManager.GetObject(drapeau)
        ' The flag is compared on the pixel at (8, 8) rather than by reference.
        Assert.Equal(attendu.GetPixel(8, 8), CType(f.Langue_ToolStripMenuItem.Image, Drawing.Bitmap).GetPixel(8, 8))

        ' Restarting shows that the stored code is read back and applied at start.
        f = Harness.Demarrer()
        Assert.Equal(code, f.langue)
        Assert.Equal(titre, f.Text)
    End Sub

    ''' <summary>Spanish is the branch that Form4, Liste_Cnx and Validation first wrote for another language.
    ''' Validation, first shown in French, is shown again: its designer text must follow the choice too.</summary>
    <Fact>
    Public Sub LesFenetresOuvertesEnsuiteSuiventLaLangueChoisie()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim vus As New List(Of String)
        ' For each dialog, the handler records its title and its Fermer button's text, plus the
        ' first 24 characters of Validation's help.
        Harness.Dialogue = Sub(d As Form)
                               vus.Add(d.Text & " | " & d.Controls.Find("Fermer", True)(0).Text)
                               If TypeOf d Is Acquisition.Validation Then vus.Add(CType(d, Acquisition.Validation).Aide.Text.Substring(0, 24))
                               d.Close()
                           End Sub
        ' Validation opens in French first, then again after Spanish is chosen, which checks that
        ' its designer text follows the change.
        f.VersionIllimitéeToolStripMenuItem.PerformClick()
        Harness.Attendre()
        f.Espagnol_ToolStripMenuItem.PerformClick()
        f.ConfigurationGénéraleToolStripMenuItem.PerformClick()
        Harness.Attendre()
        f.VersionIllimitéeToolStripMenuItem.PerformClick()
        Harness.Attendre()
        Assert.Equal({"Enregistrement du logiciel | Fermer", "Pour enregistrer le logi", "Configuración general | Cerrar", "Registro del programa | Cerrar", "Para registrar el progra"}, vus)

        f.GérerLaListeToolStripMenuItem.PerformClick()
        Harness.Attendre()
        ' Single requires exactly one card list among the open forms.
        Dim liste As Acquisition.Liste_Cnx = Application.OpenForms.OfType(Of Acquisition.Liste_Cnx).Single()
        Assert.Equal("Lista de tarjetas", liste.Text)
        Assert.Equal({"Crear", "Eliminar", "Guardar", "Salir"}, {liste.Créer.Text, liste.Supprimer.Text, liste.Enregistrer.Text, liste.Quitter.Text})
        Assert.Equal("Tarjeta", liste.DataGridView1.Columns(0).HeaderText)
    End Sub

    <Fact>
    Public Sub LesCartesDuMenuConnexionGardentLeurTexteAuChangementDeLangue()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        f.Anglais_ToolStripMenuItem.PerformClick()
        Assert.Equal("Manage the list", f.GérerLaListeToolStripMenuItem.Text)
        ' Card items keep their card name after the language changes, while the menu's own items
        ' are translated.
        Assert.Equal("Config_generale", f.ConnexionToolStripMenuItem.DropDownItems("Config_generale").Text)
    End Sub
End Class
