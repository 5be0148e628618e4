Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Sockets



Imports System.Threading
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports GS_DAL ' Accesso al DBase
Imports GS_MATH ' Funzioni matematiche
Imports GS_STRING ' Funzioni di manipolazione di stringhe
Imports System.Net.Mail
Imports System.IO.Ports 'Gestione porta seriale standard
Imports GS_XML
Imports GS_NET
Imports GS_COM
Imports System.Threading.Thread
Imports PKG_PRINT.TELVINO_PRINT
Imports GS_PRINTER
Imports GS_BILANCIA
Imports GS_Various

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Disconnect socket:
    Private Delegate Sub DisconnectDelegate(ByVal msg As String)

    ''' <summary>
    ''' Members take 0 to 3 in declaration order, so Idle is the value of a ComState field that was
    ''' never assigned; inserting a member shifts the values of those after it.
    ''' </summary>
    Private Enum ComState
        Idle ' waiting for digits
        Tx ' transmitting buffer
        Rx ' waiting for response
        Closing ' closing receive buffer
    End Enum

    ''' <summary>
    ''' ComError is 0, so a ComType variable that was never assigned reads as ComError rather than
    ''' as a real channel.
    ''' </summary>
    Private Enum ComType
        ComError
        ComPort
        tcp
        Udp
    End Enum

    Private clientSocket As TcpClient
    Private serverStream As NetworkStream
    Private readData As String
    Private infiniteCounter As Integer

    Private tx_rx_dati As String

    'Serial Port parameters
    Private mSerialPort As System.IO.Ports.SerialPort

    Private mComState As ComState
    Private mRxData As String
    Private mRxTimeout As Integer
    Private mTxTime As Date

    Private mComType As ComType

    Private mComPort As String

    'TCP/IP Parameter
    Private mTcpClient As System.Net.Sockets.TcpClient
    'UDP/IP Parameter
    Private mUdpClient As System.Net.Sockets.UdpClient

    Private mServerIPAddres As IPAddress
    Private mServerPort As Integer
    ''Async RX
    Private mSocketRx As AsyncCallback
    ''' <summary>
    ''' Any callback stored in mSocketRx runs on a thread-pool thread, so it must reach form
    ''' controls through Invoke and must not let another receive overwrite this buffer before its
    ''' bytes are read.
    ''' </summary>
    Private mRxBuffer() As Byte

    Private mLocalEndPoint As String

    Private mDisconnect As DisconnectDelegate


    ''' <summary>
    ''' Raw wrapper record of the last printed label, copied from Label_Info_Fasciatore.Tag in
    ''' Stampa_Registra. While it is empty the "restore last printed" command exits at once, so that
    ''' command does nothing until a label with a selected wrapper record has been printed.
    ''' </summary>
    Private info_pallet_ultimo_stampato As String


    ''' <summary>
    ''' Filled once at load by Stampanti_Lista_Printer. Each item is read back as a printer name
    ''' String and copied into ComboBox_StampanteSel.
    ''' </summary>
    Private Printer_Drivers As Collection


    ''' <summary>
    ''' Created once at load and reused for every scale reply. The parse functions fill it, and
    ''' Bilancia_Elabora_Risposta reads its peso and misura members only when the reading is stable.
    ''' </summary>
    Private info_peso_bilancia As Class_Bilancia
    ''' <summary>
    ''' Set and cleared only by Bilancia_Richiesta_Peso. The button, the weight box double click and
    ''' the polling timer all go through that method, so this one flag covers every entry point.
    ''' </summary>
    Private Bilancia_Controllo_Pesata As Boolean

    ''' <summary>
    ''' PrintPage is raised once per page and keeps being raised while the handler sets HasMorePages
    ''' to True, so the handler must clear it on the last page.
    ''' </summary>
    Friend WithEvents PrintDocument_Layout As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Non-visual components such as the timers, tooltips, image list and tray icon are kept here
    ''' so that disposing the container disposes them together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TextBox_PALLET_L As System.Windows.Forms.TextBox
    Friend WithEvents Label_PALLET_L As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Debug_Progressivo As System.Windows.Forms.Panel
    Friend WithEvents Button_Debug_Contatore_Incrementa As System.Windows.Forms.Button
    Friend WithEvents Button_Debug_Contatore_scrivi As System.Windows.Forms.Button
    Friend WithEvents Button_Debug_Contatore_Leggi As System.Windows.Forms.Button
    Friend WithEvents Button_Debug_CreaFileDati_Pallet As System.Windows.Forms.Button
    Friend WithEvents ModificaDatiDaFasciatoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Its Tick is handled by the same handler as the weigh button, so while enabled it polls the
    ''' scale. The menu item toggles it.
    ''' </summary>
    Friend WithEvents Timer_Richiesta_Stato_Bilancia As System.Windows.Forms.Timer
    Friend WithEvents Timer_Refresh_Form As System.Windows.Forms.Timer
    Friend WithEvents TextBox_Operatore As System.Windows.Forms.TextBox
    Friend WithEvents Label_Operatore As System.Windows.Forms.Label
    Friend WithEvents TextBox_Note As System.Windows.Forms.TextBox
    Friend WithEvents Label_Note As System.Windows.Forms.Label
    Friend WithEvents BilanciaRichiestaStatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Stops itself in its Tick handler, either when a line end is received or when the 3 second
    ''' limit from tcpip_date_send has passed.
    ''' </summary>
    Friend WithEvents Timer_TCPIP_ATTESA_DATI As System.Windows.Forms.Timer
    Friend WithEvents Label_Peso_Unita As System.Windows.Forms.Label
    Friend WithEvents Button_Debug_CreaTraduzioneForm As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel_LogFileOn As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip_Info As System.Windows.Forms.ToolTip
    Friend WithEvents Label_H_UNITA_MISURA As System.Windows.Forms.Label
    Friend WithEvents Label_W_UNITA_MISURA As System.Windows.Forms.Label
    Friend WithEvents Label_L_UNITA_MISURA As System.Windows.Forms.Label
    Friend WithEvents Label_Volume_Unita_Misura As System.Windows.Forms.Label
    Friend WithEvents Panel_Stampa As System.Windows.Forms.Panel
    Friend WithEvents TextBox_N_Etichette As System.Windows.Forms.TextBox
    Friend WithEvents Label_N_Etichette As System.Windows.Forms.Label
    Friend WithEvents Label_Layout As System.Windows.Forms.Label
    Friend WithEvents Label_Printer As System.Windows.Forms.Label
    Friend WithEvents ComboBox_StampanteSel As System.Windows.Forms.ComboBox
    Friend WithEvents Button_Stampa As System.Windows.Forms.Button
    Friend WithEvents ToolTip_Info_ListBox_Device As System.Windows.Forms.ToolTip
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinguaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList_Ico As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A NotifyIcon stays in the tray after the form closes unless it is hidden or disposed, which
    ''' normally happens when the components container is disposed.
    ''' </summary>
    Friend WithEvents NotifyIcon_PKG_PRINT As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer_Avvio As System.Windows.Forms.Timer
    Friend WithEvents Button_Azzera_Edit_Field As System.Windows.Forms.Button
    Friend WithEvents TextBox_Debug_Hight_Pallet As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Page of the label being printed, from 1; back to 0 after the last page.
    ''' </summary>
    Private n_copia_stampa As Integer

    ''' <summary>
    ''' Sent unchanged for every reading, whether manual or timed.
    ''' </summary>
    Private Const BILANCIA_CMD_RICHIESTA_PESO As String = "P" & vbCrLf

    ''' <summary>
    ''' Rebuilt from AppPath() on each call. The same path is read at load, is written back by
    ''' Scrivi_XML when the layout, printer or language choice is saved, and is shown in the Info
    ''' box.
    ''' </summary>
    Friend Function File_Configurazione() As String
        Return AppPath() & "\PKG_PRINT.xml"
    End Function

#Region "Avvio"

    ''' <summary>
    ''' Configuration is read before anything below touches Ini_File, including the log write on the
    ''' next line. The printer combo is filled before Stampa_Info_Aggiorna selects a name in it, and
    ''' CheckBox_PALLET_STANDARD is set before Pallet_Dimensioni_Aggiorna reads it. The timers are
    ''' started last, after every field they use has been set up.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Separatore_Decimale_di_Sistema_Imposta()
        Leggi_XML_Configurazione(File_Configurazione())
        LogFile_Scrivi(Ini_File.File_Log, "Avvio Programma", 0)
        Messaggi_Std_Init()
        Lingua_Leggi_Messaggi()

        Printer_Drivers = New Collection
        Stampanti_Lista_Printer(Printer_Drivers)
        For Each nome_stampante As String In Printer_Drivers
            ComboBox_StampanteSel.Items.Add(nome_stampante)
        Next
        Stampa_Info_Aggiorna()
        ToolStripStatusLingua.Text = Ini_File.Lingua
        ToolStripStatusFlagSalvaScelte.Enabled = Ini_File.consenti_salvataggio_selezione_nome_stampante
        ' A negative maximum size shows the log indicator as disabled. Zero or any positive size
        ' shows it as enabled.
        ToolStripStatusLabel_LogFileOn.Enabled = Ini_File.File_Log_MaxSizeLen_KBytes >= 0

        Label_TIPO_BILANCIA_MSG.Text = String.Format(Messaggio_Label_TIPO_BILANCIA_MSG, Ini_File.Bilancia_Tipo, Ini_File.Bilancia_TipoNome)
        Contatore_Pallet.Leggi()
        Contatore_Mostra()
        TextBox_N_Etichette.Text = Ini_File.n_copie_etichette_def
        ' The weight is typed by hand only when the settings allow it. Otherwise it comes from the
        ' scale reply.
        TextBox_Peso_Bilancia.ReadOnly = Not Ini_File.Bilancia_Modifica_Valore
        ' Height starts read-only because it comes from the wrapper record. The "edit wrapper
        ' data" menu item toggles it.
        TextBox_Pallet_Altezza.ReadOnly = True
        CheckBox_PALLET_STANDARD.Checked = True

        Panel_Debug_Progressivo.Visible = Ini_File.Debug_On
        Button_Debug_CreaFileDati_Pallet.Visible = Ini_File.Debug_On
        Button_Debug_CreaTraduzioneForm.Visible = Ini_File.Debug_On

        ' The bytes are read into a MemoryStream so that the logo file is not held open on disk.
        ' The stream is left undisposed, as Image.FromStream needs it for the life of the image.
        If File_Exist(Ini_File.s_file_Logo_App) Then PictureBox_Logo.Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(Ini_File.s_file_Logo_App)))
        If File_Exist(Ini_File.s_File_Icona_App) Then Me.Icon = New Icon(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(Ini_File.s_File_Icona_App)))

        ' Assigning a WithEvents field attaches its Handles clauses to the new object, so
        ' PrintDocument_Layout_PrintPage is wired to this instance. Printing therefore relies on
        ' Load having run.
        PrintDocument_Layout = New System.Drawing.Printing.PrintDocument
        info_peso_bilancia = New Class_Bilancia
        Pallet_Dimensioni_Aggiorna()
        ' The last argument is the enabled state, the same way it is used to toggle the scale
        ' polling timer. The wrapper file is checked at the configured interval from startup.
        Timer_SetInterval(Timer_Controllo_File_Fasciatori, Ini_File.Timer_Controllo_File_Pallet_msec, True)
        Timer_Refresh_Form.Start()
    End Sub

    ''' <summary>
    ''' Reads the translations for Ini_File.Lingua when the language database exists.
    ''' </summary>
    Private Sub Lingua_Leggi_Messaggi()
        ' The flag is stored even when it is False, because the language form later receives it
        ' through Multilingua_Gestita.
        FLG_Gestione_Multilingua = File_Exist(Ini_File.Lingue_NomeDatabase)
        If Not FLG_Gestione_Multilingua Then Exit Sub
        Dim cnn = OleDbConnection_DB_Lingue(Nothing)
        ' Without a connection the form keeps the texts it already has.
        If IsNothing(cnn) Then Exit Sub
        Messaggi_Form_Std_Read(cnn, Me, Ini_File.Lingua)
        Form_Leggi_Messaggi(cnn, Me, Ini_File.Lingua)
        Menu_Leggi_Messaggi(cnn, Me, MenuStrip_Main, Ini_File.Lingua)
        ' Closed and disposed only after all three reads have used the same connection.
        cnn.Close()
        cnn.Dispose()
    End Sub

    Private Sub Contatore_Mostra()
        ' Format applies a custom pattern, e.g. value 42 with pattern "000000" gives "000042".
        ' This text is also what the CONTATORE placeholder prints.
        Label_Contatore_Progressivo.Text = Format(Contatore_Pallet.Valore, Ini_File.Contatore_formato)
    End Sub

    ''' <summary>
    ''' Layout name, printer and printer choice from Ini_File. An empty printer name is the
    ''' default printer.
    ''' </summary>
    Private Sub Stampa_Info_Aggiorna()
        Dim nome_layout As String = Ini_File.nome_file_layout
        ' LastIndexOfAny returns -1 when the path has no separator, so +1 gives 0 and the whole
        ' name is kept. For example, "C:\lay\pallet.txt" gives "pallet.txt".
        nome_layout = nome_layout.Substring(nome_layout.LastIndexOfAny("\/".ToCharArray()) + 1)
        ToolStripStatusLabel_Nome_Layout.Text = nome_layout
        Label_Layout.Text = nome_layout
        Dim nome_stampante As String = Ini_File.nome_stampante_driver
        ' A new PrinterSettings starts on the system default printer, so its PrinterName is used
        ' for display and selection.
        If nome_stampante = "" Then nome_stampante = New System.Drawing.Printing.PrinterSettings().PrinterName
        ToolStripStatusLabel_DriverPrinter.Text = nome_stampante
        ' SelectedItem finds the name among the items already loaded into the combo.
        ComboBox_StampanteSel.SelectedItem = nome_stampante
    End Sub

#End Region

#Region "Pallet"

    ''' <summary>
    ''' Every tick re-applies the standard sizes and recomputes the volume from whatever the text
    ''' boxes hold. Edits to the height or the off-standard sizes are therefore reflected within one
    ''' interval.
    ''' </summary>
    Private Sub Timer_Refresh_Form_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Refresh_Form.Tick
        Pallet_Dimensioni_Aggiorna()
        Pallet_Volume_Calcola()
    End Sub

    ''' <summary>
    ''' Standard pallet: captions and sizes from the settings, not editable. Otherwise the user
    ''' types them.
    ''' </summary>
    Private Sub Pallet_Dimensioni_Aggiorna()
        ' In the standard branch W and L are overwritten from the settings on every refresh, so
        ' typing into them could not stick even if they were editable.
        If CheckBox_PALLET_STANDARD.Checked Then
            Label_PALLET_W.Text = Messaggio_Label_PALLET_W_STD
            Label_PALLET_L.Text = Messaggio_Label_PALLET_L_STD
            TextBox_PALLET_W.Text = Ini_File.Pallet_STD_Dimensione_W
            TextBox_PALLET_L.Text = Ini_File.Pallet_STD_Dimensione_L
        Else
            Label_PALLET_W.Text = Messaggio_Label_PALLET_W_NO_STD
            Label_PALLET_L.Text = Messaggio_Label_PALLET_L_NO_STD
        End If
        TextBox_PALLET_W.ReadOnly = CheckBox_PALLET_STANDARD.Checked
        TextBox_PALLET_L.ReadOnly = CheckBox_PALLET_STANDARD.Checked
    End Sub

    Friend Sub Pallet_Volume_Calcola()
        ' Width times length times height, e.g. 0.8 × 1.2 × 1.5 = 1.44. With the pattern "0.000"
        ' this shows as 1.440, using the current decimal separator.
        Dim volume As Double = GetDouble(TextBox_PALLET_W.Text) * GetDouble(TextBox_PALLET_L.Text) * GetDouble(TextBox_Pallet_Altezza.Text)
        TextBox_Pallet_Volume.Text = Format(volume, Ini_File.Pallet_Volume_Formattazione)
    End Sub

    Private Sub Label_Pallet_Volume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Pallet_Volume.Click
        Pallet_Volume_Calcola()
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        ' A double click also raises Click first, so the standard-size tooltip appears as the
        ' checkbox flips.
        CheckBox_PALLET_STANDARD.Checked = Not CheckBox_PALLET_STANDARD.Checked
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The tooltip is shown for 5000 ms.
        ToolTip_Info.Show(Messaggio_Label_PALLET_W_STD & " " & Ini_File.Pallet_STD_Dimensione_W & vbCrLf & Messaggio_Label_PALLET_L_STD & " " & Ini_File.Pallet_STD_Dimensione_L, PictureBox1, 5000)
    End Sub

    ''' <summary>
    ''' Only digits and the decimal separator; the other separator is turned into the system one.
    ''' </summary>
    Private Sub TextBox_Numerico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_PALLET_L.KeyPress, TextBox_PALLET_W.KeyPress, TextBox_Pallet_Altezza.KeyPress, TextBox_Peso_Bilancia.KeyPress
        ' The separator is converted before the check runs, so TexBox_Only_Numeric sees the
        ' character that will actually be inserted. Assigning KeyChar replaces the typed
        ' character.
        e.KeyChar = Chr(Set_Carattere_Separatore_Decimale(Asc(e.KeyChar)))
        ' Handled = True suppresses the character, so a True result from TexBox_Only_Numeric
        ' rejects the key.
        e.Handled = TexBox_Only_Numeric(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Clears the pallet fields: wrapper info, height, off-standard sizes, volume and weight.
    ''' </summary>
    Friend Sub Pallet_Azzera()
        ' The record values are cleared before the texts below.
        Info_Fasciatore_Pallet_Azzera(Info_Fasciatore_Pallet)
        Label_Info_Fasciatore.Text = ""
        ' Clearing the Tag matters: Stampa_Registra and the info label click both test it, and an
        ' empty Tag means no record is selected.
        Label_Info_Fasciatore.Tag = ""
        TextBox_Pallet_Altezza.Text = ""
        ' With the standard box checked, the next Timer_Refresh_Form tick refills W and L, and the
        ' volume with them.
        TextBox_PALLET_W.Text = ""
        TextBox_PALLET_L.Text = ""
        TextBox_Pallet_Volume.Text = ""
        TextBox_Peso_Bilancia.Text = ""
    End Sub

    Private Sub Button_Azzera_Edit_Field_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Azzera_Edit_Field.Click
        Pallet_Azzera()
    End Sub

#End Region

#Region "Fasciatori"

    ''' <summary>
    ''' The label click runs the same check on demand, without waiting for the timer.
    ''' </summary>
    Private Sub Timer_Controllo_File_Fasciatori_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Controllo_File_Fasciatori.Tick, Label_PKG_FASCIATORI_PALLET.Click
        Fasciatori_Controlla_File()
    End Sub

    ''' <summary>
    ''' Lists each wrapper record, then deletes the file so that no record is read twice.
    ''' </summary>
    Friend Sub Fasciatori_Controlla_File()
        Dim linee As New Collection
        ' The file is deleted only when the read reports success. A failed read leaves the file
        ' for the next tick.
        If Leggi_File_Testo_Riga_Riga(Ini_File.File_Dati_Palletizzatori, linee) Then
            For Each riga As String In linee
                ' Blank lines are skipped. A record that appears twice becomes two list entries.
                If riga.Trim() <> "" Then ListBox_Device.Items.Add(riga)
            Next
            File_Delete(Ini_File.File_Dati_Palletizzatori)
        End If
    End Sub

    ''' <summary>
    ''' One line per field, named as in File_Dati_Palletizzatori_struttura_campi.
    ''' </summary>
    Friend Function Fasciatore_Record_Testo(ByVal record As String) As String
        ' Field names come from a comma-separated setting and values from the comma-separated
        ' record, matched by position.
        Dim nomi() As String = Ini_File.File_Dati_Palletizzatori_struttura_campi.Split(",")
        Dim valori() As String = record.Split(",")
        Dim testo As String = ""
        For i As Integer = 0 To UBound(valori)
            ' Values beyond the configured names are labelled by their index. For example, names
            ' "ID,A,B" and record "P1,x,y,1.5" give "ID : P1", "A : x", "B : y" and "3 : 1.5".
            ' Names with no value are not shown.
            testo = testo & If(i <= UBound(nomi), nomi(i), CStr(i)) & " : " & valori(i) & vbCrLf
        Next
        Return testo
    End Function

    Private Sub ListBox_Device_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Device.SelectedIndexChanged
        If ListBox_Device.SelectedIndex < 0 Then Exit Sub
        ' SelectedItem is an Object and is passed where a String is expected, so list items must
        ' be record strings.
        ToolTip_Info_ListBox_Device.SetToolTip(ListBox_Device, Fasciatore_Record_Testo(ListBox_Device.SelectedItem))
    End Sub

    Private Sub Button_PKG_Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PKG_Sel.Click, ListBox_Device.DoubleClick
        If ListBox_Device.SelectedIndex < 0 Then Exit Sub
        ' A non-empty id means a record is already loaded and not yet printed, so replacing it
        ' needs a Yes.
        If Info_Fasciatore_Pallet.id_fasciapallet <> "" Then
            STR_Messaggio = String.Format(AskMessage_Nuovo_Pallet_Da_Stampare, vbCrLf, ListBox_Device.SelectedItem)
            If MessageBox.Show(STR_Messaggio, FormCaption_Attenzione, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        End If
        Fasciatore_Seleziona(ListBox_Device.SelectedItem)
    End Sub

    ''' <summary>
    ''' Shows a wrapper record in the pallet panel. The record itself is kept in
    ''' Label_Info_Fasciatore.Tag until it is printed.
    ''' </summary>
    Friend Sub Fasciatore_Seleziona(ByVal record As String)
        Info_Fasciatore_Pallet = Info_Fasciatore_Pallet_Estrapola_Dati(record)
        ' Stampa_Registra later uses this Tag to find and remove the same string from
        ' ListBox_Device.
        Label_Info_Fasciatore.Tag = record
        Label_Info_Fasciatore.Text = Info_Fasciatore_Pallet.id_fasciapallet & " " & Info_Fasciatore_Pallet.data & " " & Info_Fasciatore_Pallet.ora
        TextBox_Pallet_Altezza.Text = Info_Fasciatore_Pallet.altezza_bancale
        ' The height has just changed, so the volume is recomputed at once rather than waiting for
        ' the refresh timer.
        Pallet_Volume_Calcola()
    End Sub

    Private Sub Button_PKG_Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PKG_Del.Click
        If ListBox_Device.SelectedIndex < 0 Then Exit Sub
        STR_Messaggio = String.Format(AskMessage_Cancellare_Elemento_Fasciatore_Selezionato, vbCrLf, ListBox_Device.SelectedItem)
        If MessageBox.Show(STR_Messaggio, FormCaption_Attenzione, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' The entry is removed only from the list. Its source file was already deleted when it
            ' was read.
            ListBox_Device.Items.RemoveAt(ListBox_Device.SelectedIndex)
        End If
    End Sub

    Private Sub Label_Info_Fasciatore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Info_Fasciatore.Click
        If Label_Info_Fasciatore.Tag <> "" Then ToolTip_Info.Show(Fasciatore_Record_Testo(Label_Info_Fasciatore.Tag), Label_Info_Fasciatore, 5000)
    End Sub

    Private Sub ModificaDatiDaFasciatoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificaDatiDaFasciatoreToolStripMenuItem.Click, Label_Info_Fasciatore.DoubleClick
        ' The question depends on the current state: enabling when the height is read-only,
        ' otherwise disabling.
        STR_Messaggio = IIf(TextBox_Pallet_Altezza.ReadOnly, AskMessage_Edit_Fasciatore_Enable, AskMessage_Edit_Fasciatore_Disabled)
        If MessageBox.Show(STR_Messaggio, FormCaption_Attenzione, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            TextBox_Pallet_Altezza.ReadOnly = Not TextBox_Pallet_Altezza.ReadOnly
            ' The menu check mirrors editability, so it is checked exactly when the height can be
            ' typed.
            ModificaDatiDaFasciatoreToolStripMenuItem.Checked = Not TextBox_Pallet_Altezza.ReadOnly
        End If
    End Sub

    Private Sub RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem.Click
        If info_pallet_ultimo_stampato = "" Then Exit Sub
        STR_Messaggio = String.Format(AskMessage_Reimpostare_Info_Ultimo_Fasciatore, vbCrLf, info_pallet_ultimo_stampato)
        If MessageBox.Show(STR_Messaggio, FormCaption_Attenzione, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' The record is put back in the panel only. It is not added to ListBox_Device again.
            Fasciatore_Seleziona(info_pallet_ultimo_stampato)
        End If
    End Sub

#End Region

#Region "Bilancia"

    ''' <summary>
    ''' Button, weight box double click and the polling timer all share this handler, so they share
    ''' the same guard.
    ''' </summary>
    Private Sub Button_Bilancia_Richiesta_Peso_KG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Bilancia_Richiesta_Peso_KG.Click, TextBox_Peso_Bilancia.DoubleClick, Timer_Richiesta_Stato_Bilancia.Tick
        Bilancia_Richiesta_Peso()
    End Sub

    ''' <summary>
    ''' Asks the scale for a reading and waits for the reply. Bilancia_Controllo_Pesata keeps a
    ''' second request from starting while one is pending.
    ''' </summary>
    Friend Sub Bilancia_Richiesta_Peso()
        ' MessageBox.Show runs a message loop, so timer ticks can arrive while the error box is
        ' open. The flag is still True during that time, so those ticks return at once instead of
        ' stacking requests.
        If Bilancia_Controllo_Pesata Then Exit Sub
        Bilancia_Controllo_Pesata = True
        If Tcpip_Send_Cmd_attendi_risposta(Ini_File.Bilancia_IP, Ini_File.Bilancia_Porta, BILANCIA_CMD_RICHIESTA_PESO) Then
            Dim risposta As String = Tcpip_Attesa_Dato()
            ' The connection is closed before the reply is parsed, whatever the reply is.
            Tcpip_Close()
            ' An empty reply leaves the weight field and unit as they were.
            If risposta <> "" Then Bilancia_Elabora_Risposta(risposta)
        Else
            STR_Messaggio = String.Format(MessaggioBilancia_Impossibile_Collegarsi, vbCrLf, Ini_File.Bilancia_IP, Ini_File.Bilancia_Porta)
            MessageBox.Show(STR_Messaggio, FormCaption_Errore)
        End If
        ' Reached on both branches, so the next request can start.
        Bilancia_Controllo_Pesata = False
    End Sub

    ''' <summary>
    ''' Gathers the reply until a line end, or gives up after 3 seconds.
    ''' </summary>
    Private Sub Timer_TCPIP_ATTESA_DATI_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_TCPIP_ATTESA_DATI.Tick
        tcpip_str_dato_ricevuto_buffer = tcpip_str_dato_ricevuto_buffer & Tcpip_Check_Dati_in_Ricezione()
        ' Either CR or LF counts as the end. For example, a buffer of "ABC" & vbCrLf gives "ABC".
        ' A buffer that begins with a line end gives "".
        If tcpip_str_dato_ricevuto_buffer.IndexOfAny(vbCrLf.ToCharArray()) >= 0 Then
            ' Anything after the first line end is dropped. This tick never clears the buffer, so
            ' it has to be emptied before each new wait, or an old reply would be found again.
            tcpip_str_dato_ricevuto = tcpip_str_dato_ricevuto_buffer.Split(vbCrLf.ToCharArray())(0)
            Timer_TCPIP_ATTESA_DATI.Stop()
        ElseIf (Now() - tcpip_date_send).TotalSeconds > 3 Then
            tcpip_timeout = True
            Timer_TCPIP_ATTESA_DATI.Stop()
        End If
    End Sub

    Friend Sub Bilancia_Elabora_Risposta(ByVal risposta As String)
        Dim peso_stabile As Boolean
        ' Only type 2 selects that parser. Every other value, including 0 or an unset type, uses
        ' the type 1 parser.
        If Ini_File.Bilancia_Tipo = 2 Then
            peso_stabile = Elabora_Peso_Bilancia_OMOLOGATA_TIPO2(risposta, info_peso_bilancia)
        Else
            peso_stabile = Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1(risposta, info_peso_bilancia)
        End If
        If peso_stabile Then
            ' The weight is reformatted with Bilancia_Valore_FORMAT rather than shown as received.
            TextBox_Peso_Bilancia.Text = Format(GetDouble(info_peso_bilancia.peso), Ini_File.Bilancia_Valore_FORMAT)
            Label_Peso_Unita.Text = info_peso_bilancia.misura
            ' The scale caption is restored here, since an unstable reading replaces it with the
            ' wait message.
            Label_TIPO_BILANCIA_MSG.Text = String.Format(Messaggio_Label_TIPO_BILANCIA_MSG, Ini_File.Bilancia_Tipo, Ini_File.Bilancia_TipoNome)
        Else
            ' An unstable reading clears the weight, so a label cannot be printed with a value
            ' that was still changing.
            TextBox_Peso_Bilancia.Text = ""
            Label_TIPO_BILANCIA_MSG.Text = Messaggio_Label_Attendere
        End If
    End Sub

    Private Sub BilanciaRichiestaStatoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BilanciaRichiestaStatoToolStripMenuItem.Click
        STR_Messaggio = IIf(Timer_Richiesta_Stato_Bilancia.Enabled, AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia, AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia)
        If MessageBox.Show(STR_Messaggio, FormCaption_Attenzione, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' Passing Not Enabled toggles the timer and keeps the interval from the settings.
            Timer_SetInterval(Timer_Richiesta_Stato_Bilancia, Ini_File.Bilancia_Intervallo_Interrogazione_msec, Not Timer_Richiesta_Stato_Bilancia.Enabled)
            BilanciaRichiestaStatoToolStripMenuItem.Checked = Timer_Richiesta_Stato_Bilancia.Enabled
        End If
    End Sub

#End Region

#Region "Stampa"

    ''' <summary>
    ''' Returns the message to show when nothing can be printed, or "" with the copy count.
    ''' </summary>
    Friend Function Stampa_Controlla(ByRef n_copie As Integer) As String
        ' Checks run in order and the first failure wins. An empty result means printing can go
        ' ahead, with n_copie already holding the copy count.
        Stampa_Controlla = ""
        ' "abc" fails TryParse and "0" fails the minimum. In both cases the message shows the
        ' caption and the text as typed.
        If Not Integer.TryParse(TextBox_N_Etichette.Text, n_copie) OrElse n_copie < 1 Then
            Stampa_Controlla = Label_N_Etichette.Text & " " & TextBox_N_Etichette.Text
        ElseIf Not File_Exist(Ini_File.nome_file_layout) Then
            Stampa_Controlla = "File Non Found !!" & vbCr & Ini_File.nome_file_layout
        ElseIf ComboBox_StampanteSel.Text = "" OrElse Not Chk_Printer(ComboBox_StampanteSel.Text) Then
            Stampa_Controlla = Label_Printer.Text & " " & ComboBox_StampanteSel.Text
        End If
    End Function

    Private Sub Button_Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Stampa.Click
        Dim n_copie As Integer
        STR_Messaggio = Stampa_Controlla(n_copie)
        If STR_Messaggio <> "" Then
            MessageBox.Show(STR_Messaggio, FormCaption_Errore)
            Exit Sub
        End If
        ' The combo choice overrides Ini_File.nome_stampante_driver for this job.
        PrintDocument_Layout.PrinterSettings.PrinterName = ComboBox_StampanteSel.Text
        ' Reset so the first PrintPage call counts as copy 1.
        n_copia_stampa = 0
        ' With the standard controller on the UI thread, Print raises PrintPage for every page
        ' before it returns.
        PrintDocument_Layout.Print()
        ' Runs after Print, while the fields still hold the printed values, because
        ' Stampa_Registra reads them before clearing them.
        Stampa_Registra()
    End Sub

    ''' <summary>
    ''' One page per copy, TextBox_N_Etichette copies in all.
    ''' </summary>
    Private Sub PrintDocument_Layout_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument_Layout.PrintPage
        ' The count is re-read from the text box on every page.
        Dim n_copie As Integer = Val(TextBox_N_Etichette.Text)
        n_copia_stampa += 1
        Layout_Disegna(e.Graphics, n_copia_stampa, n_copie)
        ' For 3 copies, pages 1 and 2 set HasMorePages to True and page 3 sets it to False.
        e.HasMorePages = n_copia_stampa < n_copie
        If Not e.HasMorePages Then n_copia_stampa = 0
    End Sub

    ''' <summary>
    ''' The label's values, by the name of their placeholder in the layout file.
    ''' </summary>
    Friend Function Etichetta_Valori() As Dictionary(Of String, String)
        ' Stampa_Registra writes every value of this dictionary into the history line, so adding a
        ' key here also adds a value to each history record.
        Dim valori As New Dictionary(Of String, String)
        valori("CONTATORE") = Label_Contatore_Progressivo.Text
        valori("FASCIATORE") = Info_Fasciatore_Pallet.id_fasciapallet
        valori("DATA") = Info_Fasciatore_Pallet.data
        valori("ORA") = Info_Fasciatore_Pallet.ora
        valori("ALTEZZA") = TextBox_Pallet_Altezza.Text
        valori("LARGHEZZA") = TextBox_PALLET_W.Text
        valori("LUNGHEZZA") = TextBox_PALLET_L.Text
        valori("VOLUME") = TextBox_Pallet_Volume.Text
        valori("PESO") = TextBox_Peso_Bilancia.Text
        valori("UNITA") = Label_Peso_Unita.Text
        valori("CAMPO1") = TextBox_Campo1.Text
        valori("CAMPO2") = TextBox_Campo2.Text
        valori("CAMPO3") = TextBox_Campo3.Text
        valori("CAMPO4") = TextBox_Campo4.Text
        valori("CAMPO5") = TextBox_Campo5.Text
        valori("NOTE") = TextBox_Note.Text
        valori("OPERATORE") = TextBox_Operatore.Text
        valori("CAMPO_AGGIUNTIVO") = TextBox_CAMPO_AGGIUNTIVO.Text
        Return valori
    End Function

    ''' <summary>
    ''' Draws one label from the layout file, whose lines are "X;Y;font size;text" with X and Y in
    ''' millimetres. Returns the texts drawn, one per line.
    ''' </summary>
    Friend Function Layout_Disegna(ByVal g As Graphics, ByVal copia As Integer, ByVal n_copie As Integer) As String
        Dim valori As Dictionary(Of String, String) = Etichetta_Valori()
        ' COPIA is added only for drawing and is not in the history. With a format of "{0}/{1}",
        ' the second of three copies shows "2/3".
        valori("COPIA") = String.Format(Ini_File.Layout_Format_Qty_Label_Copy, copia, n_copie)
        Dim disegnati As String = ""
        ' Points, not millimetres: Mono's printer graphics always draws in points, whatever PageUnit.
        g.PageUnit = GraphicsUnit.Point
        ' The layout file is read again on every page, so a change to it takes effect on the next
        ' copy.
        For Each riga As String In System.IO.File.ReadAllLines(Ini_File.nome_file_layout)
            ' The limit of 4 keeps any further ";" inside the text. Lines with fewer than four
            ' fields are skipped, which lets other lines sit in the file.
            Dim campi() As String = riga.Split(";".ToCharArray(), 4)
            If campi.Length = 4 Then
                Dim testo As String = campi(3)
                For Each valore In valori
                    ' Each known "{KEY}" is replaced. An unknown placeholder stays in the text as
                    ' written.
                    testo = testo.Replace("{" & valore.Key & "}", valore.Value)
                Next
                ' The Font constructor without a unit takes the size in points. Using disposes
                ' each font after its line is drawn.
                Using carattere As New Font(FontFamily.GenericSansSerif, CSng(GetDouble(campi(2))))
                    ' Millimetres to points at 72 per 25.4 mm, e.g. X = 25.4 gives 72 and X = 10
                    ' gives about 28.35.
                    g.DrawString(testo, carattere, Brushes.Black, CSng(GetDouble(campi(0)) * 72 / 25.4), CSng(GetDouble(campi(1)) * 72 / 25.4))
                End Using
                disegnati = disegnati & testo & vbCrLf
            End If
        Next
        Return disegnati
    End Function

    ''' <summary>
    ''' After printing: appends the history line, raises and saves the counter, keeps the record
    ''' for "restore last printed", drops it from the list and clears the fields.
    ''' </summary>
    Friend Sub Stampa_Registra()
        Dim valori As Dictionary(Of String, String) = Etichetta_Valori()
        ' The line starts with the date and time joined by the configured separator. With ";" it
        ' reads date;time;value;value;… in the order the dictionary enumerates.
        Dim riga As String = Format_Data(Now()) & Ini_File.File_Storico_Etichette_Stampate_Separatore & Format_Time(Now())
        For Each valore As String In valori.Values
            riga = riga & Ini_File.File_Storico_Etichette_Stampate_Separatore & valore
        Next
        ' The line is appended to the history file.
        File_Testo_Scrivi(Ini_File.File_Storico_Etichette_Stampate, riga & vbCrLf, True)
        ' The counter is raised only after printing and is saved straight away, so the next label
        ' gets the next number.
        Contatore_Pallet.Incrementa()
        Contatore_Pallet.Scrivi()
        Contatore_Mostra()

        If Label_Info_Fasciatore.Tag <> "" Then
            ' Captured before Pallet_Azzera below clears the Tag.
            info_pallet_ultimo_stampato = Label_Info_Fasciatore.Tag
            ' Remove drops the first matching entry only, so a duplicate record stays in the list.
            ListBox_Device.Items.Remove(info_pallet_ultimo_stampato)
        End If
        Pallet_Azzera()
        ' When Edit_Field_No_Clear is set, operator, notes and the extra fields carry over to the
        ' next label.
        If Not Ini_File.Edit_Field_No_Clear Then
            For Each campo As TextBox In {TextBox_Campo1, TextBox_Campo2, TextBox_Campo3, TextBox_Campo4, TextBox_Campo5, TextBox_Note, TextBox_Operatore, TextBox_CAMPO_AGGIUNTIVO}
                campo.Text = ""
            Next
        End If
    End Sub

    Private Sub SelezionaLayoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelezionaLayoutToolStripMenuItem.Click
        OpenFileDialog_File.FileName = Ini_File.nome_file_layout
        If OpenFileDialog_File.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The new layout is used by the next print even when saving is not allowed, because
        ' Ini_File is changed in memory.
        Ini_File.nome_file_layout = OpenFileDialog_File.FileName
        Stampa_Scelta_Salva(MessaggioParametroLayoutMemorizzato)
    End Sub

    Private Sub SelezionaStampanteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelezionaStampanteToolStripMenuItem.Click, ToolStripStatusLabel_DriverPrinter.Click
        If PrintDialog_Setting.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' As with the layout, the choice applies in memory whether or not it is saved.
        Ini_File.nome_stampante_driver = PrintDialog_Setting.PrinterSettings.PrinterName
        Stampa_Scelta_Salva(MessaggioParametroStampanteMemorizzato)
    End Sub

    Private Sub Stampa_Scelta_Salva(ByVal messaggio As String)
        ' Labels and combo selection are refreshed from Ini_File before the optional save.
        Stampa_Info_Aggiorna()
        ' When saving is not allowed, the choice lasts only until the program closes and no
        ' message is shown.
        If Ini_File.consenti_salvataggio_selezione_nome_stampante Then
            Scrivi_XML(File_Configurazione())
            MessageBox.Show(messaggio, FormCaption_Salvataggio)
        End If
    End Sub

#End Region

#Region "Lingua, Info, Uscita"

    Private Sub LinguaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinguaToolStripMenuItem.Click
        If MessageBox.Show(String.Format(AskMessage_Cambio_Lingua, vbCrLf), FormCaption_Attenzione, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        ' An empty password skips the prompt. Otherwise a cancelled InputBox returns "", which
        ' does not match a non-empty password, so the change stops.
        If Ini_File.password <> "" AndAlso InputBox("Password", LinguaToolStripMenuItem.Text.Replace("&", "")) <> Ini_File.password Then Exit Sub
        Dim frm As New Form_Scelta_Lingua
        frm.Lista_Lingue = Ini_File.Liste_Lingue_Disponibili
        frm.Lingua_Scelta = Ini_File.Lingua
        frm.Multilingua_Gestita = FLG_Gestione_Multilingua
        frm.ShowDialog()
        ' Only a different language is saved. The texts are not reloaded here, hence the restart
        ' message.
        If frm.Lingua_Scelta <> Ini_File.Lingua Then
            Ini_File.Lingua = frm.Lingua_Scelta
            Scrivi_XML(File_Configurazione())
            MessageBox.Show(AskMessage_Restart_Program, FormCaption_Attenzione)
        End If
    End Sub

    Private Sub Button_Debug_CreaTraduzioneForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Debug_CreaTraduzioneForm.Click
        ' The flag is set before the three save calls and is left set afterwards.
        FLG_FORZA_SALVATAGGIO_LINGUA = True
        Form_Save_Messaggi(Me)
        Form_Menu_Salva(Me, MenuStrip_Main)
        Messaggi_Form_Std_Save(Me)
    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click, PictureBox_Logo.DoubleClick
        ' Shows the product name and version together with the configuration file path in use.
        MessageBox.Show(My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString() & vbCrLf & File_Configurazione(), InfoToolStripMenuItem.Text.Replace("&", ""))
    End Sub

    Private Sub UscitaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UscitaToolStripMenuItem.Click
        ' Closing goes through Me.Close, so the form's normal closing events run.
        If MessageBox.Show(AskMessage_Exit_Program, FormCaption_Attenzione, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then Me.Close()
    End Sub

#End Region

#Region "Debug"

    Private Sub Button_Debug_Contatore_Leggi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Debug_Contatore_Leggi.Click
        ' Reloads the stored value and shows it, replacing anything raised in memory.
        Contatore_Pallet.Leggi()
        Contatore_Mostra()
    End Sub

    Private Sub Button_Debug_Contatore_scrivi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Debug_Contatore_scrivi.Click
        ' Saves the current in-memory value without changing it.
        Contatore_Pallet.Scrivi()
    End Sub

    Private Sub Button_Debug_Contatore_Incrementa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Debug_Contatore_Incrementa.Click
        ' Unlike Stampa_Registra, the increment is not followed by Scrivi, so it is only saved by
        ' the Write button or the next print.
        Contatore_Pallet.Incrementa()
        Contatore_Mostra()
    End Sub

    ''' <summary>
    ''' Appends a record as a wrapper would.
    ''' </summary>
    Private Sub Button_Debug_CreaFileDati_Pallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Debug_CreaFileDati_Pallet.Click
        ' The record uses the comma layout that Fasciatore_Record_Testo splits: a DEBUG id, date,
        ' time, the loopback address and the typed height. The next Fasciatori_Controlla_File
        ' picks it up.
        File_Testo_Scrivi(Ini_File.File_Dati_Palletizzatori, "DEBUG," & Format_Data(Now()) & "," & Format_Time(Now()) & ",127.0.0.1," & TextBox_Debug_Hight_Pallet.Text & vbCrLf, True)
    End Sub

#End Region

End Class
