Imports System.Management
''' <summary>
''' Derives a number from a network adapter's MAC address and checks a supplied key against a
''' formula over that number.
''' </summary>
Class SecurityManager

    ''' <summary>
    ''' Each IP-enabled adapter overwrites MacAddress, so the last one enumerated is used. If none
    ''' is IP-enabled the string stays empty and the result is 0.
    ''' </summary>
    Function GetSerial() As Long
        Dim mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim MacAddress As String = ""
        Dim objCol As ManagementObjectCollection = mc.GetInstances
        For Each obj As ManagementObject In objCol
            If CBool(obj("IPEnabled")) Then
                MacAddress = obj("MacAddress").ToString()
            End If
        Next
        mc.Dispose()
        Dim s As Long = 0
        Dim x As Integer = 1
        For Each c As Char In MacAddress
            If Char.IsDigit(c) Then
                ' For digit value d at 1-based position x, s becomes 2*s + d*2x. For "1A", '1'
                ' gives s=2 and 'A' gives s=2+2+40=44. Separators advance x but leave s unchanged.
                s += s + Integer.Parse(c) * (x * 2)
            ElseIf Char.IsLetter(c) Then
                Select Case c.ToString.ToUpper
                    Case "A"
                        s += s + 10 * (x * 2)
                    Case "B"
                        s += s + 11 * (x * 2)
                    Case "C"
                        s += s + 12 * (x * 2)
                    Case "D"
                        s += s + 13 * (x * 2)
                    Case "E"
                        s += s + 14 * (x * 2)
                    Case "F"
                        s += s + 15 * (x * 2)
                End Select
            End If
            x += 1
        Next
        Return s
    End Function

    Function CheckKey(ByVal key As Long) As Boolean
        Dim s As Long = GetSerial()
        ' The / operator yields Double, so the whole sum is a Double that is rounded to Long when
        ' assigned to h.
        Dim h As Long = s * s + 53 / s + 113 * (s / 4)
        CheckKey = False
        If h = key Then CheckKey = True
    End Function

End Class
