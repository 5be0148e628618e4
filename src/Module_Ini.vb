Imports System.Runtime.InteropServices
Module Module_Ini

    Public Function Format_Data(d As DateTime)
        Format_Data = Format(d, "dd/MM/yyyy")

    End Function
    Public Function Format_Time(d As DateTime)
        Format_Time = Format(d, "HH:mm:ss")
    End Function

#Region "COMPATIBILITà VISTA/W7..."

    '''semplici chiamate alle API kernel32 per i file INI
    Private Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Auto Function WritePrivateProfileString Lib "kernel32.dll" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Recupera informazioni da un file INI sorgente.
    ''' </summary>
    ''' <param name="Filename">Percorso file INI sorgente.</param>
    ''' <param name="Section">Sezione da cui leggere.</param>
    ''' <param name="Key">Chiave interessata.</param>
    ''' <param name="lpDefault">Eventuale valore pre-impostato.</param>
    ''' <param name="bRaiseError">Attiva la gestione delle eccezioni. Parametro facoltativo.</param>
    ''' <returns>Stringa informativa.</returns>
    Friend Function IniRead(ByVal Filename As String, ByVal Section As String, ByVal Key As _
        String, Optional ByVal lpDefault As String = "", Optional ByVal bRaiseError As Boolean = False) As String
        ' The buffer holds 255 characters, so longer values come back truncated.
        Dim str As String = New String(" ", 255)
        Dim Size As Integer

        ' Size is the number of characters copied. When the key is missing, lpDefault is returned
        ' instead.
        Size = GetPrivateProfileString(Section, Key, lpDefault, str, str.Length, Filename)
        ' Size 0 also occurs for a key present with an empty value, so bRaiseError throws in that
        ' case too.
        If Size = 0 AndAlso bRaiseError Then
            Dim errorMsg As String
            If (Not System.IO.File.Exists(Filename)) Then
                errorMsg = "Impossibile aprire il file INI" & Filename
            Else
                errorMsg = "La sezione o la chiave sono errate oppure l’accesso al file non è consentito"
            End If
            Throw New System.Exception(errorMsg)
        End If
        ' Cuts the space-padded buffer down to the characters actually returned.
        Return str.Substring(0, Size)
    End Function

    ''' <summary>
    ''' Aggiorna informazioni su un file INI.
    ''' </summary>
    ''' <param name="Filename">Percorso file INI sorgente.</param>
    ''' <param name="Section">Sezione da aggiornare.</param>
    ''' <param name="Key">Chiave interessata.</param>
    ''' <param name="Value">Valore da inserire.</param>
    ''' <param name="bRaiseError">Attiva la gestione delle eccezioni. Parametro facoltativo.</param>
    ''' <returns>Boolean.</returns>
    Friend Function IniWrite(ByVal Filename As String, ByVal Section As String, ByVal Key As _
        String, ByVal Value As String, Optional ByVal bRaiseError As Boolean = False) As Boolean
        ' Scrive la stringa di input
        Dim ris As Integer = WritePrivateProfileString(Section, Key, Value, Filename)

        ' WritePrivateProfileString returns 0 on failure. A Nothing Key removes the whole section,
        ' and a Nothing Value removes the key.
        If ris = 0 And bRaiseError Then
            Dim errorMsg As String

            If (Not System.IO.File.Exists(Filename)) Then
                errorMsg = "Impossibile aprire il file INI" & Filename
            Else
                errorMsg = "Accesso al file non consentito"
            End If
            Throw New System.Exception(errorMsg)
        End If
        Return ris <> 0
    End Function
#End Region ' #COMPATIBILITà VISTA/W7...


End Module
