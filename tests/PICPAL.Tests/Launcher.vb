''' <summary>
''' Under Mono, Process.Start first looks for a program named like its target, in the working folder
''' and then on PATH. Programs of those names, put first on PATH, record each target they stand for,
''' so a test sees what the program handed to Process.Start.
''' </summary>
Friend Module Launcher

    ''' <summary>
    ''' Returns the file where the targets are recorded, one a line.
    ''' </summary>
    Public Function Watch(ParamArray targets As String()) As String
        Dim bin As String = Path.Combine(App.NewRoot(), "bin")
        Dim log As String = Path.Combine(bin, "opened.txt")
        For Each target As String In targets
            Dim program As String = Path.Combine(bin, target)
            Directory.CreateDirectory(Path.GetDirectoryName(program))
            File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo '" & target & "' >> '" & log & "'" & vbLf)
            Process.Start(New ProcessStartInfo("chmod", "+x """ & program & """") With {.UseShellExecute = False}).WaitForExit()
        Next
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return log
    End Function

    ''' <summary>
    ''' The targets recorded once count of them have arrived, or after five seconds.
    ''' </summary>
    Public Function Opened(log As String, count As Integer) As String()
        Dim until As Date = Date.Now.AddSeconds(5)
        Do Until (File.Exists(log) AndAlso File.ReadAllLines(log).Length >= count) OrElse Date.Now > until
            Threading.Thread.Sleep(50)
        Loop
        Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
    End Function

End Module
