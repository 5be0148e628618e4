''' <summary>
''' Progressive pallet counter, kept as plain text in Ini_File.File_Contatore_Pallet_CFG.
''' </summary>
Public Class Class_Contatore_Pallet
    Public Valore As Long = 0

    ''' <summary>
    ''' A missing file reads as 0.
    ''' </summary>
    Public Function Leggi() As Long
        Valore = 0
        If File_Exist(Ini_File.File_Contatore_Pallet_CFG) Then
            Valore = Val(System.IO.File.ReadAllText(Ini_File.File_Contatore_Pallet_CFG))
        End If
        Return Valore
    End Function

    Public Function Scrivi() As Boolean
        Return File_Testo_Scrivi(Ini_File.File_Contatore_Pallet_CFG, CStr(Valore), False)
    End Function

    Public Function Incrementa() As Long
        Valore += 1
        Return Valore
    End Function
End Class
