''' <summary>
''' Tests FormMain, opened through Apri, for the label print path. The tests fill a device record
''' through Fasciatore_Seleziona and the form's text boxes, then check three things. First, the text
''' returned by Layout_Disegna and the pages produced by the PrintDocument. Second, the counter
''' file, history file and form state after Stampa_Registra. Third, the error text from
''' Stampa_Controlla. The Using blocks dispose the form, and with it its controls.
''' </summary>
Public Class Stampa_Tests

    <Fact>
    Sub Etichetta_Disegnata_Con_I_Valori_Una_Pagina_Per_Copia()
        Using f As FormMain = Apri()
            Assert.True(File.Exists(Ini_File.nome_file_layout))
            ' The record's comma-separated fields supply the device, date, time and address. The
            ' history line checked in the next test shows the first three.
            f.Fasciatore_Seleziona("F7,15/12/2026,10:30:00,127.0.0.1,150")
            f.TextBox_Peso_Bilancia.Text = "12.340"
            f.Label_Peso_Unita.Text = "kg"
            f.TextBox_Campo1.Text = "ACME"
            f.TextBox_Operatore.Text = "Mario"
            f.TextBox_N_Etichette.Text = "2"
            Using bmp As New Bitmap(400, 600), g As Graphics = Graphics.FromImage(bmp)
                ' Arguments 1 and 2 draw copy 1 of 2, which is why "1/2" must appear in the
                ' returned text.
                Dim testo As String = f.Layout_Disegna(g, 1, 2)
                For Each atteso As String In {f.Label_Contatore_Progressivo.Text, "F7", f.TextBox_Pallet_Altezza.Text, "12.340 kg", "ACME", "Mario", "1/2"}
                    Assert.Contains(atteso, testo)
                Next
                ' No "{" may remain anywhere in the drawn text.
                Assert.DoesNotContain("{", testo)
                ' A new 32-bit ARGB Bitmap starts fully transparent, so any pixel with alpha above
                ' zero proves something was drawn.
                Assert.True(Enumerable.Range(0, 400).Any(Function(x) Enumerable.Range(0, 600).Any(Function(y) bmp.GetPixel(x, y).A > 0)))

                ' Each page gets fresh event arguments. The loop stops when HasMorePages turns
                ' False, or after 10 pages so a runaway document cannot hang the test. Two copies
                ' must give exactly two pages.
                Dim pagine As Integer = 0
                Dim e As PrintPageEventArgs
                Do
                    e = New PrintPageEventArgs(g, New Rectangle(0, 0, 400, 600), New Rectangle(0, 0, 400, 600), Nothing)
                    Evento(f.PrintDocument_Layout, "OnPrintPage", e)
                    pagine += 1
                Loop While e.HasMorePages AndAlso pagine < 10
                Assert.Equal(2, pagine)
            End Using
        End Using
    End Sub

    <Fact>
    Sub Dopo_La_Stampa_Contatore_Storico_Lista_E_Campi()
        Dim d As String = Cartella()
        Using f As FormMain = Apri()
            ' The counter file starts at 41 and is loaded into the form by the debug read button.
            Ini_File.File_Contatore_Pallet_CFG = Path.Combine(d, "contatore.cfg")
            File.WriteAllText(Ini_File.File_Contatore_Pallet_CFG, "41")
            Evento(f.Button_Debug_Contatore_Leggi, "OnClick", EventArgs.Empty)
            Ini_File.File_Storico_Etichette_Stampate = Path.Combine(d, "storico.txt")
            Ini_File.File_Storico_Etichette_Stampate_Separatore = "|"
            Dim record As String = "F7,15/12/2026,10:30:00,127.0.0.1,150"
            f.ListBox_Device.Items.Add(record)
            f.Fasciatore_Seleziona(record)
            f.TextBox_Campo1.Text = "ACME"

            f.Stampa_Registra()
            ' The file now holds 42, while the history line below carries 41. The recorded label
            ' uses the value from before the increment.
            Assert.Equal("42", File.ReadAllText(Ini_File.File_Contatore_Pallet_CFG))
            Assert.Equal(Format(42, Ini_File.Contatore_formato), f.Label_Contatore_Progressivo.Text)
            Dim riga As String = File.ReadAllLines(Ini_File.File_Storico_Etichette_Stampate).Single()
            Assert.Contains("|" & Format(41, Ini_File.Contatore_formato) & "|F7|15/12/2026|10:30:00|", riga)
            Assert.Contains("|ACME|", riga)
            ' After recording, the device leaves the list, its info label is blanked and Campo1 is
            ' cleared.
            Assert.Equal(0, f.ListBox_Device.Items.Count)
            Assert.Equal("", f.Label_Info_Fasciatore.Text)
            Assert.Equal("", f.TextBox_Campo1.Text)

            ' With Edit_Field_No_Clear set, Campo1 keeps its text, and a second print adds a
            ' second history line.
            Ini_File.Edit_Field_No_Clear = True
            f.TextBox_Campo1.Text = "ACME"
            f.Stampa_Registra()
            Assert.Equal("ACME", f.TextBox_Campo1.Text)
            Assert.Equal(2, File.ReadAllLines(Ini_File.File_Storico_Etichette_Stampate).Length)
        End Using
    End Sub

    <Fact>
    Sub Copie_Errate_O_Layout_Mancante_Non_Stampano()
        Using f As FormMain = Apri()
            Dim n_copie As Integer
            ' Both a zero count and non-numeric text must give an error that names the
            ' Label_N_Etichette caption.
            For Each copie As String In {"0", "ab"}
                f.TextBox_N_Etichette.Text = copie
                Assert.Contains(f.Label_N_Etichette.Text, f.Stampa_Controlla(n_copie))
            Next
            f.TextBox_N_Etichette.Text = "2"
            ' With a valid count, a missing layout file gives an error that contains its file
            ' name.
            Ini_File.nome_file_layout = Path.Combine(Cartella(), "manca.txt")
            Assert.Contains("manca.txt", f.Stampa_Controlla(n_copie))
        End Using
    End Sub

End Class
