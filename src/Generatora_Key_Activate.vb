''' <summary>
''' Opened by Form_Richiesta_Attivazione.btnKeyGenerator. It is a plain empty form: no key is
''' computed here.
''' </summary>
Public Class Generatora_Key_Activate
    Inherits System.Windows.Forms.Form
End Class
