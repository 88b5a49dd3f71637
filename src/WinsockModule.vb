Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' A TCP client in the manner of the Winsock control: it connects to the PBX's SMDR port,
''' reads on a background thread and raises DataArrival for each chunk received, on the thread
''' that connected where that thread runs a message loop (Mono runs a form's Invoke on the
''' caller's thread while the form is still loading), else on the reading thread.
''' </summary>
Public Module WinsockModule

    Public Enum WinsockStates As Integer
        Closed = 0
        Connected = 7
    End Enum

    Public Class Winsock

        Public RemoteIP As String = ""
        Public RemotePort As Integer = 0
        ''' <summary>
        ''' Kept for callers that set it; the system picks the local end's port.
        ''' </summary>
        Public LocalPort As Integer = 0

        Public Event DataArrival(ByVal sender As Winsock, ByVal BytesTotal As Integer)

        Private client As TcpClient
        Private state As WinsockStates = WinsockStates.Closed
        Private buffer As New StringBuilder
        Private connectingContext As SynchronizationContext

        ''' <summary>
        ''' Connects to RemoteIP:RemotePort and starts reading; a failure to connect throws.
        ''' </summary>
        Public Sub Connect()
            client = New TcpClient
            client.Connect(RemoteIP, RemotePort)
            state = WinsockStates.Connected
            connectingContext = SynchronizationContext.Current
            Dim reader As New Thread(AddressOf ReadLoop)
            reader.IsBackground = True
            reader.Start(client)
        End Sub

        Private Sub ReadLoop(ByVal connection As Object)
            Dim tcp As TcpClient = CType(connection, TcpClient)
            Dim bytes(4095) As Byte
            Try
                Dim stream As NetworkStream = tcp.GetStream
                Do
                    Dim count As Integer = stream.Read(bytes, 0, bytes.Length)
                    If count = 0 Then Exit Do
                    SyncLock buffer
                        buffer.Append(Encoding.ASCII.GetString(bytes, 0, count))
                    End SyncLock
                    If connectingContext Is Nothing Then
                        RaiseEvent DataArrival(Me, count)
                    Else
                        connectingContext.Send(Sub(unused) RaiseEvent DataArrival(Me, count), Nothing)
                    End If
                Loop
            Catch ex As Exception
                ' the connection was closed from this side or failed
            End Try
            If tcp Is client Then state = WinsockStates.Closed
        End Sub

        ''' <summary>
        ''' Hands over the text received so far and clears the buffer.
        ''' </summary>
        Public Sub GetData(ByRef data As String)
            SyncLock buffer
                data = buffer.ToString
                buffer.Clear()
            End SyncLock
        End Sub

        Public Function GetState() As WinsockStates
            Return state
        End Function

        Public Sub Close()
            state = WinsockStates.Closed
            If client IsNot Nothing Then client.Close()
        End Sub
    End Class
End Module
