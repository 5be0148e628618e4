Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Sockets



Imports System.Threading
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports GS_DAL ' Accesso al DBase
Imports GS_MATH ' Funzioni matematiche
Imports GS_STRING ' Funzioni di manipolazione di stringhe
Imports System.Net.Mail
Imports System.IO.Ports 'Gestione porta seriale standard
Imports GS_XML
Imports GS_NET
Imports GS_COM
Imports System.Threading.Thread
Imports PKG_PRINT.TELVINO_PRINT
Imports GS_PRINTER
Imports GS_BILANCIA
Imports GS_Various

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Disconnect socket:
    Private Delegate Sub DisconnectDelegate(ByVal msg As String)

    ''' <summary>
    ''' Members take 0 to 3 in declaration order, so Idle is the value of a ComState field that was
    ''' never assigned; inserting a member shifts the values of those after it.
    ''' </summary>
    Private Enum ComState
        Idle ' waiting for digits
        Tx ' transmitting buffer
        Rx ' waiting for response
        Closing ' closing receive buffer
    End Enum

    ''' <summary>
    ''' ComError is 0, so a ComType variable that was never assigned reads as ComError rather than
    ''' as a real channel.
    ''' </summary>
    Private Enum ComType
        ComError
        ComPort
        tcp
        Udp
    End Enum

    Private clientSocket As TcpClient
    Private serverStream As NetworkStream
    Private readData As String
    Private infiniteCounter As Integer

    Private tx_rx_dati As String

    'Serial Port parameters
    Private mSerialPort As System.IO.Ports.SerialPort

    Private mComState As ComState
    Private mRxData As String
    Private mRxTimeout As Integer
    Private mTxTime As Date

    Private mComType As ComType

    Private mComPort As String

    'TCP/IP Parameter
    Private mTcpClient As System.Net.Sockets.TcpClient
    'UDP/IP Parameter
    Private mUdpClient As System.Net.Sockets.UdpClient

    Private mServerIPAddres As IPAddress
    Private mServerPort As Integer
    ''Async RX
    Private mSocketRx As AsyncCallback
    ''' <summary>
    ''' Any callback stored in mSocketRx runs on a thread-pool thread, so it must reach form
    ''' controls through Invoke and must not let another receive overwrite this buffer before its
    ''' bytes are read.
    ''' </summary>
    Private mRxBuffer() As Byte

    Private mLocalEndPoint As String

    Private mDisconnect As DisconnectDelegate


    Private info_pallet_ultimo_stampato As String


    Private Printer_Drivers As Collection


    Private info_peso_bilancia As Class_Bilancia
    Private Bilancia_Controllo_Pesata As Boolean

    ''' <summary>
    ''' PrintPage is raised once per page and keeps being raised while the handler sets HasMorePages
    ''' to True, so the handler must clear it on the last page.
    ''' </summary>
    Friend WithEvents PrintDocument_Layout As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Non-visual components such as the timers, tooltips, image list and tray icon are kept here
    ''' so that disposing the container disposes them together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TextBox_PALLET_L As System.Windows.Forms.TextBox
    Friend WithEvents Label_PALLET_L As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Debug_Progressivo As System.Windows.Forms.Panel
    Friend WithEvents Button_Debug_Contatore_Incrementa As System.Windows.Forms.Button
    Friend WithEvents Button_Debug_Contatore_scrivi As System.Windows.Forms.Button
    Friend WithEvents Button_Debug_Contatore_Leggi As System.Windows.Forms.Button
    Friend WithEvents Button_Debug_CreaFileDati_Pallet As System.Windows.Forms.Button
    Friend WithEvents ModificaDatiDaFasciatoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer_Richiesta_Stato_Bilancia As System.Windows.Forms.Timer
    Friend WithEvents Timer_Refresh_Form As System.Windows.Forms.Timer
    Friend WithEvents TextBox_Operatore As System.Windows.Forms.TextBox
    Friend WithEvents Label_Operatore As System.Windows.Forms.Label
    Friend WithEvents TextBox_Note As System.Windows.Forms.TextBox
    Friend WithEvents Label_Note As System.Windows.Forms.Label
    Friend WithEvents BilanciaRichiestaStatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer_TCPIP_ATTESA_DATI As System.Windows.Forms.Timer
    Friend WithEvents Label_Peso_Unita As System.Windows.Forms.Label
    Friend WithEvents Button_Debug_CreaTraduzioneForm As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel_LogFileOn As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip_Info As System.Windows.Forms.ToolTip
    Friend WithEvents Label_H_UNITA_MISURA As System.Windows.Forms.Label
    Friend WithEvents Label_W_UNITA_MISURA As System.Windows.Forms.Label
    Friend WithEvents Label_L_UNITA_MISURA As System.Windows.Forms.Label
    Friend WithEvents Label_Volume_Unita_Misura As System.Windows.Forms.Label
    Friend WithEvents Panel_Stampa As System.Windows.Forms.Panel
    Friend WithEvents TextBox_N_Etichette As System.Windows.Forms.TextBox
    Friend WithEvents Label_N_Etichette As System.Windows.Forms.Label
    Friend WithEvents Label_Layout As System.Windows.Forms.Label
    Friend WithEvents Label_Printer As System.Windows.Forms.Label
    Friend WithEvents ComboBox_StampanteSel As System.Windows.Forms.ComboBox
    Friend WithEvents Button_Stampa As System.Windows.Forms.Button
    Friend WithEvents ToolTip_Info_ListBox_Device As System.Windows.Forms.ToolTip
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinguaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList_Ico As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A NotifyIcon stays in the tray after the form closes unless it is hidden or disposed, which
    ''' normally happens when the components container is disposed.
    ''' </summary>
    Friend WithEvents NotifyIcon_PKG_PRINT As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer_Avvio As System.Windows.Forms.Timer
    Friend WithEvents Button_Azzera_Edit_Field As System.Windows.Forms.Button
    Friend WithEvents TextBox_Debug_Hight_Pallet As System.Windows.Forms.TextBox


End Class
