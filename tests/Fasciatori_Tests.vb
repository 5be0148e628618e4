''' <summary>
''' Checks how wrapper records are split into fields and how the main window picks them up from the
''' data file. Records are comma-separated in the order id, date, time, ip, height in cm. The
''' window's file timer moves each line into ListBox_Device and deletes the file. A selected entry
''' then fills the wrapper info label and the pallet height.
''' </summary>
Public Class Fasciatori_Tests

    <Fact>
    Sub Record_Letto_Per_Campi_E_Record_Corto_Vuoto()
        Dim c = Info_Fasciatore_Pallet_Estrapola_Dati("F1,15/12/2026,10:30:00,127.0.0.1,150")
        Assert.Equal("F1", c.id_fasciapallet)
        Assert.Equal("10:30:00", c.ora)
        Assert.Equal("127.0.0.1", c.ip_associato)
        ' A height of 150 cm becomes 1.5 m.
        Assert.Equal(1.5, GetDouble(c.altezza_bancale))
        Info_Fasciatore_Pallet_Azzera(c)
        Assert.Equal("", c.ip_associato)

        ' With four fields instead of five nothing is filled, not even the id.
        Dim corto = Info_Fasciatore_Pallet_Estrapola_Dati("F1,15/12/2026,10:30:00,127.0.0.1")
        Assert.Equal("", corto.id_fasciapallet)
        Assert.Equal("", corto.altezza_bancale)
    End Sub

    <Fact>
    Sub Record_Dal_File_Nella_Lista_E_File_Cancellato()
        Using f As FormMain = Apri()
            Ini_File.File_Dati_Palletizzatori = Path.Combine(Cartella(), "fasciatori.txt")
            ' The second line has an empty height, yet it is still listed.
            File.WriteAllText(Ini_File.File_Dati_Palletizzatori, "F1,15/12/2026,10:30:00,127.0.0.1,150" & vbCrLf & "F2,15/12/2026,10:31:00,127.0.0.1," & vbCrLf)
            f.TextBox_Debug_Hight_Pallet.Text = "180"
            ' The debug button adds a record with height 180. After the tick it is the last of
            ' three entries.
            Evento(f.Button_Debug_CreaFileDati_Pallet, "OnClick", EventArgs.Empty)
            Evento(f.Timer_Controllo_File_Fasciatori, "OnTick", EventArgs.Empty)
            Assert.Equal(3, f.ListBox_Device.Items.Count)
            Assert.EndsWith(",127.0.0.1,180", f.ListBox_Device.Items(2))
            Assert.False(File.Exists(Ini_File.File_Dati_Palletizzatori))

            f.ListBox_Device.SelectedIndex = 0
            Assert.Contains("altezza_cm : 150", f.ToolTip_Info_ListBox_Device.GetToolTip(f.ListBox_Device))
            Evento(f.Button_PKG_Sel, "OnClick", EventArgs.Empty)
            Assert.Equal("F1 15/12/2026 10:30:00", f.Label_Info_Fasciatore.Text)
            Assert.Equal(1.5, GetDouble(f.TextBox_Pallet_Altezza.Text))
        End Using
    End Sub

    <Fact>
    Sub Cancella_Senza_Selezione_Non_Fa_Nulla()
        Using f As FormMain = Apri()
            f.ListBox_Device.Items.Add("F1,15/12/2026,10:30:00,127.0.0.1,150")
            f.ListBox_Device.SelectedIndex = -1
            ' With no selection, the delete button removes nothing.
            Evento(f.Button_PKG_Del, "OnClick", EventArgs.Empty)
            Assert.Equal(1, f.ListBox_Device.Items.Count)
        End Using
    End Sub

End Class
