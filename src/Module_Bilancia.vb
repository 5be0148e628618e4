Module Module_Bilancia

    ''' <summary>
    ''' Expects at least 4 comma-separated fields. With fewer, peso_corrente is left untouched and
    ''' its previous peso_stabile is returned.
    ''' </summary>
    Public Function Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1(str_valore As String, peso_corrente As Class_Bilancia) As Boolean

        Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1 = False
        '-Esempio dati
        'OL 12.340 kg
        'ST 001.010 Kg
        Dim a_val_splitted() As String
        a_val_splitted = str_valore.Split(",")
        If a_val_splitted.Count < 4 Then
        Else
            ' The reading is stable only when field 0 ends with "ST".
            peso_corrente.peso_stabile = (a_val_splitted(0).Substring(a_val_splitted(0).Length - 2, 2) = "ST")
            ' Drops the last 2 characters of field 2 (the unit suffix). A field shorter than 2
            ' characters throws.
            peso_corrente.peso = LTrim(a_val_splitted(2).Substring(0, a_val_splitted(2).Length - 2))
            peso_corrente.misura = a_val_splitted(3)
            peso_corrente.id_pesata = ""
        End If

        Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1 = peso_corrente.peso_stabile

    End Function

    ''' <summary>
    ''' The same fields as TIPO1, plus the weighing id in field 4. With fewer than 5 fields,
    ''' peso_corrente is left untouched and its previous peso_stabile is returned.
    ''' </summary>
    Public Function Elabora_Peso_Bilancia_OMOLOGATA_TIPO2(str_valore As String, peso_corrente As Class_Bilancia) As Boolean
        Dim a_val_splitted() As String = str_valore.Split(",")
        If a_val_splitted.Count < 5 Then Return peso_corrente.peso_stabile
        Elabora_Peso_Bilancia_OMOLOGATA_TIPO2 = Elabora_Peso_Bilancia_NON_OMOLOGATA_TIPO1(str_valore, peso_corrente)
        peso_corrente.id_pesata = a_val_splitted(4)
    End Function

End Module
