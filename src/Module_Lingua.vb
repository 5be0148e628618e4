' Stores and looks up user-interface texts in an Access language table, with one column per
' language and each row keyed by form name, a reference (a parent control name, "menu" or
' "message") and a component name. The save routines walk a form's controls, its menu tree or this
' module's message variables, and insert each current text into the [ita] column through
' Salva_DB_Lingua. The read routines walk the same sources and write back the text found in the
' chosen language column through Leggi_DB_Lingua. Reads take a connection that is already open,
' such as the one OleDbConnection_DB_Lingue returns, and leave closing it to the caller. Saves
' open and close their own connection, built from Ini_File settings by
' Database_Lingue_Set_ConnectionString.
Option Explicit On
Option Strict Off

REM = = = = = = = = = = = = = = = = = = = = = = = =
REM = PKG_PROGETTO :						PKG_PRINT
REM = = = = = = = = = = = = = = = = = = = = = = = =

Imports System.Console

''' <summary>
''' Being a Module, each Public member is one global shared by the whole program, so a read routine
''' that changes a message variable changes what every later use of it shows.
''' </summary>
Module Module_Lingua

    ''' <summary>
    ''' The brackets are part of each value, so these constants are concatenated straight into SQL
    ''' as quoted Access identifiers.
    ''' </summary>
    Private Const DB_TABELLA_LINGUA = "[language]"
    Private Const DB_TABELLA_LINGUA_FLD_WINFORM = "[winForm]"
    Private Const DB_TABELLA_LINGUA_FLD_RIFERIMENTO = "[Riferimento]"
    Private Const DB_TABELLA_LINGUA_FLD_COMPONENTE = "[Componente]"
    Private Const DB_TABELLA_LINGUA_FLD_ITA = "[ita]"

#Region " Module Variables Declaration "

    Public FLG_FORZA_SALVATAGGIO_LINGUA As Boolean
    Public FLG_Gestione_Multilingua As Boolean
    ''' <summary>
    ''' The message variables from here down get their defaults from Messaggi_Std_Init, are stored
    ''' by Messaggi_Form_Std_Save and are replaced by Messaggi_Form_Std_Read. FormCaption_Conferma
    ''' is the one that only Messaggi_Std_Init sets.
    ''' </summary>
    Public MessaggioParametroStampanteMemorizzato As String
    Public MessaggioParametroLayoutMemorizzato As String
    Public MessaggioBilancia_Impossibile_Collegarsi As String
    ''' <summary>
    ''' Incremented by Salva_DB_Lingua only when an insert really adds a row. Duplicate keys and
    ''' errors leave it unchanged.
    ''' </summary>
    Public l_LINGUE_MESSAGGI_AGGIUNTI As Long
    Public FormCaption_Attenzione As String
    Public FormCaption_Conferma As String
    Public FormCaption_Errore As String
    Public FormCaption_Salvataggio As String
    Public AskMessage_Cambio_Lingua As String
    Public AskMessage_Restart_Program As String
    Public AskMessage_Nuovo_Pallet_Da_Stampare As String
    Public AskMessage_Cancellare_Elemento_Fasciatore_Selezionato As String
    Public AskMessage_Reimpostare_Info_Ultimo_Fasciatore As String
    Public AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia As String
    Public AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia As String

    Public AskMessage_Edit_Fasciatore_Disabled As String
    Public AskMessage_Edit_Fasciatore_Enable As String
    Public AskMessage_Exit_Program As String
    Public Messaggio_Label_PALLET_L_STD As String
    Public Messaggio_Label_PALLET_W_STD As String
    Public Messaggio_Label_PALLET_L_NO_STD As String
    Public Messaggio_Label_PALLET_W_NO_STD As String
    Public Messaggio_Label_Attendere As String
    Public Messaggio_Label_TIPO_BILANCIA_MSG As String
#End Region

    ' ----------------------------------------------------
    ' Gestione Database Lingua
    ' ----------------------------------------------------

    ' ---- Init Connection
    Public Function Database_Lingue_Set_ConnectionString(ByVal str_connection_db As String, _
        ByVal nomedb As String) As String
        ' Replaces every occurrence of the token, case-sensitively. For example, "Data
        ' Source=%nomefile_database%" with nomedb "lingue.mdb" gives "Data Source=lingue.mdb". If
        ' the token is absent, the string comes back unchanged.
        Return str_connection_db.Replace("%nomefile_database%", nomedb)
    End Function

    ''' <summary>
    ''' Prints a fixed-width table of the neutral cultures (language-only cultures such as "it",
    ''' with no region) to the console, and returns the same table as one string.
    ''' </summary>
    Public Function Lista_Lingue_Iso_Supportate_Windows() As String
        Dim ci As System.Globalization.CultureInfo

        Console.WriteLine("CULTURE ISO ISO WIN DISPLAYNAME                              ENGLISHNAME")
        ' The header goes both to the console and into the return value, which uses vbCrLf line
        ' ends throughout.
        Lista_Lingue_Iso_Supportate_Windows = "CULTURE ISO ISO WIN DISPLAYNAME                              ENGLISHNAME" & vbCrLf

        For Each ci In System.Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.NeutralCultures)
            Console.Write("{0,-7}", ci.Name)
            Console.Write(" {0,-3}", ci.TwoLetterISOLanguageName)
            Console.Write(" {0,-3}", ci.ThreeLetterISOLanguageName)
            Console.Write(" {0,-3}", ci.ThreeLetterWindowsLanguageName)
            Console.Write(" {0,-40}", ci.DisplayName)
            Console.WriteLine(" {0,-40}", ci.EnglishName)
            ' "{0,-7}" left-aligns and pads to at least 7 characters. Longer values are not cut,
            ' so the columns of that row shift right.
            Lista_Lingue_Iso_Supportate_Windows = Lista_Lingue_Iso_Supportate_Windows & String.Format("{0,-7}", ci.Name)
            Lista_Lingue_Iso_Supportate_Windows = Lista_Lingue_Iso_Supportate_Windows & String.Format(" {0,-3}", ci.TwoLetterISOLanguageName)
            Lista_Lingue_Iso_Supportate_Windows = Lista_Lingue_Iso_Supportate_Windows & String.Format(" {0,-3}", ci.ThreeLetterISOLanguageName)
            Lista_Lingue_Iso_Supportate_Windows = Lista_Lingue_Iso_Supportate_Windows & String.Format(" {0,-3}", ci.ThreeLetterWindowsLanguageName)
            Lista_Lingue_Iso_Supportate_Windows = Lista_Lingue_Iso_Supportate_Windows & String.Format(" {0,-40}", ci.DisplayName)
            Lista_Lingue_Iso_Supportate_Windows = Lista_Lingue_Iso_Supportate_Windows & String.Format(" {0,-40}", ci.EnglishName)
            Lista_Lingue_Iso_Supportate_Windows = Lista_Lingue_Iso_Supportate_Windows & vbCrLf
        Next ci

    End Function

    Public Function Lingua_Sistema() As String
        ' Gives the three-letter ISO code of the current culture, such as "ita" for an Italian
        ' culture. This is the same form as the [ita] language column.
        Return System.Globalization.CultureInfo.CurrentCulture.ThreeLetterISOLanguageName
    End Function


#Region "Gestione Database Linguaggio "

    ''' <summary>
    ''' Returns the language columns as "name,value|" pairs, taken from the header row whose three
    ''' key fields all hold "lingua". Returns "" when the database file is missing or the row cannot
    ''' be read.
    ''' </summary>
    Public Function DB_Lingua_Lista_Campi_Lingue() As String
        Dim cnn As System.Data.OleDb.OleDbConnection
        Dim rs As System.Data.OleDb.OleDbDataReader = Nothing
        Dim cmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand()
        Dim k_riga As Integer
        Dim str_sql As String
        Dim str_cnn_db As String
        Dim Lista_Campi_Lingua_Supportati As Collection = New Collection

        ' Ricostruisco i campi di Data language
        Dim liste_campi_linguaggio As String = ""
        DB_Lingua_Lista_Campi_Lingue = liste_campi_linguaggio

        If File_Exist(Ini_File.Lingue_NomeDatabase) = False Then
            Exit Function
        End If

        str_cnn_db = Database_Lingue_Set_ConnectionString(Ini_File.Access_String_Connection, _
               Ini_File.Lingue_NomeDatabase)

        ' -- Leggo Lo schema dei campi 
        ' -- Connection
        cnn = New System.Data.OleDb.OleDbConnection(str_cnn_db)
        ' An exception from Open is not caught here, so it reaches the caller.
        cnn.Open()

        ' -- Command
        ' Operazione di appoggio per leggere i campi
        ' ------------------------------------------
        ' ANALIZZO LA TABELLA
        ' Riferimento	Componente	bra	chn	spa
        ' CORPO	        Chc_mul	    a	b	c
        ' CORPO	        Esci	    z	h	k
        ' ------------------------------------------
        ' INDIVIDUO I CAMPI A PARTIRE DAL TERZO
        str_sql = "Select * FROM " & "[language]" & _
           "WHERE (" & "[winForm]" & "=" & Apici_Doppi("lingua") & " AND " & _
           "[Riferimento]" & "=" & Apici_Doppi("lingua") & " AND " & _
           "[Componente]" & "=" & Apici_Doppi("lingua") & ")"

        ' The query selects the header row of the layout shown above. Its column list is read
        ' first through the schema, then its values are read through a second reader.
        cmd.Connection = cnn
        cmd.CommandText = str_sql
        ' With KeyInfo, GetSchemaTable returns one row per result column, in table order.
        Dim reader As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader(CommandBehavior.KeyInfo)
        Dim schemaTable As DataTable = reader.GetSchemaTable()
        Lista_Campi_Lingua_Supportati.Clear()
        Dim FieldRow As DataRow
        Dim column As DataColumn
        ' The first column of each schema row is ColumnName, and the inner loop exits after that
        ' column. The collection therefore ends up holding the table's column names in order.
        For Each FieldRow In schemaTable.Rows
            For Each column In schemaTable.Columns
                Console.WriteLine(column.ColumnName & " = " & FieldRow(column).ToString())
                Lista_Campi_Lingua_Supportati.Add(FieldRow(column).ToString)
                Exit For
            Next column
        Next FieldRow
        Console.WriteLine()
        reader.Close()

        ' -- Command
        cmd = New System.Data.OleDb.OleDbCommand(str_sql, cnn)
        rs = Nothing
        ' -- Errore in esecuzione Query Estrazione Dati
        Try
            ' If execution fails, the error is shown and rs stays Nothing, so the function returns
            ' "".
            rs = cmd.ExecuteReader
        Catch ex As Exception
            MsgBox("Error" & ex.Message.GetHashCode & vbCr & ex.Message & vbCrLf & vbCrLf & str_sql, MsgBoxStyle.Critical, "DB_Lingua_Lista_Campi_Lingue")
        End Try

        If Not IsNothing(rs) Then
            Try
                ' -- Leggo i Campi di DataBase Language
                rs.Read()
                ' Collection indexes start at 1. Only the first row is read. If no row matches,
                ' rs.Item throws, the Catch shows the error, and the result stays "".
                For k_riga = 1 To Lista_Campi_Lingua_Supportati.Count Step 1
                    ' The three key columns hold "lingua" in the header row, so they drop out
                    ' here, and a column named "data" is dropped by its name. For example, with
                    ' columns winForm, Riferimento, Componente, ita, bra holding lingua, lingua,
                    ' lingua, Italiano, Brasil, the result is "ita,Italiano|bra,Brasil|".
                    If rs.Item(Lista_Campi_Lingua_Supportati.Item(k_riga).ToString).ToString <> "lingua" And _
                        Lista_Campi_Lingua_Supportati.Item(k_riga).ToString <> "data" Then
                        ' STR_Messaggio is a shared variable outside this function. It is
                        ' overwritten on every kept column and ends up holding the last pair.
                        STR_Messaggio = Lista_Campi_Lingua_Supportati.Item(k_riga).ToString & "," & _
                            rs.Item(Lista_Campi_Lingua_Supportati.Item(k_riga).ToString).ToString
                        liste_campi_linguaggio = liste_campi_linguaggio & STR_Messaggio & "|"
                    End If
                Next k_riga
                rs.Close()
            Catch ex As Exception
                MsgBox("Error" & ex.Message.GetHashCode & vbCr & ex.Message & vbCrLf & vbCrLf & str_sql, MsgBoxStyle.Critical, "DB_Lingua_Lista_Campi_Lingue")
            End Try
        End If
        ' Reached after either Catch as well, so the connection is closed even when the query or
        ' the read fails.
        cnn.Close()
        ' 20081228
        cnn.Dispose()

        DB_Lingua_Lista_Campi_Lingue = liste_campi_linguaggio

    End Function

    ''' <summary>
    ''' Loads the whole language table into a local DataSet, under a table named "[language]" with
    ''' its brackets. FLG_OK is never set True, so the function returns False on every path.
    ''' </summary>
    Public Function Visualizza_DB_Lingua() As Boolean

        Dim cnn As System.Data.OleDb.OleDbConnection
        Dim str_sql As String
        Dim str_cnn_db As String
        Dim FLG_OK As Boolean = False

        Visualizza_DB_Lingua = FLG_OK

        If File_Exist(Ini_File.Lingue_NomeDatabase) = False Then
            Exit Function
        End If

        str_cnn_db = Database_Lingue_Set_ConnectionString(Ini_File.Access_String_Connection, _
               Ini_File.Lingue_NomeDatabase)
        ' -- Connection
        cnn = New System.Data.OleDb.OleDbConnection(str_cnn_db)
        cnn.Open()

        str_sql = "Select * FROM " & "[language]"
        Dim da As New OleDb.OleDbDataAdapter(str_sql, cnn)
        Dim ds As New DataSet()
        ' 20081228
        da.Fill(ds, DB_TABELLA_LINGUA)

        ' -- Chiudo connessione
        cnn.Close()
        ' 20081228
        cnn.Dispose()

        Visualizza_DB_Lingua = FLG_OK

    End Function


    ''' <summary>
    ''' Inserts one row with the text in the [ita] column. Returns False when the database file is
    ''' missing or the insert fails with an error other than a key that is already there.
    ''' </summary>
    Public Function Salva_DB_Lingua(ByVal str_form As String, _
                                    ByVal str_rif As String, _
                                    ByVal str_component As String, _
                                    ByVal str_valore As String) As Boolean

        Dim cnn As System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim str_sql As String
        Dim str_cnn_db As String
        Dim FLG_OK As Boolean = False
        Dim FLG_Parameter_Exist As Boolean

        ' The function returns False unless the insert runs and either succeeds or hits an
        ' existing key.
        Salva_DB_Lingua = FLG_OK
        ' ----------------------------------------------------
        ' --- verifico che esiste il database
        ' ----------------------------------------------------

        If File_Exist(Ini_File.Lingue_NomeDatabase) = False Then
            Exit Function
        End If
        ' ----------------------------------------------------
        ' --- Compongo Stringa di connessione 
        '     con sua istanziazione e apertura
        ' ----------------------------------------------------
        FLG_Parameter_Exist = False
        str_cnn_db = Database_Lingue_Set_ConnectionString(Ini_File.Access_String_Connection, _
               Ini_File.Lingue_NomeDatabase)
        ' -- Connection
        cnn = New System.Data.OleDb.OleDbConnection(str_cnn_db)
        ' Open is outside any Try, so a connection failure propagates to the caller.
        cnn.Open()

        ' ----------------------------------------------------
        ' --- Compongo Stringa di SQL per INSERIMENTO 
        '     con sua istanziazione e apertura
        ' ----------------------------------------------------
        str_sql = "INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita])"
        ' The OLE DB provider binds parameters by position, not by name. The AddWithValue calls
        ' below must therefore stay in the same order as this VALUES list.
        str_sql = str_sql & " VALUES (@winform,@Riferimento,@Componente,@ita)"
        ' Correzione della stringa 
        ' per gestione caratteri '
        ' per il campo Tabella Access
        str_sql = str_sql.Replace("'", "''")

        ' --- Creo Comando 
        cmd = New System.Data.OleDb.OleDbCommand(str_sql, cnn)

        ' ---------------------------------
        ' --- INSERISCO NUOVO RECORD 
        ' ---------------------------------
        ' --- Specifico i Parametri
        cmd.Parameters.AddWithValue("@winform", str_form)
        cmd.Parameters.AddWithValue("@Riferimento", str_rif)
        cmd.Parameters.AddWithValue("@Componente", str_component)
        cmd.Parameters.AddWithValue("@ita", str_valore)

        ' Set before executing, so only the non-duplicate branch of the Catch can turn the result
        ' back to False.
        FLG_OK = True
        Try
            cmd.ExecuteNonQuery()
            ' Reached only when the row was really added, so the counter ignores duplicates.
            l_LINGUE_MESSAGGI_AGGIUNTI = l_LINGUE_MESSAGGI_AGGIUNTI + 1
        Catch ex As Exception
            ' A key that is already there (Access error 3022, duplicate values in the index) sets
            ' FLG_Parameter_Exist and leaves FLG_OK True, so the call still returns True. Any other
            ' failure shows the error and returns False.
            If TypeOf ex Is System.Data.OleDb.OleDbException AndAlso _
               CType(ex, System.Data.OleDb.OleDbException).Errors(0).SQLState = "3022" Then

                ' -- Gestione Flag to update
                FLG_Parameter_Exist = True
            Else
                FLG_OK = False
                MsgBox("Error" & ex.Message.GetHashCode & vbCr & ex.Message & vbCrLf & vbCrLf & str_sql, MsgBoxStyle.Critical, "Salva_DB_Lingua (Insert)")
            End If
        End Try

        ' On a duplicate key nothing else is written, so saving again never overwrites a text
        ' already stored for that key.
        If FLG_OK = True And FLG_Parameter_Exist = True Then
            Try
            Catch ex As Exception
                FLG_OK = False
                MsgBox("Error" & ex.Message.GetHashCode & vbCr & ex.Message & vbCrLf & vbCrLf & str_sql, MsgBoxStyle.Critical, "Salva_DB_Lingua (Update)")
            End Try
        End If

        ' The result is assigned before the connection is closed. Disposal happens on every path
        ' that reaches this point.
        Salva_DB_Lingua = FLG_OK

        ' -- Chiudo connessione
        cnn.Close()
        ' 20081228
        cmd.Dispose()
        cnn.Dispose()

    End Function
    Public Function Fld_Nome_Set(ByVal str_nome_campo As String) As String
        ' For example, "ita" becomes "[ita]", the same bracketed form as the constants at the top.
        Fld_Nome_Set = "[" & str_nome_campo & "]"
    End Function


#End Region

#Region "GESTIONE LINGUA PER FORM"

    ''' <summary>
    ''' Collects every control under myCont depth-first into ctr, which is passed ByRef so recursive
    ''' calls append to the same array. myCont itself is not added.
    ''' </summary>
    Friend Function getControls(ByRef myCont As Control, _
                       Optional ByVal IncludeSubContainer As Boolean = True, _
                       Optional ByRef ctr() As Control = Nothing) As Control()
        For Each c As Control In myCont.Controls
            ' A control's children are added before the control itself, because the recursive call
            ' comes before the append.
            If (c.Controls.Count > 0 _
                        AndAlso IncludeSubContainer) Then
                'Recall getControls for any controls having subcontrols
                getControls(c, True, ctr)
            End If
            ' The array grows by one slot per control. ReDim Preserve keeps the entries already
            ' collected.
            If ctr Is Nothing Then
                ReDim ctr(0)
            Else
                ReDim Preserve ctr(UBound(ctr) + 1)
            End If
            ctr(UBound(ctr)) = c
        Next
        ' Returns Nothing when myCont has no child controls.
        Return ctr
    End Function


    ''' <summary>
    ''' Shows the text of each direct child of the form, one message box each, then a closing box.
    ''' Nested controls are not visited.
    ''' </summary>
    Public Sub Elenco_Componenti_Form(ByVal f As Form)
        Dim c As Control

        For Each c In f.Controls
            MsgBox(c.Text)
        Next
        MsgBox("Fine")
    End Sub

    ''' <summary>
    ''' Stores each text-bearing control under the key (form name, parent control name, control
    ''' name), with its current text in [ita]. Form_Leggi_Messaggi looks rows up by the same key.
    ''' </summary>
    Public Sub Form_Save_Messaggi(ByVal f As Form)
        ' The form passed in is not in the array, so the Form test below matches only forms hosted
        ' as controls inside it.
        Dim arrCntl() As Control = getControls(f, True)
        ' cycle through array to test each element in array for its type, 
        ' perform required changes:
        For Each elem As Control In arrCntl
            ' TypeOf also matches derived types; for example, a LinkLabel counts as a Label.
            If TypeOf (elem) Is Label _
                    Or TypeOf (elem) Is Button _
                    Or TypeOf (elem) Is CheckBox _
                    Or TypeOf (elem) Is Form Then

                ' Debug.Print writes only when the DEBUG constant is defined.
                Debug.Print(elem.Name & " - " & elem.Text & " - " & elem.Parent.Name)
                ' The return value is ignored. A failed or duplicate insert does not stop the
                ' loop.
                Call Salva_DB_Lingua(f.Name, elem.Parent.Name, elem.Name, elem.Text)
            Else
                Debug.Print(elem.Name)
            End If
        Next elem
    End Sub

    ''' <summary>
    ''' cnn must be open. Only Label, Button, CheckBox and Form controls are translated, and names
    ''' containing DEBUG are skipped. A lookup that gives no text keeps the control's text and
    ''' makes the result False.
    ''' </summary>
    Public Function Form_Leggi_Messaggi(ByVal cnn As System.Data.OleDb.OleDbConnection, _
                                        ByVal f As Form, str_lingua As String) As Boolean
        Dim arrCntl() As Control
        Dim elem As Control

        Dim str_messaggio As String
        Dim FLG_LETTA_VOCE As Boolean = True

        ' The result starts True, and any control whose lookup gives "" turns it False.
        Form_Leggi_Messaggi = FLG_LETTA_VOCE

        arrCntl = getControls(f, True)
        ' cycle through array to test each element in array for its type, 
        ' perform required changes:
        For Each elem In arrCntl
            If TypeOf (elem) Is Label _
                    Or TypeOf (elem) Is Button _
                    Or TypeOf (elem) Is CheckBox _
                    Or TypeOf (elem) Is Form Then
                ' Controls whose names contain "DEBUG" in any case are neither looked up nor
                ' counted as missing.
                If Not (InStr(UCase(elem.Name), "DEBUG") > 0) Then
                    ' str_lingua is the column name to read, such as "ita"; the key triple matches
                    ' the one Form_Save_Messaggi writes.
                    str_messaggio = Leggi_DB_Lingua(cnn, f.Name, elem.Parent.Name, elem.Name, str_lingua)
                    If str_messaggio <> "" Then
                        elem.Text = str_messaggio
                    Else
                        FLG_LETTA_VOCE = False
                    End If
                End If
            End If
        Next elem

        Form_Leggi_Messaggi = FLG_LETTA_VOCE

    End Function


    ''' <summary>
    ''' Flattens the menu tree with GetMenues, then looks each item up under the reference "menu",
    ''' the same key Form_Menu_Salva writes.
    ''' </summary>
    Public Sub Menu_Leggi_Messaggi(ByVal cnn As System.Data.OleDb.OleDbConnection, _
                                        ByVal f As Form, ByVal m As MenuStrip, str_lingua As String)
        Dim str_messaggio As String

        Dim listmenues As List(Of ToolStripItem) = New List(Of ToolStripItem)
        ' item is typed Object here; Option Strict Off lets it convert to ToolStripItem at the
        ' call.
        For Each item In m.Items
            GetMenues(item, listmenues)
        Next

        For Each dropDownItem As ToolStripItem In listmenues

            Debug.Print(dropDownItem.Name & " - " & dropDownItem.Text & " - menu")
            ' Separators and other non-menu items are in the list too, so they are looked up as
            ' well.
            str_messaggio = Leggi_DB_Lingua(cnn, f.Name, "menu", dropDownItem.Name, str_lingua)
            ' An empty result keeps the item's current text, as in Form_Leggi_Messaggi.
            If str_messaggio <> "" Then
                dropDownItem.Text = str_messaggio
            End If
        Next
    End Sub
    ''' <summary>
    ''' The value passed in is ignored and replaced. The returned connection is open on success and
    ''' belongs to the caller, who must close it.
    ''' </summary>
    Public Function OleDbConnection_DB_Lingue(ByVal cnn As System.Data.OleDb.OleDbConnection) As System.Data.OleDb.OleDbConnection
        Dim str_cnn_db As String


        str_cnn_db = Database_Lingue_Set_ConnectionString(Ini_File.Access_String_Connection, _
               Ini_File.Lingue_NomeDatabase)
        ' If the constructor throws, Nothing is returned.
        cnn = Nothing

        Try
            cnn = New System.Data.OleDb.OleDbConnection(str_cnn_db)
            ' If Open fails after the object was built, the error is shown and a closed connection
            ' is returned rather than Nothing.
            cnn.Open()
        Catch ex As Exception
            MsgBox("Error" & ex.Message.GetHashCode & vbCr & ex.Message & vbCrLf & vbCrLf & str_cnn_db, MsgBoxStyle.Critical, "Leggi_DB_Lingua (Open Connect)")
        End Try
        Return cnn

    End Function

    ''' <summary>
    ''' Returns the text in column str_campo_lingua_sel for the row matching (form, reference,
    ''' component), or "" when the file is missing, no row matches or any step fails. For example, a
    ''' row (frmMain, Panel1, btnOk) with ita "Esci" returns "Esci" when str_campo_lingua_sel is
    ''' "ita".
    ''' </summary>
    Public Function Leggi_DB_Lingua(ByVal cnn As System.Data.OleDb.OleDbConnection, _
                                    ByVal str_form As String, _
                                    ByVal str_rif As String, _
                                    ByVal str_component As String, ByVal str_campo_lingua_sel As String) As String

        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rs As System.Data.OleDb.OleDbDataReader = Nothing
        Dim str_sql As String
        Dim str_messaggio_lingua_str As String
        Dim str_valore_trovato As String

        str_valore_trovato = ""
        Leggi_DB_Lingua = str_valore_trovato

        ' A missing database file returns "" without touching cnn.
        If File_Exist(Ini_File.Lingue_NomeDatabase) = False Then
            Exit Function
        End If

        ' ----------------------------------------------------
        ' --- Compongo Stringa di SQL per ESTRAZIONE 
        ' ----------------------------------------------------

        str_sql = "Select * FROM " & "[language]" & _
           "WHERE (" & DB_TABELLA_LINGUA_FLD_WINFORM & "=?" & " AND " & _
           DB_TABELLA_LINGUA_FLD_RIFERIMENTO & "=?" & " AND " & _
           DB_TABELLA_LINGUA_FLD_COMPONENTE & "=?" & ")"

        ' 
        ' -- Command
        cmd = New System.Data.OleDb.OleDbCommand(str_sql, cnn)
        ' The query uses "?" placeholders, which OLE DB fills by position. These three calls must
        ' stay in the winForm, Riferimento, Componente order of the WHERE clause.
        cmd.Parameters.AddWithValue("@winform", str_form)
        cmd.Parameters.AddWithValue("@Riferimento", str_rif)
        cmd.Parameters.AddWithValue("@Componente", str_component)
        rs = Nothing
        ' -- Errore in esecuzione Query Estrazione Dati
        Try
            ' With a Nothing or closed cnn this throws, the error is shown, and the Else branch
            ' below reports the missing reader.
            rs = cmd.ExecuteReader
        Catch ex As Exception
            MsgBox("Error" & ex.Message.GetHashCode & vbCr & ex.Message & vbCrLf & vbCrLf & str_sql, MsgBoxStyle.Critical, "Leggi_DB_Lingua (" & str_campo_lingua_sel & ")")
        End Try


        If Not IsNothing(rs) Then
            Try
                ' -- Leggo i Campi di DataBase
                str_messaggio_lingua_str = "Errore"
                ' The marker "Errore" is cleared by any row read. If several rows match, the text
                ' of the last one wins.
                Do While rs.Read
                    str_messaggio_lingua_str = ""
                    ' A DBNull cell gives "", which callers treat the same as not found. A column
                    ' name that is not in the table throws into the Catch below.
                    str_valore_trovato = rs.Item(str_campo_lingua_sel).ToString()
                Loop
                '  FINE: lettura riga
                rs.Close()
                ' Trovata riga con parametro
                If str_messaggio_lingua_str <> "" Then
                    ' A missing row is reported unless the component name contains "DEBUG",
                    ' matching the skip in Form_Leggi_Messaggi.
                    If Not (InStr(UCase(str_component), "DEBUG") > 0) Then
                        str_messaggio_lingua_str = "Attention" & vbCr & "Not Found on DATABASE Language" & vbCr & _
                                                   DB_TABELLA_LINGUA_FLD_WINFORM & "=" & Apici_Doppi(str_form) & vbCr & _
                                                   DB_TABELLA_LINGUA_FLD_RIFERIMENTO & "=" & Apici_Doppi(str_rif) & vbCr & _
                                                   DB_TABELLA_LINGUA_FLD_COMPONENTE & "=" & Apici_Doppi(str_component)

                        MsgBox(str_messaggio_lingua_str, MsgBoxStyle.Critical, "Leggi_DB_Lingua Fld (" & str_campo_lingua_sel & ")")
                    End If
                End If
            Catch ex As Exception
                rs.Close()
                MsgBox("Error" & ex.Message.GetHashCode & vbCr & ex.Message & vbCrLf & vbCrLf & str_sql, MsgBoxStyle.Critical, "Leggi_DB_Lingua Fld (" & str_campo_lingua_sel & ")")
            End Try
        Else
            ' Reached when ExecuteReader failed. The function then returns "" after a second
            ' message box.
            str_messaggio_lingua_str = "Error Read command is Nothing"
            MsgBox(str_messaggio_lingua_str, MsgBoxStyle.Critical, "Leggi_DB_Lingua Fld (" & str_campo_lingua_sel & ")")
        End If
        ' The command is disposed here but cnn is not, since the connection belongs to the caller.
        cmd.Dispose()

        Leggi_DB_Lingua = str_valore_trovato

    End Function


#End Region

#Region "GESTIONE LINGUA Gestione Moduli Standard"


    ''' <summary>
    ''' Stores each message variable under (form name, "message", variable name), with its current
    ''' text in [ita]. After Messaggi_Std_Init, that text is the default set there. Keys already in
    ''' the table keep their stored text.
    ''' </summary>
    Public Sub Messaggi_Form_Std_Save(ByVal f As Form)
        ' ------------------------------------------------------
        ' SAlvataggio Lingua Messaggi e label Default ai Form
        ' ------------------------------------------------------

        Salva_DB_Lingua(f.Name, "message", "MessaggioParametroStampanteMemorizzato", MessaggioParametroStampanteMemorizzato)
        ' The component names are the variable names as text, so Messaggi_Form_Std_Read must use
        ' the same strings to find them.
        Salva_DB_Lingua(f.Name, "message", "MessaggioParametroLayoutMemorizzato", MessaggioParametroLayoutMemorizzato)
        Salva_DB_Lingua(f.Name, "message", "MessaggioBilancia_Impossibile_Collegarsi", MessaggioBilancia_Impossibile_Collegarsi)
        Salva_DB_Lingua(f.Name, "message", "FormCaption_Salvataggio", FormCaption_Salvataggio)
        Salva_DB_Lingua(f.Name, "message", "FormCaption_Attenzione", FormCaption_Attenzione)
        Salva_DB_Lingua(f.Name, "message", "FormCaption_Errore", FormCaption_Errore)

        Salva_DB_Lingua(f.Name, "message", "AskMessage_Reimpostare_Info_Ultimo_Fasciatore", AskMessage_Reimpostare_Info_Ultimo_Fasciatore)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Nuovo_Pallet_Da_Stampare", AskMessage_Nuovo_Pallet_Da_Stampare)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Cancellare_Elemento_Fasciatore_Selezionato", AskMessage_Cancellare_Elemento_Fasciatore_Selezionato)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia", AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia", AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Exit_Program", AskMessage_Exit_Program)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Edit_Fasciatore_Disabled", AskMessage_Edit_Fasciatore_Disabled)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Edit_Fasciatore_Enable", AskMessage_Edit_Fasciatore_Enable)


        Salva_DB_Lingua(f.Name, "message", "Messaggio_Label_PALLET_L_STD", Messaggio_Label_PALLET_L_STD)
        Salva_DB_Lingua(f.Name, "message", "Messaggio_Label_PALLET_W_STD", Messaggio_Label_PALLET_W_STD)
        Salva_DB_Lingua(f.Name, "message", "Messaggio_Label_PALLET_L_NO_STD", Messaggio_Label_PALLET_L_NO_STD)
        Salva_DB_Lingua(f.Name, "message", "Messaggio_Label_PALLET_W_NO_STD", Messaggio_Label_PALLET_W_NO_STD)
        Salva_DB_Lingua(f.Name, "message", "Messaggio_Label_Attendere", Messaggio_Label_Attendere)
        Salva_DB_Lingua(f.Name, "message", "Messaggio_Label_TIPO_BILANCIA_MSG", Messaggio_Label_TIPO_BILANCIA_MSG)

        Salva_DB_Lingua(f.Name, "message", "AskMessage_Cambio_Lingua", AskMessage_Cambio_Lingua)
        Salva_DB_Lingua(f.Name, "message", "AskMessage_Restart_Program", AskMessage_Restart_Program)


    End Sub


    ''' <summary>
    ''' The first message is the gate. The other messages are read and True is returned only when it
    ''' is found with a text. Component names equal the variable names written by Messaggi_Form_Std_Save.
    ''' </summary>
    Public Function Messaggi_Form_Std_Read(ByVal cnn As System.Data.OleDb.OleDbConnection, _
                                      ByVal f As Form, str_lingua As String) As Boolean

        ' Read Database
        Dim str_messaggio As String
        ' Stays False unless the first lookup returns text.
        Dim FLG_LETTA_VOCE_DB As Boolean = False

        Messaggi_Form_Std_Read = FLG_LETTA_VOCE_DB
        ' 
        ' -------------------------------------------
        ' LETTURE DATABASE
        ' ------------------------------------------
        str_messaggio = Leggi_DB_Lingua(cnn, f.Name, "message", "MessaggioParametroStampanteMemorizzato", str_lingua)
        ' If the first message is not found, the function returns False, and every variable keeps
        ' its current value.
        If str_messaggio <> "" Then
            MessaggioParametroStampanteMemorizzato = str_messaggio
            ' Unlike the first lookup, these assign the result directly, so a message that is not
            ' found becomes "" instead of keeping its default.
            MessaggioParametroLayoutMemorizzato = Leggi_DB_Lingua(cnn, f.Name, "message", "MessaggioParametroLayoutMemorizzato", str_lingua)
            MessaggioBilancia_Impossibile_Collegarsi = Leggi_DB_Lingua(cnn, f.Name, "message", "MessaggioBilancia_Impossibile_Collegarsi", str_lingua)

            FormCaption_Salvataggio = Leggi_DB_Lingua(cnn, f.Name, "message", "FormCaption_Salvataggio", str_lingua)
            FormCaption_Attenzione = Leggi_DB_Lingua(cnn, f.Name, "message", "FormCaption_Attenzione", str_lingua)
            FormCaption_Errore = Leggi_DB_Lingua(cnn, f.Name, "message", "FormCaption_Errore", str_lingua)

            AskMessage_Reimpostare_Info_Ultimo_Fasciatore = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Reimpostare_Info_Ultimo_Fasciatore", str_lingua)
            AskMessage_Nuovo_Pallet_Da_Stampare = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Nuovo_Pallet_Da_Stampare", str_lingua)
            AskMessage_Cancellare_Elemento_Fasciatore_Selezionato = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Cancellare_Elemento_Fasciatore_Selezionato", str_lingua)
            AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia", str_lingua)
            AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia", str_lingua)

            AskMessage_Exit_Program = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Exit_Program", str_lingua)
            AskMessage_Edit_Fasciatore_Disabled = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Edit_Fasciatore_Disabled", str_lingua)
            AskMessage_Edit_Fasciatore_Enable = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Edit_Fasciatore_Enable", str_lingua)
            AskMessage_Restart_Program = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Restart_Program", str_lingua)
            AskMessage_Cambio_Lingua = Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Cambio_Lingua", str_lingua)

            Messaggio_Label_PALLET_L_STD = Leggi_DB_Lingua(cnn, f.Name, "message", "Messaggio_Label_PALLET_L_STD", str_lingua)
            Messaggio_Label_PALLET_W_STD = Leggi_DB_Lingua(cnn, f.Name, "message", "Messaggio_Label_PALLET_W_STD", str_lingua)
            Messaggio_Label_PALLET_L_NO_STD = Leggi_DB_Lingua(cnn, f.Name, "message", "Messaggio_Label_PALLET_L_NO_STD", str_lingua)
            Messaggio_Label_PALLET_W_NO_STD = Leggi_DB_Lingua(cnn, f.Name, "message", "Messaggio_Label_PALLET_W_NO_STD", str_lingua)
            Messaggio_Label_Attendere = Leggi_DB_Lingua(cnn, f.Name, "message", "Messaggio_Label_Attendere", str_lingua)
            Messaggio_Label_TIPO_BILANCIA_MSG = Leggi_DB_Lingua(cnn, f.Name, "message", "Messaggio_Label_TIPO_BILANCIA_MSG", str_lingua)

            ' True means only that the first message was found; the others may still be "".
            FLG_LETTA_VOCE_DB = True
        End If

        Messaggi_Form_Std_Read = FLG_LETTA_VOCE_DB

    End Function

    ''' <summary>
    ''' Sets the default texts for every message variable, including FormCaption_Conferma, which the
    ''' save and read routines skip.
    ''' </summary>
    Sub Messaggi_Std_Init()
        ' ------------------------------------------------------
        ' Messaggi e label Default ai Form
        ' ------------------------------------------------------
        MessaggioParametroStampanteMemorizzato = "Parametro Stampante Memorizzato"
        MessaggioParametroLayoutMemorizzato = "Parametro File Layout Etichetta Memorizzato"
        ' The {0}, {1} and {2} slots are String.Format placeholders. A translated text must not
        ' use a slot number larger than the arguments passed, or formatting throws
        ' FormatException.
        MessaggioBilancia_Impossibile_Collegarsi = "Impossibile Collegarsi con la Bilancia{0}{1}({2})"

        FormCaption_Salvataggio = "Salvataggio"
        FormCaption_Attenzione = "Attenzione"
        FormCaption_Conferma = "Conferma"
        FormCaption_Errore = "Errore"

        AskMessage_Reimpostare_Info_Ultimo_Fasciatore = "Reimpostare Informazioni dell Ultimo Fasciatore Stampato?{0}{1}"
        AskMessage_Nuovo_Pallet_Da_Stampare = "Informazione Pallet Da Stampare presenti !! {0}Utilizzare le NUOVE Informazioni Pallet ?{1}"
        AskMessage_Cancellare_Elemento_Fasciatore_Selezionato = "Cancellare Elemento Selezionato ?{0}{1}"
        AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia = "Disabilitare Richiesta Stato Automatica Bilancia ?"
        AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia = "Abilitare Richiesta Stato Automatica Bilancia ?"

        AskMessage_Exit_Program = "Uscire dal Programma ?"
        AskMessage_Edit_Fasciatore_Disabled = "Disabilitare Modifica info Pallet"
        AskMessage_Edit_Fasciatore_Enable = "Abilita Modifica info Pallet"

        AskMessage_Cambio_Lingua = "Confermi Accesso per{0}Cambiare Lingua ?"
        AskMessage_Restart_Program = "Riavviare il Programma !!"

        Messaggio_Label_PALLET_L_STD = "STANDARD (L) :"
        Messaggio_Label_PALLET_W_STD = "STANDARD (W) :"
        Messaggio_Label_PALLET_L_NO_STD = "FUORI STANDARD (L) :"
        Messaggio_Label_PALLET_W_NO_STD = "FUORI STANDARD (W) :"
        Messaggio_Label_Attendere = "Attendere Prego...."
        Messaggio_Label_TIPO_BILANCIA_MSG = "Tipo Bilancia :{0} ({1})"

    End Sub


#End Region


#Region "Lingue Menu'"

    ''' <summary>
    ''' Returns the whole language table as a DataTable. There is no file-existence check, so a
    ''' missing database raises an exception to the caller.
    ''' </summary>
    Public Function GetData_Lingue() As DataTable
        Dim str_cnn_db As String
        Dim str_sql As String
        Dim dt As DataTable = New DataTable


        str_cnn_db = Database_Lingue_Set_ConnectionString(Ini_File.Access_String_Connection, _
               Ini_File.Lingue_NomeDatabase)

        str_sql = "select * from [language]"

        ' Using disposes the connection on every exit, including when Fill throws.
        Using cnn As New System.Data.OleDb.OleDbConnection(str_cnn_db)

            Dim da As New OleDb.OleDbDataAdapter(str_sql, cnn)
            ' Fill opens the closed connection itself and closes it again when done.
            da.Fill(dt)

        End Using

        Return dt

    End Function

    ''' <summary>
    ''' Adds Current, then all its drop-down items recursively, so each parent comes before its
    ''' children. Items that are not ToolStripMenuItem are added but not descended into.
    ''' </summary>
    Public Sub GetMenues(ByVal Current As ToolStripItem, ByRef menues As List(Of ToolStripItem))
        menues.Add(Current)
        If TypeOf (Current) Is ToolStripMenuItem Then

            For Each dropDownItem As ToolStripItem In CType(Current, ToolStripMenuItem).DropDownItems
                GetMenues(dropDownItem, menues)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Stores the text of every menu item under (form name, "menu", item name), the key
    ''' Menu_Leggi_Messaggi reads back.
    ''' </summary>
    Public Sub Form_Menu_Salva(ByVal f As Form, ByVal m As MenuStrip)
        Dim listmenues As List(Of ToolStripItem) = New List(Of ToolStripItem)
        For Each item In m.Items
            GetMenues(item, listmenues)
        Next

        For Each dropDownItem As ToolStripItem In listmenues

            Debug.Print(dropDownItem.Name & " - " & dropDownItem.Text & " - menu")
            ' Like the control save, a key already in the table keeps its stored text, and insert
            ' errors do not stop the loop.
            Call Salva_DB_Lingua(f.Name, "menu", dropDownItem.Name, dropDownItem.Text)
        Next

    End Sub
#End Region

End Module
