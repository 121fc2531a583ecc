' Stand-in for the VISA COM library Ivi.Visa.Interop (no registry serves it, and there is no COM
' here). It holds only the members that SG42 Arb Editor calls, and does their work over TCP:
' TCPIP0::host[::port]::INSTR opens a socket to host (port 5025 unless given); USB0::... and
' GPIB0::..., which have no bus here, reach the instrument stand-in on 127.0.0.1:5025.
Imports System.Net.Sockets

Namespace Ivi.Visa.Interop

    Public Enum AccessMode
        NO_LOCK = 0
    End Enum

    Public Interface IMessage
        Property SendEndEnabled As Boolean
        Sub WriteString(data As String)
        Function ReadString(count As Integer) As String
        Sub Write(data() As Byte, count As Integer)
        Sub Close()
    End Interface

    Public Class ResourceManager

        ''' <summary>
        ''' Opens the session; throws, as VISA does, when nothing answers at the address.
        ''' </summary>
        Public Function Open(resourceName As String, mode As AccessMode, openTimeout As Integer, optionString As String) As IMessage
            Dim parts() As String = resourceName.Split(New String() {"::"}, StringSplitOptions.None)
            Dim host As String = "127.0.0.1"
            Dim port As Integer = 5025
            If parts(0).ToUpperInvariant().StartsWith("TCPIP") Then
                host = parts(1)
                If parts.Length > 3 Then port = CInt(parts(2))
            End If
            Dim client As New TcpClient()
            If Not client.ConnectAsync(host, port).Wait(openTimeout) Then
                client.Close()
                Throw New TimeoutException("VISA: no instrument at " & resourceName)
            End If
            client.ReceiveTimeout = openTimeout
            client.SendTimeout = openTimeout
            Return New TcpMessage(client)
        End Function
    End Class

    Friend Class TcpMessage
        Implements IMessage

        Private ReadOnly client As TcpClient
        Private ReadOnly stream As NetworkStream

        Public Sub New(client As TcpClient)
            Me.client = client
            stream = client.GetStream()
        End Sub

        Public Property SendEndEnabled As Boolean Implements IMessage.SendEndEnabled

        Public Sub WriteString(data As String) Implements IMessage.WriteString
            Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(data)
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        ''' <summary>
        ''' Reads up to count characters, ending after the LF that ends the instrument's reply.
        ''' </summary>
        Public Function ReadString(count As Integer) As String Implements IMessage.ReadString
            Dim sb As New System.Text.StringBuilder()
            Do While sb.Length < count
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Exit Do
                sb.Append(ChrW(b))
                If b = 10 Then Exit Do
            Loop
            Return sb.ToString()
        End Function

        Public Sub Write(data() As Byte, count As Integer) Implements IMessage.Write
            stream.Write(data, 0, count)
        End Sub

        Public Sub Close() Implements IMessage.Close
            stream.Close()
            client.Close()
        End Sub
    End Class
End Namespace
