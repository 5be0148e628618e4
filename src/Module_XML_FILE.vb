Imports System.Xml
''' <summary>
''' The module holds one shared settings object and two file formats for it. The flat format puts
''' every setting as a child of a single Config root and is handled by Leggi_XML and Scrivi_XML. The
''' sectioned format is read through DataSet tables, where each section is a table whose first row
''' holds the keys, and is handled by Leggi_Ini_XML and the routines built on it.
''' </summary>
Module Module_XML_FILE

    ''' <summary>
    ''' Shared by every routine here. Readers overwrite its fields and writers serialize them, so
    ''' whatever it holds beforehand acts as the default when a key is blank, missing or a file is
    ''' created.
    ''' </summary>
    Public Ini_File As New Class_Ini_File_Campi

    ''' <summary>
    ''' Returns True only when the file loads and no element lookup fails. A missing element makes
    ''' node.Item return Nothing, so .InnerText throws, the catch shows a message and the result is
    ''' False. Fields assigned before the failing element keep their new values.
    ''' </summary>
    Public Function Leggi_XML(ByVal file_xml As String) As Boolean

        Dim xmlDoc As Xml.XmlDocument
        Dim nodes As XmlNodeList
        Dim node As XmlNode
        Dim aas As String
        Dim a_risposta As Boolean = False

        Leggi_XML = a_risposta
        Try
            xmlDoc = New Xml.XmlDocument()
            ' Stops the loader from resolving external resources such as DTDs.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(file_xml)
            ' The path is evaluated against the document, so it matches only a root element named
            ' Config and the loop runs at most once. With a differently named root the list is
            ' empty, nothing is assigned, and the function still returns True.
            nodes = xmlDoc.SelectNodes("Config")

            For Each node In nodes
                aas = node.Item("DEBUG_ON").InnerText
                ' Only the exact text "1" sets a flag; "true", " 1" or empty text give False.
                ' Every flag below follows the same rule.
                Ini_File.Debug_On = (aas = "1")

                Ini_File.File_Storico_Etichette_Stampate = node.Item("FILE_DATA_PRINTED_LABELS").InnerText
                Ini_File.File_Storico_Etichette_Stampate_Separatore = node.Item("FILE_DATA_PRINTED_LABELS_DELIMITED").InnerText

                aas = node.Item("NAME_FILE_LAYOUT_LABEL").InnerText
                ' Empty text keeps the current value as a default. Only the layout name, icon,
                ' logo and pallet counter file have this guard; the other string fields are
                ' overwritten even when blank.
                If aas <> "" Then Ini_File.nome_file_layout = aas
                Ini_File.nome_stampante_driver = node.Item("NAME_PRINTER_WINDOWS").InnerText
                Ini_File.consenti_salvataggio_selezione_nome_stampante = (node.Item("SAVE_LAYOUT_PRINTER_SET").InnerText = "1")

                aas = node.Item("NAME_FILE_ICONA_APP").InnerText
                If aas <> "" Then Ini_File.s_File_Icona_App = aas
                aas = node.Item("NAME_FILE_LOGO_APP").InnerText
                If aas <> "" Then Ini_File.s_file_Logo_App = aas

                Ini_File.File_Dati_Palletizzatori = node.Item("FILE_DATA_WRAPPER").InnerText
                Ini_File.File_Dati_Palletizzatori_struttura_campi = node.Item("FILE_DATA_WRAPPER_STRUCT_RECORD").InnerText

                Ini_File.File_Log = node.Item("FILE_LOG").InnerText
                ' Val reads the leading number and gives 0 for empty or non-numeric text, so
                ' "512KB" yields 512.
                Ini_File.File_Log_MaxSizeLen_KBytes = Val(node.Item("FILE_LOG_MAXSIZELEN_KBYTES").InnerText)

                Ini_File.Bilancia_IP = node.Item("WEIGHING_SCALE_IP").InnerText
                Ini_File.Bilancia_Porta = node.Item("WEIGHING_SCALE_IP_PORT").InnerText
                aas = node.Item("WEIGHING_SCALE_TYPE").InnerText
                Dim aV() As String
                ' Expects "type;name", so "2;Scale" gives Tipo "2" and TipoNome "Scale". Text
                ' without a semicolon leaves both fields unchanged, and parts after the second are
                ' ignored.
                aV = aas.Split(";")
                If aV.Count > 1 Then
                    Ini_File.Bilancia_Tipo = aV(0)
                    Ini_File.Bilancia_TipoNome = aV(1)
                End If
                ' Assigned as raw text without Val, unlike the pallet timer below, so the
                ' conversion depends on the field's declared type.
                Ini_File.Bilancia_Intervallo_Interrogazione_msec = node.Item("WEIGHING_SCALE_TIMER_CHECK_MSEC").InnerText
                Ini_File.Bilancia_Modifica_Valore = (node.Item("WEIGHING_SCALE_CHANGE_VALUE").InnerText = "1")
                Ini_File.Bilancia_Valore_FORMAT = node.Item("WEIGHING_SCALE_VALUE_FORMAT").InnerText

                aas = node.Item("FILE_COUNTER_PALLET").InnerText
                If aas <> "" Then Ini_File.File_Contatore_Pallet_CFG = aas
                Ini_File.Contatore_formato = node.Item("COUNTER_FORMAT").InnerText
                Ini_File.Timer_Controllo_File_Pallet_msec = Val(node.Item("TIMER_CHECK_FILE_WRAPPER_MSEC").InnerText)

                Ini_File.Pallet_STD_Dimensione_W = node.Item("PALLET_STD_W").InnerText
                Ini_File.Pallet_STD_Dimensione_L = node.Item("PALLET_STD_L").InnerText
                Ini_File.Pallet_Volume_Formattazione = node.Item("PALLET_VOLUME_FORMAT").InnerText

                Ini_File.n_copie_etichette_def = node.Item("N_COPY_LABELS_DEF").InnerText
                Ini_File.password = node.Item("PASSWORD").InnerText
                Ini_File.Lingua = node.Item("LANGUAGE").InnerText
                Ini_File.Liste_Lingue_Disponibili = node.Item("LANGUAGE_AVAILABLE").InnerText
                Ini_File.Edit_Field_No_Clear = (node.Item("EDIT_FIELD_NO_CLEAR").InnerText = "1")
                ' This element name is mixed case here and in Scrivi_XML. XML names are
                ' case-sensitive, so the two must match exactly.
                Ini_File.Layout_Format_Qty_Label_Copy = node.Item("Layout_Format_Qty_Label_Copy").InnerText
            Next

            xmlDoc = Nothing

            a_risposta = True
        Catch ex As Exception
            MessageBox.Show("Leggi_XML()" & file_xml & vbCr & ex.Message)
        End Try

        Leggi_XML = a_risposta

    End Function

    ''' <summary>
    ''' Writes the element pName containing valore. WriteString escapes characters such as &lt; and
    ''' &amp;, so any text reads back unchanged through InnerText.
    ''' </summary>
    Public Sub createNode(ByVal valore As String, ByVal pName As String, ByVal writer As XmlTextWriter)

        writer.WriteStartElement(pName)
        writer.WriteString(valore)
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Emits the same element names that Leggi_XML looks up, so a new setting must be added to both
    ''' routines. The old file is deleted before the writer opens, so if writing fails the catch
    ''' only shows a message and no earlier copy remains.
    ''' </summary>
    Public Sub Scrivi_XML(ByVal file_xml As String)

        If System.IO.File.Exists(file_xml) Then System.IO.File.Delete(file_xml)

        Try
            Dim writer As New XmlTextWriter(file_xml, System.Text.Encoding.UTF8)
            Dim aa As String


            ' Passing True writes standalone="yes" in the XML declaration.
            writer.WriteStartDocument(True)
            writer.Formatting = Formatting.Indented
            writer.Indentation = 2

            writer.WriteStartElement("Config")

            ' Flags are stored as "1" or "0", the only form Leggi_XML reads back as True.
            aa = IIf(Ini_File.Debug_On, "1", "0")
            createNode(aa, "DEBUG_ON", writer)

            createNode(Ini_File.File_Storico_Etichette_Stampate, "FILE_DATA_PRINTED_LABELS", writer)
            createNode(Ini_File.File_Storico_Etichette_Stampate_Separatore, "FILE_DATA_PRINTED_LABELS_DELIMITED", writer)

            createNode(Ini_File.nome_file_layout, "NAME_FILE_LAYOUT_LABEL", writer)
            createNode(Ini_File.nome_stampante_driver, "NAME_PRINTER_WINDOWS", writer)
            aa = IIf(Ini_File.consenti_salvataggio_selezione_nome_stampante, "1", "0")
            createNode(aa, "SAVE_LAYOUT_PRINTER_SET", writer)
            createNode(Ini_File.s_File_Icona_App, "NAME_FILE_ICONA_APP", writer)
            createNode(Ini_File.s_file_Logo_App, "NAME_FILE_LOGO_APP", writer)

            createNode(Ini_File.File_Dati_Palletizzatori, "FILE_DATA_WRAPPER", writer)
            createNode(Ini_File.File_Dati_Palletizzatori_struttura_campi, "FILE_DATA_WRAPPER_STRUCT_RECORD", writer)

            createNode(Ini_File.File_Log, "FILE_LOG", writer)
            createNode(Ini_File.File_Log_MaxSizeLen_KBytes, "FILE_LOG_MAXSIZELEN_KBYTES", writer)

            createNode(Ini_File.Bilancia_IP, "WEIGHING_SCALE_IP", writer)
            createNode(Ini_File.Bilancia_Porta, "WEIGHING_SCALE_IP_PORT", writer)
            ' Rejoins the two parts with ";" so the reader can split them again. When both parts
            ' are empty the text is ";", which splits into two empty strings and clears both
            ' fields on the next read.
            createNode(Ini_File.Bilancia_Tipo & ";" & Ini_File.Bilancia_TipoNome, "WEIGHING_SCALE_TYPE", writer)
            createNode(Ini_File.Bilancia_Intervallo_Interrogazione_msec, "WEIGHING_SCALE_TIMER_CHECK_MSEC", writer)
            aa = IIf(Ini_File.Bilancia_Modifica_Valore, "1", "0")
            createNode(aa, "WEIGHING_SCALE_CHANGE_VALUE", writer)
            createNode(Ini_File.Bilancia_Valore_FORMAT, "WEIGHING_SCALE_VALUE_FORMAT", writer)

            createNode(Ini_File.File_Contatore_Pallet_CFG, "FILE_COUNTER_PALLET", writer)
            createNode(Ini_File.Contatore_formato, "COUNTER_FORMAT", writer)
            createNode(Ini_File.Timer_Controllo_File_Pallet_msec.ToString, "TIMER_CHECK_FILE_WRAPPER_MSEC", writer)

            createNode(Ini_File.Pallet_STD_Dimensione_W, "PALLET_STD_W", writer)
            createNode(Ini_File.Pallet_STD_Dimensione_L, "PALLET_STD_L", writer)
            createNode(Ini_File.Pallet_Volume_Formattazione, "PALLET_VOLUME_FORMAT", writer)

            createNode(Ini_File.n_copie_etichette_def.ToString, "N_COPY_LABELS_DEF", writer)
            createNode(Ini_File.password, "PASSWORD", writer)
            createNode(Ini_File.Lingua, "LANGUAGE", writer)
            createNode(Ini_File.Liste_Lingue_Disponibili, "LANGUAGE_AVAILABLE", writer)
            createNode(IIf(Ini_File.Edit_Field_No_Clear, "1", "0"), "EDIT_FIELD_NO_CLEAR", writer)
            createNode(Ini_File.Layout_Format_Qty_Label_Copy, "Layout_Format_Qty_Label_Copy", writer)

            ' Closes Config. WriteEndDocument then closes anything still open, and Close flushes
            ' the output to the file.
            writer.WriteEndElement()

            writer.WriteEndDocument()
            writer.Close()

            writer = Nothing

        Catch ex As Exception
            MessageBox.Show("Scrivi_XML" & vbCr & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Startup entry point. An existing file is read, and if reading fails the user is asked
    ''' whether to overwrite it. A missing file is created from the current Ini_File values.
    ''' </summary>
    Public Sub Leggi_XML_Configurazione(ByVal file_xml As String)

        Try
            If System.IO.File.Exists(file_xml) Then
                If Leggi_XML(file_xml) = False Then
                    ' After a failed read, Ini_File holds the fields loaded before the failure
                    ' plus defaults for the rest, and that mix is what gets written.
                    If MessageBox.Show("Ricreare File Configurazione ?" & vbCr & file_xml, "Attenzione", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then Call Scrivi_XML(file_xml)
                End If
            Else
                Call Scrivi_XML(file_xml)
            End If
        Catch ex As Exception
            MessageBox.Show("Leggi_XML_Configurazione" & vbCr & ex.Message)
        End Try


    End Sub

#Region "Leggi e scrivi formato XML"

    ''' <summary>
    ''' ReadXml infers one table per section element and one column per key, and only row 0 is used.
    ''' Any failure (missing file, section or key, or a cell that cannot become a String) shows a
    ''' message and returns Nothing. Leggi_Ini_XML_Def treats Nothing as absent.
    ''' </summary>
    Public Function Leggi_Ini_XML(ByVal nomefile As String, ByVal paragrafo As String, ByVal opzione As String) As String

        Dim ds As System.Data.DataSet = New System.Data.DataSet
        Dim r As String = Nothing

        Try
            ds.ReadXml(nomefile)
            ' Requires the section to have at least one row; an empty table throws and is handled
            ' by the catch.
            r = ds.Tables(paragrafo).Rows(0).Item(opzione)
        Catch ex As Exception
            MessageBox.Show("Leggi_Ini_XML" & vbCr & ex.Message & vbCr & paragrafo & " - " & opzione)
            r = Nothing
        End Try
        ds = Nothing

        Leggi_Ini_XML = r

    End Function

    ''' <summary>
    ''' Rewrites the whole file through the DataSet. If the section and key exist, row 0 is updated.
    ''' If the key is missing, a column is added first. A new section gets a one-column, one-row
    ''' table, and a new file also gets the root name Settings. There is no Try, so exceptions reach
    ''' the caller. The function returns valore unchanged.
    ''' </summary>
    Public Function Scrivi_Ini_XML(ByVal nomefile As String, ByVal paragrafo As String, ByVal opzione As String, ByVal valore As String) As String

        Dim ds As System.Data.DataSet = New System.Data.DataSet
        If System.IO.File.Exists(nomefile) Then
            ds.ReadXml(nomefile)
            If ds.Tables.Contains(paragrafo) Then
                If ds.Tables(paragrafo).Columns.Contains(opzione) Then
                    ' Rows(0) throws if the existing table has no rows.
                    ds.Tables(paragrafo).Rows(0).Item(opzione) = valore
                Else
                    ds.Tables(paragrafo).Columns.Add(opzione)
                    ds.Tables(paragrafo).Rows(0).Item(opzione) = valore
                End If

            Else
                ds.Tables.Add(paragrafo)
                ds.Tables(paragrafo).Columns.Add(opzione)
                ' With a single column just created, Rows.Add with one value fills that column.
                ds.Tables(paragrafo).Rows.Add(valore)
            End If
        Else
            ds.DataSetName = "Settings"
            ds.Tables.Add(paragrafo)
            ds.Tables(paragrafo).Columns.Add(opzione)
            ds.Tables(paragrafo).Rows.Add(valore)
        End If
        ds.WriteXml(nomefile)
        ds = Nothing

        Scrivi_Ini_XML = valore

    End Function

    ''' <summary>
    ''' When the read returns Nothing, valore_def is written to the file and returned, so each
    ''' missing key is added on its first read. Leggi_Ini_XML has already shown its message before
    ''' the key is created.
    ''' </summary>
    Public Function Leggi_Ini_XML_Def(ByVal nomefile As String, ByVal paragrafo As String, ByVal opzione As String, ByVal valore_def As String) As String
        Dim b As String = Nothing

        b = Leggi_Ini_XML(nomefile, paragrafo, opzione)
        If IsNothing(b) Then
            Scrivi_Ini_XML(nomefile, paragrafo, opzione, valore_def)
            b = valore_def
        End If

        Leggi_Ini_XML_Def = b

    End Function

    ''' <summary>
    ''' Each current Ini_File value is passed as its own default, so after one call every key listed
    ''' here exists in the file. Each key means a full parse of the file, plus a full rewrite when
    ''' the key is missing. The function returns True whenever it completes; a write failure throws
    ''' to the caller.
    ''' </summary>
    Public Function Leggi_XML_FILE_INI(ByVal file_xml As String) As Boolean

        Dim aa As String

        Ini_File.nome_file_layout = Leggi_Ini_XML_Def(file_xml, "LAYOUT", "NAME_FILE_LAYOUT_LABEL", Ini_File.nome_file_layout)
        Ini_File.nome_stampante_driver = Leggi_Ini_XML_Def(file_xml, "STAMPANTE", "NAME_PRINTER_WINDOWS", Ini_File.nome_stampante_driver)
        ' IIf converts the string condition to Boolean. "0" gives False and any other number, such
        ' as "2", gives True. Text that is neither numeric nor "True"/"False" throws.
        Ini_File.consenti_salvataggio_selezione_nome_stampante = IIf(Leggi_Ini_XML_Def(file_xml, "OPZIONI_GENERALI", "CONSENTI_MODIFICA_SALVATAGGIO_SELEZIONE_NOME_STAMPANTE_LAYOUT", IIf(Ini_File.consenti_salvataggio_selezione_nome_stampante, "1", "0")), True, False)
        Ini_File.s_File_Icona_App = Leggi_Ini_XML_Def(file_xml, "OPZIONI_GENERALI", "NAME_FILE_ICONA_APP", Ini_File.s_File_Icona_App)
        Ini_File.s_file_Logo_App = Leggi_Ini_XML_Def(file_xml, "OPZIONI_GENERALI", "NAME_FILE_LOGO_APP", Ini_File.s_file_Logo_App)

        Ini_File.File_Dati_Palletizzatori = Leggi_Ini_XML_Def(file_xml, "FASCIATORE_PALLET", "FILE_DATI_FASCIATORE", Ini_File.File_Dati_Palletizzatori)
        ' Val turns an empty or non-numeric entry into 0.
        Ini_File.Timer_Controllo_File_Pallet_msec = Val(Leggi_Ini_XML_Def(file_xml, "FASCIATORE_PALLET", "Timer_Check_File_FASCIATORE_msec", Ini_File.Timer_Controllo_File_Pallet_msec.ToString))

        Ini_File.File_Log = Leggi_Ini_XML_Def(file_xml, "LOG", "FILE_LOG", Ini_File.File_Log)
        Ini_File.File_Log_MaxSizeLen_KBytes = Val(Leggi_Ini_XML_Def(file_xml, "LOG", "FILE_LOG_MAXSIZELEN_KBYTES", Ini_File.File_Log_MaxSizeLen_KBytes))

        Ini_File.Bilancia_IP = Leggi_Ini_XML_Def(file_xml, "BILANCIA", "BILANCIA_IP", Ini_File.Bilancia_IP)
        Ini_File.Bilancia_Porta = Leggi_Ini_XML_Def(file_xml, "BILANCIA", "BILANCIA_IP_PORT", Ini_File.Bilancia_Porta)
        ' Uses the same "type;name" pairing as the flat format: the default is joined, and the
        ' stored text is split back only if it contains a semicolon.
        aa = Leggi_Ini_XML_Def(file_xml, "BILANCIA", "BILANCIA_TYPE", Ini_File.Bilancia_Tipo & ";" & Ini_File.Bilancia_TipoNome)
        Dim aV() As String
        aV = aa.Split(";")
        If aV.Count > 1 Then
            Ini_File.Bilancia_Tipo = aV(0)
            Ini_File.Bilancia_TipoNome = aV(1)
        End If

        Ini_File.Bilancia_Intervallo_Interrogazione_msec = Leggi_Ini_XML_Def(file_xml, "BILANCIA", "Bilancia_Timer_Check_msec", Ini_File.Bilancia_Intervallo_Interrogazione_msec)
        aa = Leggi_Ini_XML_Def(file_xml, "BILANCIA", "Bilancia_Change_Value", IIf(Ini_File.Bilancia_Modifica_Valore, "1", "0"))
        ' Only "1" counts as True here, unlike the numeric conversion used for the printer flag
        ' above.
        Ini_File.Bilancia_Modifica_Valore = (aa = "1")

        Ini_File.File_Contatore_Pallet_CFG = Leggi_Ini_XML_Def(file_xml, "PALLET", "FILE_COUNTER_PALLET", Ini_File.File_Contatore_Pallet_CFG)
        Ini_File.Contatore_formato = Leggi_Ini_XML_Def(file_xml, "PALLET", "COUNTER_FORMAT", Ini_File.Contatore_formato)

        Ini_File.Pallet_STD_Dimensione_W = Leggi_Ini_XML_Def(file_xml, "PALLET", "Pallet_STD_W", Ini_File.Pallet_STD_Dimensione_W)
        Ini_File.Pallet_STD_Dimensione_L = Leggi_Ini_XML_Def(file_xml, "PALLET", "Pallet_STD_L", Ini_File.Pallet_STD_Dimensione_L)
        Ini_File.Pallet_Volume_Formattazione = Leggi_Ini_XML_Def(file_xml, "PALLET", "Pallet_Volume_Format", Ini_File.Pallet_Volume_Formattazione)

        Ini_File.Debug_On = (Leggi_Ini_XML_Def(file_xml, "DEBUG", "DEBUG_ON", IIf(Ini_File.Debug_On, "1", "0")) = "1")

        Ini_File.n_copie_etichette_def = Leggi_Ini_XML_Def(file_xml, "OPZIONI_GENERALI", "N_Copy_Labels_Def", Ini_File.n_copie_etichette_def)

        Ini_File.password = Leggi_Ini_XML_Def(file_xml, "OPZIONI_GENERALI", "PASSWORD", Ini_File.password)

        Ini_File.Layout_Format_Qty_Label_Copy = Leggi_Ini_XML_Def(file_xml, "FILE_LAYOUT", "Layout_Format_Qty_Label_Copy", Ini_File.Layout_Format_Qty_Label_Copy)


        Return True

    End Function

#End Region


End Module
