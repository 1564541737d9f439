''' <summary>Outils > Configuration générale (Form4): the settings, the test mail and Form1's periodic mail.</summary>
Public Class Mail
    Implements IDisposable

    ''' <summary>
    ''' Only some tests create the fake server, so it is kept here for Dispose to stop.
    ''' </summary>
    Private smtp As Serveur

    Public Sub New()
        Harness.Installer()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener releases port 25, so the next test can start its own server.
        If smtp IsNot Nothing Then smtp.Arreter()
        Harness.Arreter()
    End Sub

    <Fact>
    Public Sub LesReglagesSontMontresGardesEtRelusAuRedemarrage()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Configurer(f, Sub(d As Acquisition.Form4)
                          Assert.Equal(Texte("Form4.Text"), d.Text)
                          ' Form1's first-start values are readable: both boxes unticked, 60 minutes.
                          Assert.False(d.SendMailCheckBox.Checked)
                          Assert.False(d.MailTestEnabledCheckBox.Checked)
                          ' Form1's first-start period is 60 minutes, and the numeric box shows it
                          ' as the text "60".
                          Assert.Equal("60", d.MailTestPeriodNumeric.Text)
                          d.SenderAddressTextBox.Text = "acquisition@example.org"
                          d.RecipientAddressTextBox.Text = "operateur@example.org"
                          d.SmtpServerTextBox.Text = "localhost"
                          ' The size is in bytes: 524288 / 1024 = 512 KB and 524288 / 1048576 =
                          ' 0.5 MB, both in N2 format in the current culture.
                          d.LogSizeTextBox.Text = "524288"
                          Assert.Equal({(512).ToString("N2"), (0.5).ToString("N2")}, {d.LogSizeKbValueLabel.Text, d.LogSizeMbValueLabel.Text})
                          d.SendMailCheckBox.Checked = True
                      End Sub)
        ' Configurer closes Form4, which saves, so Form1's fields already hold the typed values;
        ' the ticked box comes back as the string "True".
        Assert.Equal({"acquisition@example.org", "operateur@example.org", "localhost", "524288", "True"}, {f.Adresse_mail_Exp, f.Adresse_mail_Dest, f.Serveur_smtp, f.Taille_log, f.Envoi_mail_Ok})
        Dim ds As New Acquisition.Dataset1
        ' The save also writes config_F1.xml in the working folder, where SendMailCheckBox is
        ' stored under the key mail_debut_ok.
        ds.ReadXml("config_F1.xml")
        Assert.Equal("localhost", ds.AppliConfig.FindByAC_Nom("serveur_smtp").AC_Valeur)
        Assert.Equal("True", ds.AppliConfig.FindByAC_Nom("mail_debut_ok").AC_Valeur)

        ' A second start must read the same values back from config_F1.xml, into both Form1 and a
        ' fresh Form4.
        f = Harness.Demarrer()
        Assert.Equal({"acquisition@example.org", "operateur@example.org", "localhost", "524288", "True"}, {f.Adresse_mail_Exp, f.Adresse_mail_Dest, f.Serveur_smtp, f.Taille_log, f.Envoi_mail_Ok})
        Configurer(f, Sub(d As Acquisition.Form4)
                          Assert.Equal({"acquisition@example.org", "operateur@example.org", "localhost", "524288"}, {d.SenderAddressTextBox.Text, d.RecipientAddressTextBox.Text, d.SmtpServerTextBox.Text, d.LogSizeTextBox.Text})
                          Assert.True(d.SendMailCheckBox.Checked)
                      End Sub)
    End Sub

    <Fact>
    Public Sub LeMailDeTestPasseParLeServeurEtSansServeurLeBoutonRevient()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        ' The listener has to be running before the click, so the program's client finds port 25
        ' open.
        smtp = New Serveur
        Configurer(f, Sub(d As Acquisition.Form4)
                          d.SenderAddressTextBox.Text = "acquisition@example.org"
                          d.RecipientAddressTextBox.Text = "operateur@example.org"
                          d.SmtpServerTextBox.Text = "localhost"
                          d.TestMailButton.PerformClick()
                          ' The button stays disabled while the send is in progress, and comes
                          ' back once the outcome is reported.
                          Assert.False(d.TestMailButton.Enabled)
                          ' Waits for the single message box that reports the outcome; comp_tab.3
                          ' is the success text.
                          AttendreQue(Function() Harness.Messages.Count = 1)
                          Assert.Equal({Texte("comp_tab.3")}, Harness.Messages)
                          Assert.True(d.TestMailButton.Enabled)

                          ' With the listener stopped, the second try has nothing to connect to;
                          ' its message must differ from the success text, and the button must
                          ' still come back.
                          smtp.Arreter()
                          d.TestMailButton.PerformClick()
                          AttendreQue(Function() Harness.Messages.Count = 2)
                          Assert.NotEqual(Texte("comp_tab.3"), Harness.Messages(1))
                          Assert.True(d.TestMailButton.Enabled)
                      End Sub)
        ' Fini is set when the server thread ends, so Recu is complete by the time it is read.
        AttendreQue(Function() smtp.Fini.WaitOne(0))
        Assert.Contains("MAIL FROM:<acquisition@example.org>", smtp.Recu)
        Assert.Contains("RCPT TO:<operateur@example.org>", smtp.Recu)
        ' The body is the comp_tab.1 text followed by the sending time, written in the comp_tab.2
        ' format.
        TexteEtDate(Texte("comp_tab.1"), Texte("comp_tab.2"), Corps(smtp.Recu))
    End Sub

    <Fact>
    Public Sub LeMailPeriodiquePartAuRythmeChoisiAussiApresUnRedemarrage()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Configurer(f, Sub(d As Acquisition.Form4)
                          d.SenderAddressTextBox.Text = "acquisition@example.org"
                          d.RecipientAddressTextBox.Text = "operateur@example.org"
                          d.SmtpServerTextBox.Text = "localhost"
                          d.MailTestEnabledCheckBox.Checked = True
                          d.MailTestPeriodNumeric.Text = "5"
                          Assert.True(f.Timer2.Enabled)
                          ' 5 minutes × 60000 ms = 300000 ms.
                          Assert.Equal(300000, f.Timer2.Interval)
                      End Sub)

        f = Harness.Demarrer()
        Assert.True(f.Timer2.Enabled)
        Assert.Equal(300000, f.Timer2.Interval)
        smtp = New Serveur
        ' The private Tick handler is invoked directly, so the test does not have to wait five
        ' minutes for the timer.
        f.GetType.GetMethod("Timer2_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.Timer2, EventArgs.Empty})
        AttendreQue(Function() smtp.Fini.WaitOne(0))
        Dim form1 As New Resources.ResourceManager("Acquisition.Form1", GetType(Acquisition.Form1).Assembly)
        Dim fr As New Globalization.CultureInfo("fr-FR")
        Assert.Contains("RCPT TO:<operateur@example.org>", smtp.Recu)
        ' In this mail the text comes from Form1's resource sinfo9 and the date format from
        ' sinfo8.
        TexteEtDate(form1.GetString("sinfo9", fr), form1.GetString("sinfo8", fr), Corps(smtp.Recu))
    End Sub

    <Fact>
    Public Sub UnePeriodeVideDonneUneMinuteAussiApresUnRedemarrage()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Configurer(f, Sub(d As Acquisition.Form4)
                          d.MailTestEnabledCheckBox.Checked = True
                          d.MailTestPeriodNumeric.Text = ""
                          ' An empty period falls back to one minute, 60000 ms, and the second
                          ' start keeps it.
                          Assert.Equal(60000, f.Timer2.Interval)
                      End Sub)

        f = Harness.Demarrer()
        Assert.True(f.Timer2.Enabled)
        Assert.Equal(60000, f.Timer2.Interval)
    End Sub

    ''' <summary>Opens Outils > Configuration générale as the user does and runs the steps on Form4 from a
    ''' timer of their own, because the harness's timer, busy in Dialogue, must stay free to answer the
    ''' message boxes. Then closes Form4, which saves, and rethrows what the steps threw.</summary>
    Private Shared Sub Configurer(ByVal f As Acquisition.Form1, ByVal etapes As Action(Of Acquisition.Form4))
        ' A program started again makes a new Form4, which reads the settings of the new Form1.
        Acquisition.My.MyProject.Forms.Form4 = Nothing
        ' The failure is captured inside the timer tick and rethrown on the test's own thread,
        ' with its original stack.
        Dim erreur As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim vu As Boolean = False
        Harness.Dialogue = Sub(d As Form)
                               ' A 10 ms timer lets the steps run once Form4 is up and pumping
                               ' messages.
                               Dim suite As New Timer With {.Interval = 10}
                               AddHandler suite.Tick, Sub()
                                                          ' The timer is stopped first, so a step that pumps
                                                          ' messages, as AttendreQue does, cannot start the
                                                          ' steps a second time.
                                                          suite.Stop()
                                                          vu = True
                                                          Try
                                                              etapes(DirectCast(d, Acquisition.Form4))
                                                          Catch ex As Exception
                                                              erreur = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                                          End Try
                                                          ' Form4 is closed even after a failed step, so the
                                                          ' menu click can return.
                                                          d.Close()
                                                      End Sub
                               suite.Start()
                           End Sub
        f.ConfigurationGénéraleToolStripMenuItem.PerformClick()
        ' vu proves that Form4 actually appeared and the steps ran.
        Assert.True(vu)
        If erreur IsNot Nothing Then erreur.Throw()
    End Sub

    Private Shared Function Texte(ByVal cle As String) As String
        ' The resource base name is "acquisition.AcqForm4", read in the fr-FR culture.
        Return New Resources.ResourceManager("acquisition.AcqForm4", GetType(Acquisition.Form4).Assembly).GetString(cle, New Globalization.CultureInfo("fr-FR"))
    End Function

    Private Shared Sub AttendreQue(ByVal condition As Func(Of Boolean))
        ' The wait gives up silently after 10 seconds, and the assertions that follow then report
        ' the failure.
        Dim fin As Date = Now.AddSeconds(10)
        Do Until condition() OrElse Now > fin
            ' Each pass hands 50 to Harness.Attendre before testing the condition again.
            Harness.Attendre(50)
        Loop
    End Sub

    ''' <summary>The text of the message's body: the base64 lines between the headers and the ending ".".</summary>
    Private Shared Function Corps(ByVal recu As String) As String
        ' The server ends each stored line with vbLf alone, so splitting on LF leaves no CR
        ' behind.
        Dim lignes As String() = recu.Split(CChar(vbLf))
        ' The headers end at the first empty line after DATA; for "DATA", "Subject: x", "",
        ' "SGk=", "." the body starts at index 3.
        Dim debut As Integer = Array.IndexOf(lignes, "", Array.IndexOf(lignes, "DATA")) + 1
        ' The base64 lines, up to but not including ".", are joined, then decoded as UTF-8.
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(String.Join("", lignes, debut, Array.IndexOf(lignes, ".", debut) - debut)))
    End Function

    ''' <summary>The text followed by the time of sending, written in the format.</summary>
    Private Shared Sub TexteEtDate(ByVal texte As String, ByVal format As String, ByVal corps As String)
        ' xUnit takes the expected prefix first and the actual string second.
        Assert.StartsWith(texte, corps)
        ' The rest of the body must parse in the given format and fall within one minute either
        ' side of now.
        Assert.InRange(Date.ParseExact(corps.Substring(texte.Length), format, Globalization.CultureInfo.CurrentCulture), Now.AddMinutes(-1), Now.AddMinutes(1))
    End Sub

    ''' <summary>Just enough of an SMTP server to take one message, on 127.0.0.1 port 25, the port the
    ''' program's SmtpClient(host) uses. Recu holds the lines the client sent.</summary>
    Private Class Serveur
        ''' <summary>
        ''' The listener takes the loopback address only; if port 25 is already in use, Start
        ''' throws.
        ''' </summary>
        Private ReadOnly ecoute As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 25)
        ''' <summary>
        ''' Recu is written only by the server thread and read by the test once Fini is set.
        ''' </summary>
        Public Recu As String = ""
        Public ReadOnly Fini As New Threading.ManualResetEvent(False)

        Public Sub New()
            ecoute.Start()
            ' A background thread does not keep the test process alive if no client ever connects.
            Dim fil As New Threading.Thread(AddressOf Servir) With {.IsBackground = True}
            fil.Start()
        End Sub

        Private Sub Servir()
            Try
                ' Exactly one client is accepted; if Arreter runs first, AcceptTcpClient throws
                ' and the Catch ends the thread.
                Using client As Net.Sockets.TcpClient = ecoute.AcceptTcpClient()
                    ' If the client stays silent for 5 seconds, ReadLine throws and the thread
                    ' ends through the Catch.
                    client.ReceiveTimeout = 5000
                    Dim lecteur As New IO.StreamReader(client.GetStream())
                    ' AutoFlush sends each reply at once, and SMTP requires CRLF line endings.
                    Dim ecrivain As New IO.StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                    ' The client waits for the 220 greeting before it sends its first command.
                    ecrivain.WriteLine("220 localhost")
                    Dim ligne As String = lecteur.ReadLine()
                    Do Until ligne Is Nothing
                        Recu &= ligne & vbLf
                        ' After DATA, the 354 reply invites the body; its lines are stored up to
                        ' ".", and the 250 below then accepts the message.
                        If ligne = "DATA" Then
                            ecrivain.WriteLine("354 fin par .")
                            Do
                                ligne = lecteur.ReadLine()
                                Recu &= ligne & vbLf
                            Loop Until ligne Is Nothing OrElse ligne = "."
                        ElseIf ligne = "QUIT" Then
                            ecrivain.WriteLine("221 au revoir")
                            Exit Do
                        End If
                        ' Every other command, such as EHLO, MAIL FROM or RCPT TO, is answered
                        ' 250.
                        ecrivain.WriteLine("250 ok")
                        ligne = lecteur.ReadLine()
                    Loop
                End Using
            Catch ex As Exception
            Finally
                ' Fini is set in Finally, so waiters wake whether the session ended normally,
                ' timed out or failed.
                Fini.Set()
            End Try
        End Sub

        Public Sub Arreter()
            ' Stopping the listener closes the port, and a pending accept throws.
            ecoute.Stop()
        End Sub
    End Class
End Class
