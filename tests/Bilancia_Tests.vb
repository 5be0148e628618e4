''' <summary>
''' Checks how scale replies are parsed and how the main window asks the scale for a weight. The
''' parsing tests feed reply lines straight to the two Elabora routines and read the Class_Bilancia
''' they fill. The network tests open a TcpListener on port 0, so the system picks a free port, and
''' a thread plays the scale by answering each connection with one reply ended by CR LF. Ini_File is
''' pointed at that port before the button is clicked. The thread is joined and the server stopped
''' in Finally, so a failed assert leaves no listener behind.
''' </summary>
Public Class Bilancia_Tests

    <Fact>
    Sub Tipo1_Stabile_Instabile_E_Campi_Mancanti()
        Dim b As New Class_Bilancia
        Assert.True(Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1("ST,GS,  12.340kg,kg", b))
        Assert.Equal("12.340", b.peso)
        Assert.Equal("kg", b.misura)
        ' A US reply counts as unstable: the routine returns False, yet the weight is still
        ' stored.
        Assert.False(Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1("US,GS,   7.500kg,kg", b))
        Assert.Equal("7.500", b.peso)
        ' A reply with too few fields returns False and leaves the previous weight in place.
        Assert.False(Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1("ST,GS", b))
        Assert.Equal("7.500", b.peso)
    End Sub

    <Fact>
    Sub Tipo2_Legge_Id_Pesata_E_Campi_Mancanti()
        Dim b As New Class_Bilancia
        Assert.True(Elabora_Peso_Bilancia_OMOLOGATA_TIPO2("ST,GS,  12.340kg,kg,000123", b))
        Assert.Equal("12.340", b.peso)
        ' The fifth field is the weighing id, kept with its leading zeros.
        Assert.Equal("000123", b.id_pesata)
        Assert.False(Elabora_Peso_Bilancia_OMOLOGATA_TIPO2("US,GS,   7.500kg,kg,000124", b))
        ' A four-field reply changes neither the weight nor the id. Its result only has to agree
        ' with peso_stabile.
        Assert.True(Elabora_Peso_Bilancia_OMOLOGATA_TIPO2("ST,GS,   1.000kg,kg", b) = b.peso_stabile)
        Assert.Equal("7.500", b.peso)
        Assert.Equal("000124", b.id_pesata)
    End Sub

    <Fact>
    Sub Comando_Con_Risposta_Restituisce_La_Risposta()
        Dim server As New TcpListener(IPAddress.Loopback, 0)
        server.Start()
        Dim bilancia As New Threading.Thread(
            Sub()
                Using client As TcpClient = server.AcceptTcpClient()
                    Dim s As NetworkStream = client.GetStream()
                    Dim richiesta(99) As Byte
                    ' The request is read once before answering, and its content is not checked.
                    s.Read(richiesta, 0, 100)
                    Dim dati() As Byte = Text.Encoding.ASCII.GetBytes("ST,GS,  12.340kg,kg" & vbCrLf)
                    s.Write(dati, 0, dati.Length)
                End Using
            End Sub)
        bilancia.Start()
        ' The call waits for a key on standard input at its end.
        Console.SetIn(New StringReader(vbCr))
        Dim risposta As String = ""
        Try
            ' A result of 0 means success. The reply comes back through the argument with its CR
            ' LF still attached.
            Assert.Equal(0, TcpIp_Send_CMD_and_Wait_Data("127.0.0.1", CType(server.LocalEndpoint, IPEndPoint).Port, "P" & vbCrLf, risposta))
            Assert.Equal("ST,GS,  12.340kg,kg" & vbCrLf, risposta)
        Finally
            bilancia.Join(5000)
            server.Stop()
        End Try
    End Sub

    <Fact>
    Sub Richiesta_Peso_Mostra_Peso_Stabile_E_Attendere_Se_Instabile()
        Dim server As New TcpListener(IPAddress.Loopback, 0)
        server.Start()
        Dim risposte() As String = {"ST,GS,  12.340kg,kg", "US,GS,  12.300kg,kg"}
        Dim richieste As Integer = 0
        Dim bilancia As New Threading.Thread(
            Sub()
                For Each risposta As String In risposte
                    Using client As TcpClient = server.AcceptTcpClient()
                        Dim s As NetworkStream = client.GetStream()
                        Dim richiesta(99) As Byte
                        ' Only connections that sent something are counted, so the later assert of
                        ' 2 shows that the click and the double click each made one request.
                        If s.Read(richiesta, 0, 100) > 0 Then richieste += 1
                        Dim dati() As Byte = Text.Encoding.ASCII.GetBytes(risposta & vbCrLf)
                        s.Write(dati, 0, dati.Length)
                        Threading.Thread.Sleep(300)
                    End Using
                Next
            End Sub)
        bilancia.Start()
        ' This test uses the default instance instead of a new form, and disposes it itself in
        ' Finally.
        Dim f As FormMain = Apri(Global.PKG_PRINT.My.MyProject.Forms.FormMain)
        Try
            Ini_File.Bilancia_IP = "127.0.0.1"
            Ini_File.Bilancia_Porta = CType(server.LocalEndpoint, IPEndPoint).Port
            Evento(f.Button_Bilancia_Richiesta_Peso_KG, "OnClick", EventArgs.Empty)
            ' The stable ST reply gives 12.34, formatted with Bilancia_Valore_FORMAT (for example
            ' "12.340" with the default format).
            Assert.Equal(Format(12.34, Ini_File.Bilancia_Valore_FORMAT), f.TextBox_Peso_Bilancia.Text)
            Assert.Equal("kg", f.Label_Peso_Unita.Text)
            ' The double click sends a second request. The unstable US reply then empties the box
            ' and shows the wait message.
            Evento(f.TextBox_Peso_Bilancia, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("", f.TextBox_Peso_Bilancia.Text)
            Assert.Equal(Messaggio_Label_Attendere, f.Label_TIPO_BILANCIA_MSG.Text)
            Assert.Equal(2, richieste)
            ' With the scale gone each request shows the error, and the next one may start.
            bilancia.Join(5000)
            server.Stop()
            Dim richiesta = Sub() Evento(f.Button_Bilancia_Richiesta_Peso_KG, "OnClick", EventArgs.Empty)
            ' With nothing listening, each click shows exactly one error box, which Messaggi
            ' closes, and the second click still runs.
            Assert.Equal({FormCaption_Errore, FormCaption_Errore}, Messaggi(Sub()
                                                                                 richiesta()
                                                                                 richiesta()
                                                                             End Sub))
        Finally
            bilancia.Join(5000)
            server.Stop()
            f.Dispose()
        End Try
    End Sub

End Class
