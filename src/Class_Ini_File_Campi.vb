''' <summary>
''' Settings read and written by Module_XML_FILE. The initial values are the defaults that
''' Scrivi_XML writes when the settings file is missing.
''' </summary>
Public Class Class_Ini_File_Campi
    ''' <summary>
    ''' Every default below is computed when an instance is created, so the paths built from
    ''' AppPath() point beside the program for each new Class_Ini_File_Campi.
    ''' </summary>
    Public Debug_On As Boolean = False

    Public File_Storico_Etichette_Stampate As String = AppPath() & "\Storico_Etichette_Stampate.txt"
    Public File_Storico_Etichette_Stampate_Separatore As String = ";"

    Public nome_file_layout As String = AppPath() & "\Layout_Etichetta.txt"
    Public nome_stampante_driver As String = ""
    Public consenti_salvataggio_selezione_nome_stampante As Boolean = True
    Public s_File_Icona_App As String = AppPath() & "\PKG_PRINT.ico"
    Public s_file_Logo_App As String = AppPath() & "\PKG_PRINT_LOGO.png"

    Public File_Dati_Palletizzatori As String = AppPath() & "\Dati_Fasciatori.txt"
    ''' <summary>
    ''' The field order matches Class_Info_Fasciatore_Pallet. A record ending in 150 is a height of
    ''' 150 cm, which is read back as 1.5.
    ''' </summary>
    Public File_Dati_Palletizzatori_struttura_campi As String = "id,data,ora,ip,altezza_cm"

    Public File_Log As String = AppPath() & "\PKG_PRINT.log"
    Public File_Log_MaxSizeLen_KBytes As Long = 500

    Public Bilancia_IP As String = "127.0.0.1"
    Public Bilancia_Porta As Integer = 4001
    ''' <summary>
    ''' Shown together with Bilancia_TipoNome in the main window. For example, type 2 with
    ''' "OMOLOGATA" appears in English as "Scale Type :2 (OMOLOGATA)".
    ''' </summary>
    Public Bilancia_Tipo As Integer = 1
    Public Bilancia_TipoNome As String = "NON OMOLOGATA"
    Public Bilancia_Intervallo_Interrogazione_msec As Integer = 2000
    Public Bilancia_Modifica_Valore As Boolean = False
    Public Bilancia_Valore_FORMAT As String = "0.000"

    Public File_Contatore_Pallet_CFG As String = AppPath() & "\Contatore_Pallet.cfg"
    ''' <summary>
    ''' A counter file holding 41 shows as "0041" with the format "0000".
    ''' </summary>
    Public Contatore_formato As String = "000000"
    Public Timer_Controllo_File_Pallet_msec As Integer = 1000

    ''' <summary>
    ''' With a height of 1.5 these standard sizes give 0.8 × 1.2 × 1.5 = 1.44, formatted with
    ''' Pallet_Volume_Formattazione.
    ''' </summary>
    Public Pallet_STD_Dimensione_W As String = "0.8"
    Public Pallet_STD_Dimensione_L As String = "1.2"
    Public Pallet_Volume_Formattazione As String = "0.000"

    Public n_copie_etichette_def As Integer = 1
    Public password As String = ""
    Public Lingua As String = "ita"
    Public Liste_Lingue_Disponibili As String = "ita,Italiano|eng,English"
    Public Edit_Field_No_Clear As Boolean = False
    Public Layout_Format_Qty_Label_Copy As String = "{0}/{1}"

    ''' <summary>
    ''' These two fields are the only ones that the settings round-trip test leaves out of its
    ''' comparison.
    ''' </summary>
    Public Lingue_NomeDatabase As String = AppPath() & "\Lingue.mdb"
    Public Access_String_Connection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=%nomefile_database%"
End Class
