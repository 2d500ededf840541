' Stand-in for Microsoft SQL Server (TDS front end over PostgreSQL), used because SQL Server can't be had here.
' Listens for TDS 7.4 clients (System.Data.SqlClient) and hands their statements to PostgreSQL through Npgsql.
' Env: SQLSTUB_PORT (default 1433), SQLSTUB_PG (Npgsql settings, without the database),
'      SQLSTUB_NAMES (file whose identifiers give result column spellings, default ../../db/schema.sql).
Module Program
    Sub Main()
        Dim port = 1433
        Dim env = Environment.GetEnvironmentVariable("SQLSTUB_PORT")
        If Not String.IsNullOrEmpty(env) Then port = CInt(env)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}; names file {NamesPath()}")
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim session As New Session(client)
            Dim thread As New Thread(AddressOf session.Run) With {.IsBackground = True}
            thread.Start()
        Loop
    End Sub
End Module
