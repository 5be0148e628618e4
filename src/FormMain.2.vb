Imports System.Threading
Imports GS_DAL ' Accesso al DBase
Imports GS_MATH ' Funzioni matematiche
Imports GS_STRING ' Funzioni di manipolazione di stringhe
Imports System.Net.Mail
Imports System.IO.Ports 'Gestione porta seriale standard
Imports GS_XML
Imports GS_NET
Imports GS_COM
Imports System.Net.Sockets 'Gestione porte radio SATEL
Imports System.Threading.Thread
Imports PKG_PRINT.TELVINO_PRINT
Imports GS_PRINTER
Imports GS_BILANCIA
Imports GS_Various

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

End Class
