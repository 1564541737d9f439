' Stand-in for the program's installer: its only part here is the registry key that
' Form1.Verif_Registre checks at start (HKCU\Software\Societe Exemple\Automatisation PCR).
' It writes each value that is still missing and changes none that exists, so a language
' chosen in the program survives the next start. It writes no licence key: clef_licence is
' written empty, so the program runs unlicensed, as a new user's does.
Public Module Installer

    Sub Main(ByVal args As String())
        Dim cle As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Societe Exemple\Automatisation PCR")
        Dim valeurs As String(,) = {
            {"Installation", Now.ToString("yyyy-MM-dd")},
            {"clef_licence", String.Empty},
            {"Repertoire", IO.Directory.GetCurrentDirectory()},
            {"Societe", "Societe Exemple"},
            {"id_user", Environment.UserName},
            {"Produit", "PCR"},
            {"Date_install", Now.ToString("yyyy-MM-dd")},
            {"Machine", Environment.MachineName},
            {"langue", "fr"},
            {"Version", "1.0.4263.26522"}}
        For i As Integer = 0 To valeurs.GetUpperBound(0)
            If cle.GetValue(valeurs(i, 0)) Is Nothing Then cle.SetValue(valeurs(i, 0), valeurs(i, 1))
        Next
        cle.Flush()
        cle.Close()
    End Sub
End Module
