''' <summary>
''' Drives the main window through its startup and through the pallet fields. The first test writes
''' a settings file beside the program with Scrivi_XML. It then resets Ini_File, so only the values
''' in that file can reach the window that Apri shows. Events are raised with Evento through the
''' controls' protected On... methods, and timer ticks are raised by hand, so the window updates
''' only when a test asks it to. The first two tests restore the shared state they change: Ini_File,
''' the settings file and the thread culture.
''' </summary>
Public Class Avvio_Pallet_Tests

    <Fact>
    Sub Avvio_Legge_Impostazioni_Contatore_E_Traduzioni()
        Dim d As String = Cartella()
        Dim file_xml As String = AppPath() & "\PKG_PRINT.xml"
        Ini_File = New Class_Ini_File_Campi
        Ini_File.File_Contatore_Pallet_CFG = Path.Combine(d, "contatore.cfg")
        File.WriteAllText(Ini_File.File_Contatore_Pallet_CFG, "41")
        Ini_File.Contatore_formato = "0000"
        Ini_File.nome_file_layout = Path.Combine(d, "L2.txt")
        Ini_File.File_Log = Path.Combine(d, "log.txt")
        Ini_File.Lingua = "eng"
        Ini_File.Bilancia_Tipo = 2
        Ini_File.Bilancia_TipoNome = "OMOLOGATA"
        Ini_File.n_copie_etichette_def = 3
        Ini_File.Debug_On = True
        Scrivi_XML(file_xml)
        ' With fresh defaults here, every value asserted below must have come from the XML that
        ' the window reads during Load.
        Ini_File = New Class_Ini_File_Campi
        Try
            Using f As FormMain = Apri()
                ' The 41 comes from the counter file, padded by the format "0000".
                Assert.Equal("0041", f.Label_Contatore_Progressivo.Text)
                Assert.Equal("L2.txt", f.ToolStripStatusLabel_Nome_Layout.Text)
                Assert.Equal("eng", f.ToolStripStatusLingua.Text)
                ' English texts are used because Lingua was set to eng. The scale type and its
                ' name are joined into this one label.
                Assert.Equal("Scale Type :2 (OMOLOGATA)", f.Label_TIPO_BILANCIA_MSG.Text)
                Assert.Equal("3", f.TextBox_N_Etichette.Text)
                Assert.True(f.Panel_Debug_Progressivo.Visible)
                Assert.Equal("Counter :", f.Label_Progressivo.Text)
                Assert.Equal("E&xit", f.UscitaToolStripMenuItem.Text)
                Assert.NotNull(f.PrintDocument_Layout)
                Assert.True(f.Timer_Controllo_File_Fasciatori.Enabled)
                ' The log is written during Load to the File_Log path that was read back from the
                ' settings file.
                Assert.Contains("Avvio Programma", File.ReadAllText(Ini_File.File_Log))
            End Using
        Finally
            File.Delete(file_xml)
            Ini_File = New Class_Ini_File_Campi
        End Try
    End Sub

    <Fact>
    Sub Caselle_Numeriche_Accettano_Cifre_E_Tutti_E_Due_I_Separatori()
        Dim cultura_prima As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using f As FormMain = Apri()
            Try
                For Each cultura As String In {"en-US", "it-IT"}
                    Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(cultura)
                    ' This is called again after each culture change so that key handling uses the
                    ' new separator. The Finally block calls it once more for the restored
                    ' culture.
                    Separatore_Decimale_di_Sistema_Imposta()
                    Dim separatore As Char = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
                    For Each tasto As Char In {"."c, ","c}
                        Dim e As New KeyPressEventArgs(tasto)
                        Evento(f.TextBox_PALLET_W, "OnKeyPress", e)
                        Assert.False(e.Handled)
                        ' Both keys come out as the culture's own separator. For example, a ','
                        ' typed under en-US becomes '.'.
                        Assert.Equal(separatore, e.KeyChar)
                    Next
                    Dim cifra As New KeyPressEventArgs("7"c)
                    Evento(f.TextBox_Pallet_Altezza, "OnKeyPress", cifra)
                    Assert.False(cifra.Handled)
                    Dim lettera As New KeyPressEventArgs("a"c)
                    Evento(f.TextBox_Peso_Bilancia, "OnKeyPress", lettera)
                    ' Letters are rejected by setting Handled.
                    Assert.True(lettera.Handled)
                Next
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = cultura_prima
                Separatore_Decimale_di_Sistema_Imposta()
            End Try
        End Using
    End Sub

    <Fact>
    Sub Volume_Da_Misure_Standard_E_Digitate()
        Using f As FormMain = Apri()
            Ini_File.Pallet_STD_Dimensione_W = "0.8"
            Ini_File.Pallet_STD_Dimensione_L = "1.2"
            f.CheckBox_PALLET_STANDARD.Checked = True
            f.TextBox_Pallet_Altezza.Text = "1.5"
            ' The volume and the ReadOnly state follow the timer tick, not the change to the
            ' checkbox.
            Evento(f.Timer_Refresh_Form, "OnTick", EventArgs.Empty)
            ' The volume is 0.8 × 1.2 × 1.5 = 1.44.
            Assert.Equal(Format(1.44, Ini_File.Pallet_Volume_Formattazione), f.TextBox_Pallet_Volume.Text)
            Assert.True(f.TextBox_PALLET_W.ReadOnly)

            ' A double click on the picture clears the standard checkbox, and the next tick
            ' unlocks the width field.
            Evento(f.PictureBox1, "OnDoubleClick", EventArgs.Empty)
            Assert.False(f.CheckBox_PALLET_STANDARD.Checked)
            Evento(f.Timer_Refresh_Form, "OnTick", EventArgs.Empty)
            Assert.False(f.TextBox_PALLET_W.ReadOnly)
            ' The comma is read as a decimal point whatever the culture: 1,0 × 2 × 1.5 gives 3.0
            ' once the volume label is clicked.
            f.TextBox_PALLET_W.Text = "1,0"
            f.TextBox_PALLET_L.Text = "2"
            Evento(f.Label_Pallet_Volume, "OnClick", EventArgs.Empty)
            Assert.Equal(Format(3.0, Ini_File.Pallet_Volume_Formattazione), f.TextBox_Pallet_Volume.Text)

            ' Clearing the fields empties both the height and the computed volume.
            Evento(f.Button_Azzera_Edit_Field, "OnClick", EventArgs.Empty)
            Assert.Equal("", f.TextBox_Pallet_Altezza.Text)
            Assert.Equal("", f.TextBox_Pallet_Volume.Text)
        End Using
    End Sub

End Class
