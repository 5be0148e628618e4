' Wraps common file-system chores: finding the temp, startup and per-user data folders, reading
' and appending text files line by line, writing a timestamped log, and deleting, renaming and
' listing files. Several methods catch their own exceptions, show them in a MsgBox and report
' failure through a False result instead of throwing. LogFile_Scrivi chains the others: File_Len
' measures the log, File_Rinomina (which calls File_Delete) moves an oversized log aside, and
' File_Testo_Scrivi appends the new line. Paths are built by joining parts with a backslash.
Imports System.IO
Module Module_File

    Public Function TmpPath() As String
        TmpPath = System.IO.Path.GetTempPath()
    End Function

    Public Function AppPath() As String
        AppPath = Application.StartupPath()
    End Function
    '''fa la dir se non c'è
    Public Function DirectoryCreate(ByVal nome_directory As String) As Boolean
        ' Returns True both when the folder already existed and when it is created here; an
        ' exception from CreateDirectory is not caught and reaches the caller.
        DirectoryCreate = False
        If (Not System.IO.Directory.Exists(nome_directory)) Then
            System.IO.Directory.CreateDirectory(nome_directory)
            DirectoryCreate = True
        Else
            DirectoryCreate = True
        End If
    End Function

    '...\AppData\Local\PKG_PRINTER\1.0.0.3
    '->...\AppData\Local\PKG_PRINTER
    Public Function AppLocalUserDataPath() As String
        Dim str_path As String
        str_path = Application.LocalUserAppDataPath
        Dim len_path As Integer = Len(str_path)
        '-stacca ultima "cartella"
        For i = len_path To 1 Step -1
            If Mid(str_path, i, 1) = "\" Then
                str_path = Left(str_path, i - 1)
                Exit For
            End If
        Next
        AppLocalUserDataPath = str_path
    End Function

    Public Function AppLocalUserDataPath_File(nomefile As String) As String
        AppLocalUserDataPath_File = AppLocalUserDataPath() & "\" & nomefile
    End Function

    Public Function AppCurrentUserApplicationData() As String
        AppCurrentUserApplicationData = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
    End Function

    Public Function AppApplicationData() As String
        AppApplicationData = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
    End Function

    Public Function Leggi_File_Testo_Riga_Riga(nomefile As String, linee As Collection) As Boolean
        Dim rigo_letto As String
        Leggi_File_Testo_Riga_Riga = False
        ' The collection is cleared even when the file is missing, so it holds only lines from
        ' this read; the result is False for a missing file or a read error and True otherwise.
        linee.Clear()
        Dim sr As StreamReader
        If File.Exists(nomefile) Then
            Leggi_File_Testo_Riga_Riga = True
            Try
                sr = New StreamReader(nomefile)
                rigo_letto = sr.ReadLine()
                'Read the first rigo_letto
                'Continue to read until you reach end of file
                Do While rigo_letto IsNot Nothing
                    'write the rigo_letto to console window
                    linee.Add(rigo_letto)
                    Console.WriteLine(rigo_letto)
                    'Read the next rigo_letto
                    rigo_letto = sr.ReadLine()
                Loop
                'close the file
                sr.Close()
            Catch e As Exception
                MsgBox("Errore" & vbCr & e.Message, MsgBoxStyle.Critical, "Leggi_File_Testo_Riga_Riga")
                Leggi_File_Testo_Riga_Riga = False
            End Try
        End If
    End Function

    Public Function Scrivi_File_Testo_Riga_Riga(nomefile As String, linee As Collection) As Boolean
        Try
            ' Opens in append mode with UTF-16 (Encoding.Unicode), so repeated calls add to the
            ' end of the file; Collection indexes start at 1. On any exception the result keeps
            ' its default of False.
            Dim writer As New StreamWriter(nomefile, True, System.Text.Encoding.Unicode)
            For i As Long = 1 To linee.Count
                writer.WriteLine(linee(i))
            Next
            writer.Close()
            Scrivi_File_Testo_Riga_Riga = True
        Catch e As Exception
            MsgBox("Errore" & vbCr & e.Message, MsgBoxStyle.Critical, "Scrivi_File_Testo_Riga_Riga")
        End Try
    End Function

    Public Function File_Testo_Scrivi(ByVal nomefile As String, ByVal str_dato As String, Optional ByVal flg_update As Boolean = True) As Boolean
        File_Testo_Scrivi = False
        ' With flg_update False the existing file is deleted first so the text replaces it; with
        ' True, the default, the text is appended. File.AppendText creates the file when it is
        ' absent.
        If Not flg_update Then
            If File.Exists(nomefile) Then
                File_Delete(nomefile)
            End If
        End If
        Try
            Using writer As StreamWriter = File.AppendText(nomefile)
                writer.Write(str_dato)
            End Using
            File_Testo_Scrivi = True
        Catch e As Exception
            MsgBox("Error" & vbCr & e.Message, MsgBoxStyle.Critical, "File_Testo_Scrivi")
        End Try
    End Function

    Public Function File_Len(nomefile As String) As Long
        ' -1 marks a missing file; a caller dividing it, as LogFile_Scrivi does, gets a small
        ' negative size that never exceeds a non-negative limit.
        File_Len = -1
        If File.Exists(nomefile) Then
            Dim info_file = My.Computer.FileSystem.GetFileInfo(nomefile)
            File_Len = info_file.Length
        End If
    End Function
    '''see Ini_File.File_Log_MaxSizeLen_KBytes to trash file log when max size is reached
    Public Function LogFile_Scrivi(nomefile As String, messaggio As String, Optional flg_stato As Integer = 0) As Boolean
        LogFile_Scrivi = True
        ' A negative limit turns logging off entirely, yet the function still returns True.
        If Ini_File.File_Log_MaxSizeLen_KBytes < 0 Then
            Exit Function
        End If
        Dim riga_log As String

        riga_log = Format(Now(), "dd/MM/yyyy") & ";" & Format(Now(), "HH:mm:ss") & ";" & flg_stato & ";" & messaggio & vbCrLf
        ' The size is compared in units of 1000 bytes: with a limit of 500 and a 600000-byte
        ' app.log, 600 > 500, so the log is renamed app.BAK in the same folder and the append
        ' below starts a new file.
        If File_Len(nomefile) / 1000.0 > Ini_File.File_Log_MaxSizeLen_KBytes Then
            Dim file_dest As String = Path.GetFileNameWithoutExtension(nomefile) & ".BAK"
            File_Rinomina(nomefile, file_dest)
        End If
        File_Testo_Scrivi(nomefile, riga_log, True)
        LogFile_Scrivi = True
    End Function
    Public Function File_Exist(nomefile_origine As String) As Boolean
        File_Exist = False
        Try
            If (System.IO.File.Exists(nomefile_origine)) Then
                File_Exist = True
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Function File_Delete(nomefile_origine As String) As Boolean
        File_Delete = False
        Try
            ' A missing file counts as success, so the result is False only when the deletion
            ' throws.
            If (System.IO.File.Exists(nomefile_origine)) Then
                My.Computer.FileSystem.DeleteFile(nomefile_origine)
            End If
            File_Delete = True
        Catch e As Exception
            MsgBox("Errore" & vbCr & e.Message, MsgBoxStyle.Critical, "File_Delete")
        End Try
    End Function

    Public Function File_Rinomina(nomefile_origine As String, nomefile_nuovo As String) As Boolean
        File_Rinomina = False
        ' RenameFile takes only a new name, not a path, and fails if that name already exists in
        ' the source folder, so a file already holding that name is deleted first.
        If (System.IO.File.Exists(Path.GetDirectoryName(nomefile_origine) & "\" & nomefile_nuovo)) Then
            File_Delete(Path.GetDirectoryName(nomefile_origine) & "\" & nomefile_nuovo)
        End If
        Try
            My.Computer.FileSystem.RenameFile(nomefile_origine, nomefile_nuovo)
            File_Rinomina = True
        Catch e As Exception
            MsgBox("Error" & vbCr & e.Message, MsgBoxStyle.Critical, "File_Rinomina")
        End Try
    End Function

    Public Function Directory_ListaFile(nomefile As String, file_presenti As Collection) As Long
        Dim count_file As Long = 0
        Directory_ListaFile = count_file
        file_presenti.Clear()
        Dim str_directory As String = ""
        Try
            ' nomefile is a folder plus a file-name pattern, e.g. C:\dati\*.csv: the folder alone,
            ' without subfolders, is searched for matching names, each full path is added to the
            ' cleared collection, and the count is returned.
            str_directory = System.IO.Path.GetDirectoryName(nomefile)
            Dim str_file_name As String = System.IO.Path.GetFileName(nomefile)

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(str_directory, FileIO.SearchOption.SearchTopLevelOnly, str_file_name)
                count_file += 1
                file_presenti.Add(foundFile)
            Next

        Catch e As Exception
            MsgBox("Error" & vbCr & e.Message, MsgBoxStyle.Critical, "File_Rinomina")
            ' When the search fails and the folder does not exist, the folder is created so later
            ' calls find it; the count reached so far is still returned.
            If Not System.IO.Directory.Exists(str_directory) Then
                DirectoryCreate(str_directory)
            End If
        End Try
        Directory_ListaFile = count_file
    End Function
End Module
