''' <summary>
''' One wrapper record: "id,data,ora,ip,altezza_cm". altezza_bancale holds the height in metres.
''' </summary>
Public Class Class_Info_Fasciatore_Pallet
    Public id_fasciapallet As String = ""
    Public data As String = ""
    Public ora As String = ""
    Public ip_associato As String = ""
    Public altezza_bancale As String = ""
End Class
