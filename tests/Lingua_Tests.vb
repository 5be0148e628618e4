''' <summary>
''' Tests the language database routines against a fresh copy of Lingue.mdb made by Database_Copia:
''' listing languages, reading and saving entries, and reading form texts and standard messages.
''' Each test sets Ini_File.Lingue_NomeDatabase to the copy. Any connection it opens with
''' OleDbConnection_DB_Lingue is closed at the end. Ini_File is then replaced with a new
''' Class_Ini_File_Campi, so the changed database path does not reach later tests.
''' </summary>
Public Class Lingua_Tests

    ''' <summary>
    ''' A copy of the language database that the build puts beside the program.
    ''' </summary>
    Private Sub Database_Copia()
        ' The path is set before copying because the database calls read it from Ini_File, so
        ' every later read and save in the tests goes to this copy.
        Ini_File.Lingue_NomeDatabase = Path.Combine(Cartella(), "Lingue.mdb")
        File.Copy(Path.Combine(AppPath(), "Lingue.mdb"), Ini_File.Lingue_NomeDatabase)
    End Sub

    <Fact>
    Sub Lista_Lingue_Dal_Database()
        Database_Copia()
        ' Each language is a code and name pair ended by "|", with ita first and eng second.
        Assert.Equal("ita,Italiano|eng,English|", DB_Lingua_Lista_Campi_Lingue())
        ' A path to a file that is not there gives an empty list rather than an error.
        Ini_File.Lingue_NomeDatabase = Path.Combine(Cartella(), "manca.mdb")
        Assert.Equal("", DB_Lingua_Lista_Campi_Lingue())
        Ini_File = New Class_Ini_File_Campi
    End Sub

    <Fact>
    Sub Lettura_Voce_Trovata_E_Non_Trovata()
        Database_Copia()
        Dim cnn = OleDbConnection_DB_Lingue(Nothing)
        Assert.Equal("Exit the Program ?", Leggi_DB_Lingua(cnn, "FormMain", "message", "AskMessage_Exit_Program", "eng"))
        Assert.Equal("Uscire dal Programma ?", Leggi_DB_Lingua(cnn, "FormMain", "message", "AskMessage_Exit_Program", "ita"))
        ' A key that is not in the table reads as an empty string.
        Assert.Equal("", Leggi_DB_Lingua(cnn, "FormMain", "message", "Voce_Che_Manca_DEBUG", "eng"))
        cnn.Close()
        Ini_File = New Class_Ini_File_Campi
    End Sub

    <Fact>
    Sub Salvataggio_Poi_Lettura()
        Database_Copia()
        Assert.True(Salva_DB_Lingua("FormMain", "message", "Nuova_Voce_DEBUG", "l'etichetta"))
        ' A row that is already there is kept, with no error.
        Dim salvata As Boolean
        ' The save runs inside Messaggi, whose result must be empty. The next assert also requires
        ' the call to return True.
        Assert.Empty(Messaggi(Sub() salvata = Salva_DB_Lingua("FormMain", "message", "AskMessage_Exit_Program", "altro")))
        Assert.True(salvata)
        Dim cnn = OleDbConnection_DB_Lingue(Nothing)
        Assert.Equal("l'etichetta", Leggi_DB_Lingua(cnn, "FormMain", "message", "Nuova_Voce_DEBUG", "ita"))
        ' The existing Italian text is unchanged, so "altro" did not overwrite the row.
        Assert.Equal("Uscire dal Programma ?", Leggi_DB_Lingua(cnn, "FormMain", "message", "AskMessage_Exit_Program", "ita"))
        cnn.Close()
        Ini_File = New Class_Ini_File_Campi
    End Sub

    <Fact>
    Sub Testi_E_Messaggi_Senza_Traduzione_Restano()
        Database_Copia()
        Messaggi_Std_Init()
        Dim f As New Form With {.Name = "Prova"}
        Dim l As New Label With {.Name = "Etichetta", .Text = "Testo"}
        f.Controls.Add(l)
        ' Saved in the ita column alone: the eng column of these rows stays empty.
        Form_Save_Messaggi(f)
        Messaggi_Form_Std_Save(f)
        Dim cnn = OleDbConnection_DB_Lingue(Nothing)
        ' With the eng column empty, both reads return False and leave the label text and
        ' AskMessage_Exit_Program at their Italian values.
        Assert.False(Form_Leggi_Messaggi(cnn, f, "eng"))
        Assert.Equal("Testo", l.Text)
        Assert.False(Messaggi_Form_Std_Read(cnn, f, "eng"))
        Assert.Equal("Uscire dal Programma ?", AskMessage_Exit_Program)
        cnn.Close()
        f.Dispose()
        ' The standard messages are reset again so that later tests start from the defaults.
        Messaggi_Std_Init()
        Ini_File = New Class_Ini_File_Campi
    End Sub

End Class
