''' <summary>
''' Collects small UI and system helpers: parsing numbers typed with either decimal separator,
''' filtering textbox keys to digits and the system separator, listing and checking installed
''' printers, quoting strings, setting WinForms timers, granting folder permissions through a
''' generated batch file, waiting while keeping the UI responsive, and formatting text with \n and
''' \r escapes. Sep and SepC are shared state set by Separatore_Decimale_di_Sistema_Imposta, which
''' has to run before Set_Carattere_Separatore_Decimale or TexBox_Only_Numeric; until then SepC is 0
''' and no character is remapped.
''' </summary>
Module Module_Utility
    Public STR_Messaggio As String
    Public Function GetDouble(ByVal doublestring As String) As Double
        Dim doubleValue As Double
        Dim separator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Both '.' and ',' become the culture's separator, so "3.5" and "3,5" both give 3.5; a
        ' string holding both, like "1,234.5", no longer parses, and 0 is returned, as for any
        ' unparsable text.
        Double.TryParse(Replace(Replace(doublestring, ".", separator), ",", separator), doubleValue)
        Return doubleValue

    End Function

    Public Function GetDoubleNullable(ByVal doublestring As String) As Double?
        Dim separator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim doubleValue As Double
        ' Same conversion as GetDouble, but failure yields Nothing, so a real 0 can be told apart
        ' from bad input.
        If Double.TryParse(Replace(Replace(doublestring, ".", separator), ",", separator), doubleValue) Then
            Return doubleValue
        End If
        Return Nothing
    End Function
#Region "COMPLESSIVI_GESTIONE_PUNTO_VIRGOLA"

    Public Sep As Short      '<- separatore decimale del computer
    Public SepC As Short     '<-nè in comma nè punto; lo imposto dopo
    Public Sub Separatore_Decimale_di_Sistema_Imposta()
        '''imposta la variabile private sep al separatore decimale di sistema
        Sep = Asc(System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        '''Se il separatore decimale è la virgola, aggiungo il punto
        '''Se il separatore decimale è il punuto, aggiungo la virgola

        If Sep = 46 Then

            ' SepC is the other of the two usual separators, the one to remap; for any other
            ' system separator SepC keeps its previous value.
            SepC = 44
        ElseIf Sep = 44 Then

            SepC = 46
        End If
    End Sub

    '''modifica la stringa dt per averla come la vuole il separatore di sistema
    '''e la restituisce come stringa. 44=virgola,  46 punto
    Public Function Set_Carattere_Separatore_Decimale(ByVal keyascii As Integer)
        Dim a As Integer
        a = keyascii
        ' With a comma system (Sep 44, SepC 46) a typed '.' (46) comes back as 44; every other
        ' code, Sep included, is returned unchanged.
        Set_Carattere_Separatore_Decimale = a
        '''se il carattere inserito è quello non predefinito, cambia carattere
        If a = SepC Then a = Sep
        '''inserisci il carattere corretto
        Set_Carattere_Separatore_Decimale = a
    End Function


#End Region 'COMPLESSIVI_GESTIONE_PUNTO_VIRGOLA

#Region "GESTIONE TEXTBOX"
    Public Function TexBox_Only_Numeric(ByVal carattere As Char, Optional ByVal flg_decimale_accettato As Boolean = True) As Boolean
        TexBox_Only_Numeric = False
        ' Mapping 46 yields the system separator: 46 itself on a point system, 44 on a comma
        ' system once Sep and SepC are set.
        Dim a As Integer = Set_Carattere_Separatore_Decimale(46)
        If carattere = vbBack Then '<-cancella
        ElseIf Char.IsNumber(carattere) Or (flg_decimale_accettato And carattere = Chr(a)) Then
        Else
            ' True means the character is not accepted; backspace, digits (Char.IsNumber, which
            ' also accepts other Unicode number characters) and, when allowed, the separator leave
            ' the result False.
            TexBox_Only_Numeric = True
        End If
    End Function
#End Region 'GESTIONE TEXTBOX

#Region "STAMPANTI"
    Public Sub Stampanti_Lista_Printer(ByVal v As Collection)
        Dim p As String
        ' Adds to the passed collection without clearing it, so earlier entries remain.
        For Each p In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            v.Add(p)
        Next p
    End Sub

    Public Function Chk_Printer(nome_stampante As String) As Boolean
        Dim prnt_corr As String
        Dim printer_presente As Boolean = False
        Chk_Printer = printer_presente
        '''agg 20140120
        If nome_stampante = "" Then
            ' An empty name counts as available without looking at the installed printers;
            ' otherwise every installed printer name is compared with the given one.
            Chk_Printer = True
            Exit Function
        End If
        For Each prnt_corr In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            If nome_stampante = prnt_corr Then
                printer_presente = True
            End If
        Next prnt_corr
        Chk_Printer = printer_presente
    End Function
#End Region '<-STAMPANTI
    Public Function Apici_Doppi(s As String) As String
        Apici_Doppi = Chr(&H22) & s & Chr(&H22)
    End Function
    Public Function Quote(s As String) As String
        Quote = Chr(&H27) & s & Chr(&H27)
    End Function

    Public Sub Timer_SetInterval(t As System.Windows.Forms.Timer, ByVal valore_msec As Integer, Optional ByVal flg_abilita As Boolean = False)
        ' Windows Forms timers accept only positive intervals, so zero or negative values just
        ' stop the timer and leave Interval as it was; with the default flg_abilita False a valid
        ' interval is set but the timer is stopped.
        If (valore_msec > 0) Then
            t.Interval = valore_msec
            t.Enabled = flg_abilita
        Else
            t.Enabled = False
        End If
    End Sub

    Public Sub Set_Folder_PermessiCompleti(ByVal nome_path As String)
        Dim str_file_log As String
        '-nel file batch le virgolette chiudono il percorso e % espande variabili
        nome_path = Replace(Replace(nome_path, Chr(34), ""), "%", "%%")
        ' The batch takes ownership of every file under the folder, recursively, for the
        ' Administrators group, grants that group full control, then pauses so the console output
        ' stays visible.
        str_file_log = "takeown /F " & Chr(34) & nome_path & "\*" & Chr(34) & " /R /A" & vbCrLf
        str_file_log = str_file_log & "icacls " & Chr(34) & nome_path & "\*.*" & Chr(34) & " /T /grant administrators:F" & vbCrLf
        str_file_log = str_file_log & "pause" & vbCrLf
        Dim str_file_bat As String = TmpPath() & "set_permessi_cartella.bat"
        ' The batch file in the temp folder is overwritten on each call; Shell starts it and
        ' returns at once without waiting for it to finish.
        File_Testo_Scrivi(str_file_bat, str_file_log, False)
        str_file_bat = Chr(34) & str_file_bat & Chr(34)
        Shell(str_file_bat, vbNormalFocus)
    End Sub

    Public Sub Delay_Attesa_MSec(ByVal valore_msec As Long)
        Dim start_time As DateTime
        Dim delta As TimeSpan
        start_time = Now()
        ' Busy-waits while pumping messages, so the program's events and timer ticks run during
        ' the delay; it returns once strictly more than valore_msec has passed, after a single
        ' pass for zero or negative values.
        Do
            Application.DoEvents()
            delta = Now() - start_time
        Loop Until delta.TotalMilliseconds > valore_msec
    End Sub
    Public Function sformat(ByVal [string], ByVal ParamArray args()) As String
        ' The two-character sequences \n and \r become line feed and carriage return before
        ' String.Format fills the placeholders, e.g. "Peso\n{0}" with 12 gives "Peso", a line
        ' feed, then "12".
        [string] = [string].replace("\n", vbLf)
        [string] = [string].replace("\r", vbCr)
        sformat = String.Format([string], args)
    End Function
End Module
