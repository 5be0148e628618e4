Imports System.Net.Sockets
Imports System.Text

Module Module_TCpClient

    Public server As System.Net.Sockets.TcpListener
    Public client As System.Net.Sockets.TcpClient
    Public NetStream As System.Net.Sockets.NetworkStream

    Public tcpip_str_dato_ricevuto_buffer As String
    Public tcpip_str_dato_ricevuto As String
    Public tcpip_date_send As System.DateTime
    Public tcpip_timeout As Boolean

    ''' <summary>
    ''' Busy-waits while pumping UI messages; it only ends when code run during DoEvents sets
    ''' tcpip_timeout or fills tcpip_str_dato_ricevuto. On timeout it returns "".
    ''' </summary>
    Public Function Tcpip_Attesa_Dato() As String
        Do
            Application.DoEvents()
        Loop Until tcpip_timeout Or tcpip_str_dato_ricevuto <> ""
        Tcpip_Attesa_Dato = tcpip_str_dato_ricevuto
    End Function

    Public Function Tcpip_Send_Cmd_attendi_risposta(ip_server As String, port As Integer, message_cmd As String) As Boolean
        Dim b_Stato As Boolean = False
        Tcpip_Send_Cmd_attendi_risposta = b_Stato
        ' The reply, buffer and timeout flag are cleared before connecting so a reply or timeout
        ' left from the previous command cannot end the next wait early.
        tcpip_str_dato_ricevuto = ""
        tcpip_str_dato_ricevuto_buffer = ""
        tcpip_date_send = Now()
        tcpip_timeout = False

        client = New TcpClient
        Try     'assegna una porta del sistema operativo all'istanza client
            Application.DoEvents()
            client.Connect(ip_server, port)
        Catch ex As Exception
            Debug.Print("Connessione fallita!" & vbCr & ip_server & "(" & port & ")")
        End Try

        ' If the connection fails, the function returns False and client stays a closed,
        ' unconnected TcpClient.
        If Not client.Connected Then
            client.Close()
        Else
            Try
                ' The timer starts before the write; if the send fails, Tcpip_Close stops it
                ' again.
                FormMain.Timer_TCPIP_ATTESA_DATI.Start()
                '-inizio spedizione
                NetStream = client.GetStream()    '-ottiene il flusso di rete
                ' Sent as UTF-7 and decoded as UTF-7 in Tcpip_Check_Dati_in_Ricezione, so both
                ' sides must keep the same encoding.
                Dim data As [Byte]() = System.Text.Encoding.UTF7.GetBytes(message_cmd)
                '-invio del messaggio al server
                NetStream.Write(data, 0, data.Length)
                ' The send time is taken again after the write, so it marks when the bytes were
                ' handed to the stream.
                tcpip_date_send = Now()
                'accettabile fintanto che sei lato client
                b_Stato = True
            Catch ex As Exception
                Tcpip_Close()
                Debug.Print("Invio TCPIP fallito!" & vbCr & ip_server & "(" & port & ")" & vbCr & message_cmd)
            End Try
        End If
        Tcpip_Send_Cmd_attendi_risposta = b_Stato
    End Function

    ''' <summary>
    ''' Returns "" when nothing is pending. It reads only the bytes already buffered, so a reply may
    ''' arrive split over several calls.
    ''' </summary>
    Public Function Tcpip_Check_Dati_in_Ricezione() As String
        Dim str_dato_tcpip As String = ""
        Tcpip_Check_Dati_in_Ricezione = str_dato_tcpip
        ' Needs the client opened by Tcpip_Send_Cmd_attendi_risposta; after Tcpip_Close, client is
        ' Nothing.
        If client.Available > 0 Then
            Dim data As [Byte]() = New [Byte](client.Available - 1) {}
            NetStream.Read(data, 0, data.Length)
            str_dato_tcpip = System.Text.Encoding.UTF7.GetString(data)
        End If
        Tcpip_Check_Dati_in_Ricezione = str_dato_tcpip
    End Function


    ''' <summary>
    ''' Leaves client as Nothing, so a new send must create the next client.
    ''' </summary>
    Public Function Tcpip_Close() As Boolean
        FormMain.Timer_TCPIP_ATTESA_DATI.Stop()
        client.Close()
        client = Nothing
        Tcpip_Close = True
    End Function

    Public Function TcpIp_Send_CMD_and_Wait_Data(ip_server As String, port As Integer, message As [String], ByRef str_risposta As String) As Integer
        str_risposta = ""
        'Costruisce il risultato da restituire
        Dim rc As Integer = -1
        TcpIp_Send_CMD_and_Wait_Data = rc

        'Create a TcpClient.
        'Note, for this client to work you need to have a TcpServer 
        'connected to the same address as specified by the server, port
        'combination.
        Dim client As New TcpClient()
        Try
            client.SendTimeout = 1000       '-send timeout 1000 ms
            client.ReceiveTimeout = 1000    '-receive timeout 1000 ms
            '-connect
            client.Connect(ip_server, port)

            '-converte il messaggio in byte
            Dim Data As [Byte]() = System.Text.Encoding.ASCII.GetBytes([message])
            '-get the current passed stream into an object
            Dim stream As NetworkStream = client.GetStream()
            '-write to the network socket
            stream.Write(Data, 0, Data.Length)
            '-writes to console
            Console.WriteLine("Sent: {0}", [message])

            'Receive the response.
            'It may be necessary to spin here until NetworkStream.DataAvailable is true.
            Data = New [Byte](256) {}
            ' New Byte(256) declares an upper bound of 256, so the buffer holds 257 bytes.
            str_risposta = ""

            '-read here from the network stream
            Dim bytes As Int32 = stream.Read(Data, 0, Data.Length)
            ' Only the bytes returned by this single Read are decoded; any longer reply is cut at
            ' 257 bytes.
            str_risposta = System.Text.Encoding.ASCII.GetString(Data, 0, bytes)
            Console.WriteLine("Received: {0}", str_risposta)

            '-clean up and close;dispose;kill
            stream.Close()
            client.Close()
            rc = 0

        Catch e As ArgumentNullException
            Console.WriteLine("ArgumentNullException: {0}", e)
        Catch e As SocketException
            Console.WriteLine("SocketException: {0}", e)
        Finally
            client.Close()
        End Try

        ' Console.Read blocks until a character arrives on standard input.
        Console.WriteLine(vbCr & " Press Enter to continue...")
        Console.Read()
        TcpIp_Send_CMD_and_Wait_Data = rc
    End Function

End Module
