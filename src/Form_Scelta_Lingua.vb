' Lets the user pick a language code from a list built out of the language database, and returns
' the chosen code through Lingua_Scelta. On load the form sets built-in Italian messages, fills
' the combo box and falls back to "eng" for an unknown preset code. Depending on flags, it then
' writes its messages to the language database or reads translated ones for the selected code.
' Reading loads the three message strings and translates the rest of the form only when the first
' string is found.
Imports System.Data.OleDb


Public Class Form_Scelta_Lingua
    Dim m_lingua_scelta As String
    Dim m_lista_lingue As String
    Dim m_multilingua_flg As Boolean
    Dim MessaggioLinguaNonDisponibile As String
    Dim MessaggioRiavviaProgramma As String
    ''' <summary>
    ''' A format string: {0} receives a line break and {1} receives the chosen entry, as used in
    ''' Button_Conferma_Click.
    ''' </summary>
    Dim AskMessage_Conferma_Lingua As String


    Public Property Multilingua_Gestita() As Boolean
        Get
            Return m_multilingua_flg
        End Get
        Set(ByVal Value As Boolean)
            m_multilingua_flg = Value
        End Set
    End Property


    Public Property Lingua_Scelta() As String
        Get
            Return m_lingua_scelta
        End Get
        Set(ByVal Value As String)
            m_lingua_scelta = Value
        End Set
    End Property

    Public Property Lista_Lingue() As String
        Get
            Return m_lista_lingue
        End Get
        Set(ByVal Value As String)
            m_lista_lingue = Value
        End Set
    End Property


    Private Sub Form_Scelta_Lingua_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Passes the form name, "message" and each field name with its current text. Nothing is
    ''' written when the database file named in the ini settings does not exist.
    ''' </summary>
    Public Function Messaggi_Form_Lingue_Save(ByVal f As Form) As Boolean

        Dim ok As Boolean = False

        If Not Module_File.File_Exist(Module_XML_FILE.Ini_File.Lingue_NomeDatabase) Then
            MsgBox("File Non Found !!" & vbCr & Module_XML_FILE.Ini_File.Lingue_NomeDatabase, MsgBoxStyle.OkOnly, "Error")
            Return ok
        End If

        ok = Module_Lingua.Salva_DB_Lingua(f.Name, "message", "MessaggioLinguaNonDisponibile", MessaggioLinguaNonDisponibile)

        ' The other two messages are saved only if the first save reports success.
        If ok Then
            ok = Module_Lingua.Salva_DB_Lingua(f.Name, "message", "AskMessage_Conferma_Lingua", AskMessage_Conferma_Lingua)
            ok = Module_Lingua.Salva_DB_Lingua(f.Name, "message", "MessaggioRiavviaProgramma", MessaggioRiavviaProgramma)
        End If

        Return ok
    End Function


    Public Function Messaggi_Form_Lingue_Read(ByVal cnn As OleDbConnection, ByVal f As Form, ByVal str_lingua As String) As Boolean

        Dim ok As Boolean = False
        Dim stringa As String

        If Not Module_File.File_Exist(Module_XML_FILE.Ini_File.Lingue_NomeDatabase) Then
            MsgBox("File Non Found !!" & vbCr & Module_XML_FILE.Ini_File.Lingue_NomeDatabase, MsgBoxStyle.OkOnly, "Error")
            Return ok
        End If

        stringa = Module_Lingua.Leggi_DB_Lingua(cnn, f.Name, "message", "MessaggioLinguaNonDisponibile", str_lingua)
        ' When the first lookup returns Nothing, all three fields keep their current text and
        ' False is returned, so the caller skips translating the rest of the form.
        If Not IsNothing(stringa) Then
            MessaggioLinguaNonDisponibile = stringa
            AskMessage_Conferma_Lingua = Module_Lingua.Leggi_DB_Lingua(cnn, f.Name, "message", "AskMessage_Conferma_Lingua", str_lingua)
            MessaggioRiavviaProgramma = Module_Lingua.Leggi_DB_Lingua(cnn, f.Name, "message", "MessaggioRiavviaProgramma", str_lingua)

            ok = True
        End If

        Return ok
    End Function

    Public Sub Messaggi_Std_Init()
        MessaggioLinguaNonDisponibile = "Lingua Non Disponibile"
        AskMessage_Conferma_Lingua = "Conferma Lingua ?{0}{1}"
        MessaggioRiavviaProgramma = "Riavvia il Programma !!"
    End Sub


    ''' <summary>
    ''' Writes the message fields first, then calls Form_Save_Messaggi for the form's other texts,
    ''' and then confirms with a message box.
    ''' </summary>
    Public Sub Forza_Salvataggio_Lingua_Form_Scelta_Lingua()

        Messaggi_Form_Lingue_Save(Me)
        Form_Save_Messaggi(Me)

        MsgBox("Salvataggio Messaggi Lingua Completato!!", MsgBoxStyle.OkOnly, Me.Name)

    End Sub

    Public Sub Forza_Lettura_Lingua_Form_Scelta_Lingua(ByVal lingua As String)
        Dim conn As OleDbConnection = Nothing
        Dim ok As Boolean

        If Not Module_File.File_Exist(Module_XML_FILE.Ini_File.Lingue_NomeDatabase) Then
            MsgBox("File Non Found !!" & vbCr & Module_XML_FILE.Ini_File.Lingue_NomeDatabase, MsgBoxStyle.OkOnly, "Error")
            Return
        End If

        ' Whatever connection OleDbConnection_DB_Lingue returns is used for both reads; if it
        ' returns Nothing, nothing is read.
        conn = OleDbConnection_DB_Lingue(conn)

        If Not IsNothing(conn) Then

            ok = Messaggi_Form_Lingue_Read(conn, Me, lingua)

            If ok Then Form_Leggi_Messaggi(conn, Me, lingua)

            ' The connection is closed only after the message read and the form-text read have
            ' both used it.
            conn.Close()
            conn.Dispose()

        End If
    End Sub


    Private Sub Form_Scelta_Lingua_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lingua As String
        Dim lingue As String

        ' Defaults are set before any database access, so the form has messages even when the read
        ' is skipped or finds nothing.
        Messaggi_Std_Init()
        LogFile_Scrivi(Ini_File.File_Log, "Form Richiesta Selezione Lingua", 0)

        ComboBox_Sel_Lingua.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox_Sel_Lingua.AutoCompleteMode = AutoCompleteMode.Suggest
        ComboBox_Sel_Lingua.AutoCompleteSource = AutoCompleteSource.ListItems
        ComboBox_Sel_Lingua.Items.Clear()
        ' The preset code is shown before the list is filled, and the check below decides whether
        ' to keep it.
        ComboBox_Sel_Lingua.Text = m_lingua_scelta

        lingue = Set_ComboBox(m_lista_lingue)
        ' Codes end in vbCr, so "en" does not match "eng". An unknown choice falls back to
        ' "eng", but an empty one matches whenever the list has a code.
        If InStr(lingue, m_lingua_scelta & vbCr) = 0 Then ComboBox_Sel_Lingua.Text = "eng"

        lingua = ComboBox_Sel_Lingua.Text

        ' Saving runs before reading, so the database receives the built-in defaults and not
        ' translated text.
        If FLG_FORZA_SALVATAGGIO_LINGUA Then
            Forza_Salvataggio_Lingua_Form_Scelta_Lingua()
        End If


        If m_multilingua_flg Then
            Forza_Lettura_Lingua_Form_Scelta_Lingua(lingua)
        End If


    End Sub

    Private Sub Button_Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Conferma.Click
        Dim lingua As String
        Dim stringa() As String

        lingua = ComboBox_Sel_Lingua.Text

        ' Example: with the default format and the entry "ita - Italiano", the prompt is "Conferma
        ' Lingua ?", then a line break, then "ita - Italiano".
        STR_Messaggio = String.Format(AskMessage_Conferma_Lingua, vbCrLf, lingua)
        If MessageBox.Show(STR_Messaggio, FormCaption_Attenzione, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            LogFile_Scrivi(Ini_File.File_Log, "Lingua Selezionata :" & lingua, 0)
            ' Entries look like "ita - Italiano", so splitting on spaces keeps "ita". Text without
            ' spaces is kept whole.
            stringa = lingua.Split(" "c)
            m_lingua_scelta = stringa(0)
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Records are "code,name" separated by "|", and blank codes are skipped. Any record with a
    ''' code needs a comma, or campi(1) throws. Example: "eng,English|ita,Italiano" returns "eng"
    ''' &amp; vbCr &amp; "ita" &amp; vbCr.
    ''' </summary>
    Function Set_ComboBox(ByVal lista As String) As String
        Dim stringa() As String
        Dim campi() As String
        Dim i As Integer
        Dim str_modulo As String
        Dim lingue As String


        lingue = ""

        ComboBox_Sel_Lingua.Items.Clear()

        ' Entries come from DB_Lingua_Lista_Campi_Lingue, and each record with a code becomes a
        ' "code - name" item.
        str_modulo = DB_Lingua_Lista_Campi_Lingue()

        stringa = str_modulo.Split("|"c)

        For i = 0 To UBound(stringa)
            campi = stringa(i).Split(","c)
            If campi(0) <> "" Then
                ComboBox_Sel_Lingua.Items.Add(campi(0) & " - " & campi(1))
                lingue = lingue & campi(0) & vbCr
            End If
        Next

        Return (lingue)
    End Function

    Private Sub ComboBox_Sel_Lingua_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Sel_Lingua.SelectedIndexChanged

    End Sub

    Private Sub ComboBox_Sel_Lingua_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_Sel_Lingua.KeyDown
        ' Keeps the drop-down list closed whenever a key is pressed.
        ComboBox_Sel_Lingua.DroppedDown = False
    End Sub

    Private Sub ComboBox_Sel_Lingua_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox_Sel_Lingua.KeyPress
        ' Marking each character as handled stops typed characters from editing the text, so the
        ' choice is made from the list.
        e.Handled = True

    End Sub

End Class
