''' <summary>
''' One reading of the weighing scale, filled by the Elabora_Peso_Bilancia routines.
''' </summary>
Public Class Class_Bilancia
    Public peso As String = ""
    Public misura As String = ""
    Public peso_stabile As Boolean = False
    Public id_pesata As String = ""
End Class
