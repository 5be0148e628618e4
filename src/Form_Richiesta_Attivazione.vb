''' <summary>
''' Shows the machine serial obtained from SecurityManager, checks a numeric key typed by the user
''' with the same class, and exposes an accepted key through Chiave_di_Attivazione after the form
''' closes. Load clears the stored key first, so a caller reading the property after ShowDialog gets
''' an empty string unless btnActivate_Click accepted a key. The key-generator button opens a
''' separate modal form.
''' </summary>
Public Class Form_Richiesta_Attivazione
    Dim m_Chiave_di_Attivazione As String
    Dim m_Lingua As String


    Property Chiave_di_Attivazione() As String
        Get
            Return m_Chiave_di_Attivazione
        End Get
        Set(ByVal Value As String)
            m_Chiave_di_Attivazione = Value
        End Set
    End Property
    Property Lingua() As String
        Get
            Return m_Lingua
        End Get
        Set(ByVal Value As String)
            m_Lingua = Value
        End Set
    End Property

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim g_SecurityManager As SecurityManager
        g_SecurityManager = New SecurityManager()
        Dim serial As Long

        ' Reset here so that a dialog closed without a successful activation leaves the property
        ' empty instead of holding an earlier value.
        m_Chiave_di_Attivazione = ""

        serial = g_SecurityManager.GetSerial
        txtSerial.Text = CStr(serial)
        txtKey.Focus()
    End Sub

    Private Sub btnActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Dim key As Long

        ' Text that is not numeric, or does not fit in a Long, is rejected before SecurityManager
        ' is consulted.
        If Long.TryParse(txtKey.Text, key) = False Then
            MessageBox.Show("Invalid activation key")
            Exit Sub
        End If

        Dim g_SecurityManager As SecurityManager
        g_SecurityManager = New SecurityManager()
        Dim ret As Boolean

        ret = g_SecurityManager.CheckKey(key)

        If ret Then
            ' Only a key that CheckKey accepted is stored, and the form closes right afterwards so
            ' the caller can read it.
            m_Chiave_di_Attivazione = CStr(key)
            MessageBox.Show("Activation OK was successful")
            Me.Close()
        Else
            MessageBox.Show("Activation ERROR was unsuccessful")
        End If


    End Sub

    Private Sub btnKeyGenerator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeyGenerator.Click
        Form_Attivazione_Licenza()
    End Sub
    Public Sub Form_Attivazione_Licenza()
        Dim frm_key As New Generatora_Key_Activate
        frm_key.ShowDialog()
    End Sub

    Private Sub PictureBox_Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_Logo.Click

    End Sub

    Private Sub PictureBox_Logo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_Logo.DoubleClick

    End Sub
End Class
