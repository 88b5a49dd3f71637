' Stands in for the PBX's SMDR port: it listens on 127.0.0.1 at the port given on the command
' line and sends the program that connects the SMDR records of a file, one record per send with
' a pause between them, CR LF after each, as a PBX does one call at a time.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program

    ''' <summary>
    ''' Pbx.exe port recordFile [pause in milliseconds, 2000 unless given]
    ''' </summary>
    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.WriteLine("usage: Pbx.exe port recordFile [pauseMilliseconds]")
            Return 1
        End If
        Dim records() As String = File.ReadAllLines(args(1))
        Dim pause As Integer = If(args.Length > 2, CInt(args(2)), 2000)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SMDR port listening on 127.0.0.1:" & args(0))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Console.WriteLine("Connected: " & client.Client.RemoteEndPoint.ToString)
                Try
                    Dim stream As NetworkStream = client.GetStream()
                    For Each record As String In records
                        Dim bytes() As Byte = Encoding.ASCII.GetBytes(record & vbCrLf)
                        stream.Write(bytes, 0, bytes.Length)
                        Console.WriteLine("Sent: " & record)
                        Thread.Sleep(pause)
                    Next
                    ' the line stays open, as a PBX's does, until the program closes it
                    Do While stream.Read(New Byte(0) {}, 0, 1) > 0
                    Loop
                Catch ex As IOException
                End Try
                Console.WriteLine("Disconnected")
            End Using
        Loop
    End Function
End Module
