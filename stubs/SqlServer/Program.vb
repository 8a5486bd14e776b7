' Stand-in for SQL Server: listens on 127.0.0.1 for the program's connections and answers them from a SQLite file.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Threading

Module Program
    ''' <summary>dotnet SqlServer.dll [--port N] [--db FILE] [--scripts DIR]</summary>
    Function Main(args As String()) As Integer
        Dim root = FindRoot()
        Dim port = 1433
        Dim db = Path.Combine(root, "stubs", "SqlServer", "data", "ixsadex.db")
        Dim scripts = Path.Combine(root, "src", "Database")
        For i = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--db" : db = Path.GetFullPath(args(i + 1))
                Case "--scripts" : scripts = Path.GetFullPath(args(i + 1))
                Case Else
                    Console.Error.WriteLine("usage: SqlServer [--port N] [--db FILE] [--scripts DIR]")
                    Return 2
            End Select
        Next
        If Not File.Exists(db) Then
            Try
                Session.CreateDatabase(db, scripts)
                Console.WriteLine("created " & db & " from " & scripts)
            Catch ex As Exception
                Console.Error.WriteLine("cannot create the database: " & ex.Message)
                If File.Exists(db & ".new") Then File.Delete(db & ".new")
                Return 1
            End Try
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim stopping = False
        Dim onSignal = Sub(ctx As PosixSignalContext)
                           ctx.Cancel = True
                           stopping = True
                           listener.Stop()
                       End Sub
        Using term = PosixSignalRegistration.Create(PosixSignal.SIGTERM, onSignal),
              int = PosixSignalRegistration.Create(PosixSignal.SIGINT, onSignal)
            Console.WriteLine("listening on 127.0.0.1:" & port)
            Console.Out.Flush()
            While Not stopping
                Dim sock As Socket
                Try
                    sock = listener.AcceptSocket()
                Catch ex As SocketException
                    Exit While
                Catch ex As ObjectDisposedException
                    Exit While
                End Try
                sock.NoDelay = True
                Dim conn As New TdsConnection(sock, db)
                Dim t As New Thread(AddressOf conn.Run) With {.IsBackground = True}
                t.Start()
            End While
        End Using
        Return 0
    End Function

    ''' <summary>The repository root: the folder above stubs/SqlServer, found from the dll's folder or the working directory.</summary>
    Private Function FindRoot() As String
        For Each start In {AppContext.BaseDirectory, Directory.GetCurrentDirectory()}
            Dim d = New DirectoryInfo(start)
            While d IsNot Nothing
                If File.Exists(Path.Combine(d.FullName, "stubs", "SqlServer", "SqlServer.vbproj")) Then Return d.FullName
                d = d.Parent
            End While
        Next
        Return Directory.GetCurrentDirectory()
    End Function
End Module
