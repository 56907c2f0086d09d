' Stand-in for Horizon Systems, the ERP program the launcher opens, which can't be had: it only
' notes in Horizon.Principal.log, next to itself, when it was started.
Module Programa
    Sub Main()
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Horizon.Principal.log"), $"{Date.Now:s} iniciado{Environment.NewLine}")
    End Sub
End Module
