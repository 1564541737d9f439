Imports System.Reflection

''' <summary>
''' Runs the program in this test process as a user starts it: the installer's registry values, a
''' working folder of its own, then Form1 shown. Modal dialogs (message boxes, file dialogs, forms
''' shown with ShowDialog) are answered by a timer that ticks inside their message loop.
''' </summary>
Friend Module Harness
    Public Const Cle As String = "Software\Societe Exemple\Automatisation PCR"
    ''' <summary>The text of every message box answered so far.</summary>
    Public Messages As New List(Of String)
    ''' <summary>Answers for the next message boxes; OK when empty.</summary>
    Public Reponses As New Queue(Of DialogResult)
    ''' <summary>Where the answered messages are also written, when set.</summary>
    Public Echo As IO.TextWriter
    ''' <summary>Called with each other modal form; it must close the form.</summary>
    Public Dialogue As Action(Of Form)
    Private WithEvents Pompe As Timer
    Private ReadOnly Vus As New HashSet(Of Form)

    ''' <summary>A fresh registry key written by the installer's stand-in, and an empty working folder.</summary>
    Public Sub Installer()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Societe Exemple", False)
        Global.Installer.Installer.Main(Nothing)
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    End Sub

    ''' <summary>Closes the running Form1, if any, and starts it again in the same folder and registry.</summary>
    Public Function Demarrer() As Acquisition.Form1
        Arreter()
        Dim f As Acquisition.Form1 = Acquisition.My.MyProject.Forms.Form1
        Attendre(0)
        f.Show()
        Attendre()
        Return f
    End Function

    Public Sub Arreter()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Acquisition.My.MyProject.Forms.Form1 = Nothing
        Messages.Clear()
        Reponses.Clear()
        Dialogue = Nothing
    End Sub

    ''' <summary>Lets the program handle its pending events, dialogs included.</summary>
    Public Sub Attendre(Optional ms As Integer = 300)
        If Pompe Is Nothing Then
            Pompe = New Timer With {.Interval = 50}
            Pompe.Start()
        End If
        Dim fin As Date = Now.AddMilliseconds(ms)
        Do While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Sub Pompe_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Pompe.Tick
        ' A form shown again (the program reuses its default instances) is answered again.
        Vus.RemoveWhere(Function(f As Form) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso Vus.Add(f) Then
                Dim texte As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If texte IsNot Nothing Then
                    Messages.Add(CStr(texte.GetValue(f)))
                    If Echo IsNot Nothing Then Echo.WriteLine(Messages.Last()) : Echo.Flush()
                    f.DialogResult = If(Reponses.Count > 0, Reponses.Dequeue(), DialogResult.OK)
                ElseIf Dialogue IsNot Nothing Then
                    Dialogue(f)
                Else
                    f.DialogResult = DialogResult.Cancel
                End If
            End If
        Next
    End Sub
End Module
