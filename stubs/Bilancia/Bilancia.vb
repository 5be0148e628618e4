' Stand-in for the weighing scale (a device), used to try the program without one.
' It answers every request line with one reading, ended by CR LF, in the form that
' Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1 parses:  <ST|US>,GS,<weight in 8 chars><unit>,<unit>
' e.g. "ST,GS,  12.340kg,kg". With a weighing id (scale of type 2) ",<id>" is added as field 4.
' Usage: Bilancia <port> <weight> <ST|US> [unit, default kg] [weighing id]

Module Bilancia

    Function Main(args() As String) As Integer
        If args.Length < 3 Then
            Console.WriteLine("Usage: Bilancia <port> <weight> <ST|US> [unit] [weighing id]")
            Return 1
        End If
        Dim unita As String = "kg"
        If args.Length > 3 Then unita = args(3)
        Dim risposta As String = args(2) & ",GS," & args(1).PadLeft(8) & unita & "," & unita
        If args.Length > 4 Then risposta = risposta & "," & args(4)

        Dim server As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        server.Start()
        Console.WriteLine("Bilancia listening on 127.0.0.1:" & args(0) & " -> " & risposta)
        Do
            Dim client As TcpClient = server.AcceptTcpClient()
            Try
                ' Read byte by byte, so a request ended by a lone CR is answered at once.
                Dim stream As NetworkStream = client.GetStream()
                Dim data() As Byte = Encoding.ASCII.GetBytes(risposta & vbCrLf)
                Dim riga As New MemoryStream()
                Dim dopoCR As Boolean = False
                Dim b As Integer = stream.ReadByte()
                Do While b >= 0
                    If b = 13 Or (b = 10 And Not dopoCR) Then
                        stream.Write(data, 0, data.Length)
                        Console.WriteLine("Request """ & Encoding.UTF7.GetString(riga.ToArray()) & """ -> " & risposta)
                        riga.SetLength(0)
                    ElseIf b <> 10 Then
                        riga.WriteByte(CByte(b))
                    End If
                    dopoCR = (b = 13)
                    b = stream.ReadByte()
                Loop
            Catch ex As Exception
                Console.WriteLine("Connection ended: " & ex.Message)
            End Try
            client.Close()
        Loop
    End Function

End Module
