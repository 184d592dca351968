' Stand-in for SQL Server, the foundation's database server, which cannot run here: starts
' FoundationDbServer on 127.0.0.1 at the port given as the argument (1433 where none is given).
Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 1433)
        Dim server As New FoundationDbServer(port)
        server.Start()
        Console.WriteLine("FoundationDb listening on 127.0.0.1:" & port)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
