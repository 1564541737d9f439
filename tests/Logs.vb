Imports System.Reflection

''' <summary>Log &gt; Voir un log / Ajouter les logs, Outils &gt; Concaténation de XML and Outils &gt; Conversion de log,
''' on log files as a board window writes them (tests/data).</summary>
Public Class Logs
    Implements IDisposable

    Private ReadOnly fr As New Globalization.CultureInfo("fr-FR")

    Public Sub New()
        Harness.Installer()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Harness.Arreter()
    End Sub

    ''' <summary>Answers the next file dialog as a user does: the files, copied from tests/data to the
    ''' working folder, typed in quotes in its file name box, then Open.</summary>
    Private Sub Choisir(ByVal f As Acquisition.Form1, ByVal ParamArray noms As String())
        For Each nom As String In noms
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", nom), nom)
        Next
        Harness.Dialogue = Sub(d As Form)
                               Dim champ As Func(Of String, Object) = Function(n) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.OpenFileDialog1)
                               CType(champ("fileNameComboBox"), ComboBox).Text = String.Join(" ", noms.Select(Function(n) """" & IO.Path.GetFullPath(n) & """"))
                               CType(champ("openSaveButton"), Button).PerformClick()
                           End Sub
    End Sub

    Private Function Lire(ByVal fichier As String) As Acquisition.Dataset3
        Dim ds As New Acquisition.Dataset3
        ds.Log.Columns.Add("name")
        ds.ReadXml(fichier)
        Return ds
    End Function

    <Theory>
    <InlineData("VoirUnLogToolStripMenuItem")>
    <InlineData("AjouterLesLogsToolStripMenuItem")>
    Public Sub LeLogMontreLesLignesDeTousLesFichiersLaPlusRecenteEnTete(ByVal menu As String)
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Choisir(f, "log~1.xml", "log~2.xml")
        CType(f.LogToolStripMenuItem.DropDownItems(menu), ToolStripMenuItem).PerformClick()
        Harness.Attendre()
        Dim vue As Acquisition.Form3 = Application.OpenForms.OfType(Of Acquisition.Form3).Single()
        Assert.Equal("Historique : log~1.xml", vue.Text)
        Assert.Equal({"Date", "Voie", "Libellé", "Valeur"}, vue.DataGridView2.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray)
        Dim dates As String() = vue.DataGridView2.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value.ToString).ToArray
        Assert.Equal({"2024/03/05 10:50:00", "2024/03/05 10:40:00", "2024/03/05 10:30:00", "2024/03/05 10:20:00", "2024/03/05 10:10:00", "2024/03/05 10:00:00"}, dates)

        vue.Fermer.PerformClick()
        Harness.Attendre()
        Assert.True(vue.IsDisposed)
    End Sub

    <Fact>
    Public Sub LaConcatenationEcritChaqueLigneDeChaqueFichierSousLeNomDuPremierSansTilde()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Choisir(f, "log~1.xml", "log~2.xml")
        f.ConcaténationDeXMLToolStripMenuItem.PerformClick()
        Harness.Attendre()
        Dim attendu As String() = Lire("log~1.xml").Log.Concat(Lire("log~2.xml").Log).Select(Function(r) r.Ladate & r.Voie & r.Libelle & r.Valeur).ToArray
        Assert.Equal(6, attendu.Length)
        Assert.Equal(attendu, Lire("log_1.xml").Log.Select(Function(r) r.Ladate & r.Voie & r.Libelle & r.Valeur).ToArray)
    End Sub

    ''' <summary>Digital_Output0: 0 at 10:00 (the first hour only sets the held value), 2 from 11:00, 4 from
    ''' 11:30, then 4 at 12:30, which closes the hour 11:00-12:00.</summary>
    <Fact>
    Public Sub LaConversionDonneLaMoyenneHorairePondereeParLeTemps()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Choisir(f, "moyenne~3.xml")
        f.ConversionDeLogToolStripMenuItem.PerformClick()
        Harness.Attendre()
        Dim sortie As Acquisition.Dataset3 = Lire("moyenne_3.xml")
        Assert.Equal("Nom", sortie.Log.Rows(0)("Libelle"))
        Assert.Equal(IO.Path.GetFullPath("moyenne~3.xml"), sortie.Log.Rows(0)("name"))
        Dim heures As Acquisition.Dataset3.LogRow() = sortie.Log.Where(Function(r) r.Voie = "Digital_Output0").ToArray
        Assert.Equal({"2024/03/05 12:00:00"}, heures.Select(Function(r) r.Ladate).ToArray)
        Assert.Equal(3.0, Double.Parse(heures(0).Valeur, fr))
    End Sub

    ''' <summary>Digital_Output1: 1 at 10:00, 7 at 10:30 (first hour: held value only), 3 at 11:30, then
    ''' nothing until 9 at 14:15. The hours 12:00-13:00 and 13:00-14:00 have no sample and get the held 3;
    ''' the hour after 14:00 is not over, so it gives no row.</summary>
    <Fact>
    Public Sub LesHeuresSansMesureGardentLaValeurTenue()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Choisir(f, "heures~sautees.xml")
        f.ConversionDeLogToolStripMenuItem.PerformClick()
        Harness.Attendre()
        Dim heures As Acquisition.Dataset3.LogRow() = Lire("heures_sautees.xml").Log.Where(Function(r) r.Voie = "Digital_Output1").ToArray
        Assert.Equal({"2024/03/05 12:00:00", "2024/03/05 13:00:00", "2024/03/05 14:00:00"}, heures.Select(Function(r) r.Ladate).ToArray)
        Assert.Equal({5.0, 3.0, 3.0}, heures.Select(Function(r) Double.Parse(r.Valeur, fr)).ToArray)
    End Sub

    ''' <summary>The routine reads the first row before any test: a log with no rows stops it there,
    ''' before anything is written.</summary>
    <Fact>
    Public Sub UneConversionDeFichiersSansLigneSArreteSansRienEcrire()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Choisir(f, "vide~.xml")
        Assert.Throws(Of IndexOutOfRangeException)(Sub() f.ConversionDeLogToolStripMenuItem.PerformClick())
        Assert.False(IO.File.Exists("vide_.xml"))
    End Sub
End Class
