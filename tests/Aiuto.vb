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

    ''' <summary>
    ''' Runs the step and closes each message box that it shows, so that a test meeting one fails
    ''' instead of waiting for a click. Returns the boxes' titles.
    ''' </summary>
    Function Messaggi(ByVal passo As Action) As List(Of String)
        Dim titoli As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal Then titoli.Add(f.Text) : f.Close()
                                   Next
                               End Sub
            t.Start()
            passo()
        End Using
        Return titoli
    End Function

End Module
