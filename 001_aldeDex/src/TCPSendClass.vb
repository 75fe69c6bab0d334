Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Public Class TCPSendClass
    ''' <summary>
    ''' The single connection shared by Send, Receive and the string helpers. Connect replaces it,
    ''' and Disconnect sets it to Nothing, after which Send does nothing and Receive returns
    ''' Nothing.
    ''' </summary>
    Private SendSession As TcpClient

    Private host As String
    Private port As Integer

    Public Property HostIP() As String
        Get
            Return host
        End Get
        Set(ByVal value As String)
            host = value
        End Set
    End Property


    ''' <summary>
    ''' The property is a String but the value is stored in an Integer, so the setter converts
    ''' implicitly and a non-numeric value throws on assignment.
    ''' </summary>
    Public Property PortNumber() As String
        Get
            Return port
        End Get
        Set(ByVal value As String)
            port = value
        End Set

    End Property

    Public Property SndSession() As TcpClient
        Get
            Return SendSession
        End Get
        Set(ByVal Value As TcpClient)
            SendSession = Value
        End Set
    End Property

    ''' <summary>
    ''' Closes any existing client before opening a new one, so only one socket is held. Any failure
    ''' returns False and leaves a new, unconnected client in place rather than Nothing.
    ''' </summary>
    Public Function Connect() As Boolean
        Try
            If Not (SendSession Is Nothing) Then
                SendSession.Close()
            End If
            SendSession = New TcpClient
            SendSession.Connect(host, port)
            Return True

        Catch ex As Exception

            Return False
        End Try
    End Function


    Public Sub Disconnect()
        If Not (SendSession Is Nothing) Then

            SendSession.Close()
            SendSession = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Writes the bytes raw, with no length prefix. If the first write throws, it reconnects once
    ''' and repeats the write, and an exception from that second attempt is not caught and reaches
    ''' the caller.
    ''' </summary>
    Public Sub Send(ByVal data As Byte())
        If SendSession Is Nothing Then
            Return 'エラー発生
        End If
        Try

            Dim ns As NetworkStream
            ns = SendSession.GetStream()
            Dim wr As BinaryWriter = New BinaryWriter(ns)
            wr.Write(data)
            wr.Flush()

        Catch ex As Exception
            If Not Connect() Then
                Return
            End If

            Dim ns As NetworkStream
            ns = SendSession.GetStream()


            Dim wr As BinaryWriter = New BinaryWriter(ns)
            wr.Write(data)
            wr.Flush()

        End Try
    End Sub

    Public Function Receive(ByVal length As Integer) As Byte()
        If SendSession Is Nothing Then

            Return Nothing
        End If
        Try

            Dim ns As NetworkStream
            ns = SendSession.GetStream()

            Dim rd As BinaryReader = New BinaryReader(ns)

            ' Waits in 500 ms steps while pumping UI messages. Poll reports readable both when
            ' data arrives and when the peer has closed, so readable with still no data means the
            ' connection ended and Nothing is returned.
            While Not ns.DataAvailable
                If SendSession.Client.Poll(0, SelectMode.SelectRead) AndAlso Not ns.DataAvailable Then
                    Return Nothing
                End If
                Application.DoEvents()
                Threading.Thread.Sleep(500)
            End While

            ' ReadBytes can return fewer than length bytes if the stream ends first.
            Dim recv() As Byte = rd.ReadBytes(length)

            Return recv

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sends a one-byte length and then the UTF-16 little-endian text: "AB" becomes 4 bytes, so 4
    ''' is sent first. Strings over 127 characters give more than 255 bytes, and CByte then throws
    ''' OverflowException.
    ''' </summary>
    Public Sub strSend(ByVal md As String)
        Dim chData As Char() = md.ToCharArray
        Dim bData As Byte() = Encoding.Unicode.GetBytes(chData)
        Dim bByte(0) As Byte
        bByte(0) = CByte(bData.Length)
        Send(bByte)
        Send(bData)
    End Sub

    ''' <summary>
    ''' Mirrors strSend by reading the one-byte length and then that many bytes, and returns "" when
    ''' either read yields Nothing.
    ''' </summary>
    Public Function strReceive() As String
        Dim bData As Byte()
        Dim bLength(0) As Byte
        bLength = Receive(1)
        If Not bLength Is Nothing Then
            bData = Receive(bLength(0))
            If bData Is Nothing Then
                Return ""
            End If
            Return Encoding.Unicode.GetString(bData)
        Else
            Return ""
        End If
    End Function
End Class
