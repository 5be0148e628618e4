Namespace My
    Partial Friend Class MyApplication

        ''' <summary>
        ''' Licence check before FormMain opens: the stored key, beside the settings file, must pass
        ''' SecurityManager.CheckKey. Otherwise Form_Richiesta_Attivazione asks for one, and the
        ''' program ends when it closes without an accepted key.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim file_chiave As String = AppPath() & "\PKG_PRINT.key"
            Dim chiave As Long
            If File_Exist(file_chiave) AndAlso Long.TryParse(System.IO.File.ReadAllText(file_chiave).Trim(), chiave) Then
                If New SecurityManager().CheckKey(chiave) Then Exit Sub
            End If
            Dim frm As New Form_Richiesta_Attivazione
            frm.ShowDialog()
            If frm.Chiave_di_Attivazione = "" Then
                e.Cancel = True
                Exit Sub
            End If
            File_Testo_Scrivi(file_chiave, frm.Chiave_di_Attivazione, False)
        End Sub

    End Class
End Namespace
