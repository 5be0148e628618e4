''' <summary>
''' Checks the settings file round trip and the rejection of wrong keys. The first test reads a
''' missing file, which writes the defaults. It then spoils every public field by reflection and
''' reads the file again, so each field that comes back equal to a fresh instance proves it is both
''' written and read. The second test checks that CheckKey turns down a made-up number and also the
''' serial itself.
''' </summary>
Public Class Impostazioni_Tests

    <Fact>
    Sub Impostazioni_Scritte_Al_Primo_Avvio_Si_Rileggono()
        Dim file_xml As String = Path.Combine(Cartella(), "PKG_PRINT.xml")
        Dim attesi As New Class_Ini_File_Campi
        Ini_File = New Class_Ini_File_Campi
        Leggi_XML_Configurazione(file_xml)
        Assert.True(File.Exists(file_xml))

        Dim campi = GetType(Class_Ini_File_Campi).GetFields()
        For Each c In campi
            If c.FieldType Is GetType(Boolean) Then
                ' Booleans are flipped and other fields become "?" or 7, so no field can keep its
                ' default by chance.
                c.SetValue(Ini_File, Not c.GetValue(attesi))
            Else
                c.SetValue(Ini_File, Convert.ChangeType(IIf(c.FieldType Is GetType(String), "?", 7), c.FieldType))
            End If
        Next
        Assert.True(Leggi_XML(file_xml))
        For Each c In campi
            If c.Name <> "Lingue_NomeDatabase" AndAlso c.Name <> "Access_String_Connection" Then
                Assert.Equal(c.Name & "=" & CStr(c.GetValue(attesi)), c.Name & "=" & CStr(c.GetValue(Ini_File)))
            End If
        Next
        Ini_File = New Class_Ini_File_Campi
    End Sub

    <Fact>
    Sub Chiave_Errata_Rifiutata()
        Dim sm As New SecurityManager
        Assert.False(sm.CheckKey(12345))
        Assert.False(sm.CheckKey(sm.GetSerial()))
    End Sub

End Class
