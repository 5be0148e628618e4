' Parses a comma-separated pallet-wrapper record into a Class_Info_Fasciatore_Pallet that starts
' out cleared by Info_Fasciatore_Pallet_Azzera, so any field not parsed stays empty.
Imports System.Net.Sockets

Module Module_Fasciatore_Pallet
    Public Contatore_Pallet As New Class_Contatore_Pallet
    Public Info_Fasciatore_Pallet As New Class_Info_Fasciatore_Pallet

    Public Sub Info_Fasciatore_Pallet_Azzera(ByVal c As Class_Info_Fasciatore_Pallet)
        c.id_fasciapallet = ""
        c.data = ""
        c.ora = ""
        c.ip_associato = ""
        c.altezza_bancale = ""
    End Sub

    Public Function Info_Fasciatore_Pallet_Estrapola_Dati(ByVal info_dati As String) As Class_Info_Fasciatore_Pallet
        Dim c As New Class_Info_Fasciatore_Pallet
        Dim str_val_splitted() As String
        Info_Fasciatore_Pallet_Azzera(c)
        'id_saldatrice ; data ; ora ; ?ip? ; altezza_risalita
        str_val_splitted = info_dati.Split(",")
        ' Fewer than five fields returns the cleared object. Val reads only the leading number of
        ' field 4, which is then divided by 100: "1250" gives 12.5, and non-numeric text gives 0.
        If str_val_splitted.Count >= 5 Then
            c.id_fasciapallet = str_val_splitted(0)
            c.data = str_val_splitted(1)
            c.ora = str_val_splitted(2)
            c.ip_associato = str_val_splitted(3)
            c.altezza_bancale = Val(str_val_splitted(4)) / 100.0
        End If
        Info_Fasciatore_Pallet_Estrapola_Dati = c
    End Function

End Module
