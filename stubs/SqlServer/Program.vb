' Stand-in for SQL Server, which can't be had here: a TDS 7.4 server on 127.0.0.1 for the
' program's System.Data.SqlClient, handing every statement on to PostgreSQL (on 127.0.0.1:5432)
' on the database named at login, with the login's user and password. It translates only the
' T-SQL that the program and its schema use, and makes a database that doesn't exist yet from
' its schema file (NAME.sql in the schema folder).
' Usage: SqlServer [port, default 1433] [schema folder, default .]

Module Program
    Friend SchemaFolder As String
    Friend ReadOnly NameCase As New Dictionary(Of String, String)
    Friend ReadOnly CreateLock As New Object

    Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), 1433)
        SchemaFolder = If(args.Length > 1, args(1), ".")
        ' Result columns are named as the schema spells them, PostgreSQL folds them to lower case.
        For Each file In Directory.GetFiles(SchemaFolder, "*.sql")
            For Each m As Match In Regex.Matches(IO.File.ReadAllText(file), "\w+")
                NameCase.TryAdd(m.Value.ToLowerInvariant(), m.Value)
            Next
        Next
        Dim listener = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim session = New Session(client)
            Dim worker = New Threading.Thread(AddressOf session.Run) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub
End Module
