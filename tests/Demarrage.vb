Imports System.Reflection

''' <summary>The start as a new user's, the install check and the licence check.</summary>
Public Class Demarrage
    Implements IDisposable

    Public Sub New()
        Harness.Installer()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Harness.Arreter()
    End Sub

    <Fact>
    Public Sub PremierDemarrageEcritLesDefautsEtLeSuivantLesRelit()
        ' With no config_F1.xml in the fresh folder, this first start writes the defaults.
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Assert.True(f.Visible)
        Assert.True(f.Versionl.Visible)
        Assert.Equal("Config_generale", f.ConnexionToolStripMenuItem.DropDownItems("Config_generale").Text)

        ' The file is read into a new dataset, so the test checks what reached the disk rather
        ' than the form's memory.
        Dim ds As New Acquisition.Dataset1
        ds.ReadXml("config_F1.xml")
        For Each config As String In {"Config_1", "Config_2", "Config_3", "Config_4"}
            ' Each of the four default configurations has 25 rows.
            Assert.Equal(25, ds.Config.Select("Id_Config='" & config & "'").Length)
        Next
        ' Only four channels of Config_2 are active; the second Select sorts them by Libelle.
        Dim actives As String() = ds.Config.Select("Id_Config='Config_2' AND Activee=True", "Libelle").Select(Function(r) r("Libelle").ToString).ToArray
        Assert.Equal({"Pression 1", "Sortie_voie_0", "Temperature_1", "Temperature_couvercle"}, actives)
        Assert.NotNull(ds.Carte.FindBycarte("Config_generale"))
        Assert.NotEmpty(ds.Capteur.Rows)

        ' The next start reads the file back instead of writing the defaults again. A setting
        ' missing before others gets its placeholder back, and the others keep their values.
        ds.Carte.FindBycarte("Config_generale").Adresse = "relue"
        ds.AppliConfig.FindByAC_Nom("adresse_mail_exp").Delete()
        ds.AppliConfig.FindByAC_Nom("serveur_smtp").AC_Valeur = "localhost"
        ds.WriteXml("config_F1.xml")
        ' Demarrer disposes the running form and starts another in the same folder, so it reads
        ' this edited file.
        f = Harness.Demarrer()
        Assert.Equal("relue", f.DS_F1.Carte.FindBycarte("Config_generale").Adresse)
        Assert.Equal("Votre adresse mail d'expediteur", f.DS_F1.AppliConfig.FindByAC_Nom("adresse_mail_exp").AC_Valeur)
        Assert.Equal("localhost", f.DS_F1.AppliConfig.FindByAC_Nom("serveur_smtp").AC_Valeur)
        Assert.Equal("Config_generale", f.ConnexionToolStripMenuItem.DropDownItems("Config_generale").Text)
    End Sub

    <Theory>
    <InlineData("Machine", Nothing)>
    <InlineData("Version", "0.9")>
    Public Sub LeControleDInstallationRefuseUneValeurManquanteOuAutre(ByVal nom As String, ByVal valeur As String)
        ' Each case breaks one installer value: Machine is deleted or Version gets a different
        ' value.
        Dim cle As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Harness.Cle, True)
        If valeur Is Nothing Then cle.DeleteValue(nom) Else cle.SetValue(nom, valeur)
        cle.Close()
        Dim code As Integer
        ' The check ends its process, so it runs in a child process. The child prints each
        ' answered message and exits with 3 if Form1 keeps running, so exit code 0 shows the check
        ' ended it.
        Dim sortie As String = Enfant.Lancer(code)
        Dim sinfo3 As String = New Resources.ResourceManager("Acquisition.Form1", GetType(Acquisition.Form1).Assembly).GetString("sinfo3", New Globalization.CultureInfo("fr-FR"))
        Assert.Equal(sinfo3, sortie.Trim())
        Assert.Equal(0, code)
    End Sub

    <Fact>
    Public Sub CodageEtDecodageSeDefontEtMelangeSeTrie()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        For Each texte As String In {"AB", "MACHINEIDX", "ABCDEFGHIJKLMJIHGFED"}
            ' Decoding with the same key, 7, gives the text back, and coding changes it.
            Assert.Equal(texte, f.decodage(f.codage(texte, 7), 7))
            Assert.NotEqual(texte, f.codage(texte, 7))
        Next
        ' melange takes characters from each string in turn: A, x, B, y, then the leftover C.
        Assert.Equal("AxByC", f.melange("ABC", "xy"))
        ' Tri_Iduser recovers the second string from the mixed text.
        Assert.Equal("UTILISATEU", f.Tri_Iduser(f.melange("MACHINEIDX", "UTILISATEU")))
        ' lettres keeps letters and raises digits into letters, up to the length asked.
        Assert.Equal("GFCADA", f.lettres("3F9A07", 10))
        Assert.Equal("GFC", f.lettres("3F9A07", 3))
        ' Each byte is written in decimal followed by a space, including after the last one.
        Assert.Equal("10 20 30 ", f.ByteArrayToString({10, 20, 30}))
    End Sub

    <Fact>
    Public Sub SansClefLeControleDeLicenceDeconnecteOuvreLEnregistrementEtFerme()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        ' Timer3 runs every 300000 ms, five minutes, from the start.
        Assert.Equal(300000, f.Timer3.Interval)
        Assert.True(f.Timer3.Enabled)
        Dim ouvert As String = Nothing
        Harness.Dialogue = Sub(d As Form)
                               ouvert = d.GetType.Name
                               d.Close()
                           End Sub
        ' Timer3_Tick is private, so it is invoked by reflection instead of waiting for the
        ' interval.
        GetType(Acquisition.Form1).GetMethod("Timer3_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.Timer3, EventArgs.Empty})
        Harness.Attendre()
        Dim sinfo11 As String = New Resources.ResourceManager("Acquisition.Form1", GetType(Acquisition.Form1).Assembly).GetString("sinfo11", New Globalization.CultureInfo("fr-FR"))
        ' Without a key, the tick answers one message (sinfo11), opens Validation, disables both
        ' connection entries, hides the main form and stores DEMO as the licence.
        Assert.Equal({sinfo11}, Harness.Messages)
        Assert.Equal("Validation", ouvert)
        Assert.False(f.ConnexionToolStripMenuItem.Enabled)
        Assert.False(f.Cnx_Locale.Enabled)
        Assert.False(f.Visible)
        Assert.Equal("DEMO", Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Harness.Cle).GetValue("Licence"))
    End Sub
End Class
