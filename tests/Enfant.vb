''' <summary>
''' The program started in a child process, for the start checks that end the process (Verif_Registre
''' ends with End). Each answered message is written to the standard output.
''' </summary>
Module Enfant
    Sub Main()
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Harness.Echo = Console.Out
        Harness.Demarrer()
        Harness.Attendre(1000)
        Console.WriteLine("Form1 still running")
        Environment.Exit(3)
    End Sub

    ''' <summary>Runs this program as a child process and returns what it wrote, with its exit code.</summary>
    Public Function Lancer(ByRef code As Integer) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(Enfant).Assembly.Location & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim sortie As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        code = p.ExitCode
        Return sortie
    End Function
End Module
