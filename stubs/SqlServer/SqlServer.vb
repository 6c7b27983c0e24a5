' Stand-in for Microsoft SQL Server, which can't run on these machines. It listens on 127.0.0.1
' (port 1433, or the port its second argument names; 0 takes a free one) and speaks the part of
' the TDS protocol that SqlClient uses: pre-login without encryption, login, SQL batches, RPC
' calls with parameters (sp_executesql), result sets and errors. SQLite (Mono.Data.Sqlite) does
' the work: each database is the file <name>.sqlite in the data folder its first argument names;
' the login's Initial Catalog opens it, CREATE DATABASE and DROP DATABASE make and remove files.
' Its first output line is "listening on 127.0.0.1:<port>".
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module SqlServer

    Function Main(ByVal args() As String) As Integer
        Dim folder As String = Path.GetFullPath(If(args.Length > 0, args(0), "."))
        Directory.CreateDirectory(folder)
        Dim listener As New TcpListener(IPAddress.Loopback, If(args.Length > 1, CInt(args(1)), 1433))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Call New TdsSession(client, folder).Run())
            worker.IsBackground = True
            worker.Start()
        Loop
    End Function

End Module
