' The tests share Ini_File and the main window's default instance: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Aiuto

    ''' <summary>
    ''' A new empty folder for the files a test writes.
    ''' </summary>
    Function Cartella() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "pkgprint_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' Shows a main window, as the start does once the licence is checked: its Load reads the
    ''' settings file beside the program, written with the defaults when missing.
    ''' </summary>
    Function Apri(Optional ByVal f As FormMain = Nothing) As FormMain
        If f Is Nothing Then f = New FormMain
        Info_Fasciatore_Pallet_Azzera(Info_Fasciatore_Pallet)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Raises an event through the control's own protected On... method, e.g. OnClick.
    ''' </summary>
    Sub Evento(ByVal oggetto As Object, ByVal metodo As String, ByVal e As EventArgs)
        oggetto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(oggetto, {e})
    End Sub

End Module
