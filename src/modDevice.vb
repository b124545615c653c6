Imports System.IO.Ports
' the USB dongle on My.Settings.port, and the device connected through it
Module modDevice
    ''' <summary>
    ''' ScanDevices refills this list and Disconnect empties it.
    ''' </summary>
    Public DeviceList As New List(Of mireZa)
    Private Port As SerialPort

    ' sends one command to the dongle and returns its answer's first line
    Private Function Command(ByVal cmd As String) As String
        If Port Is Nothing OrElse Not Port.IsOpen Then
            Port = New SerialPort(My.Settings.port, 115200, Parity.None, 8, StopBits.One)
            Port.NewLine = vbCrLf
            ' ReadLine throws a TimeoutException after 3 s without a full CRLF-ended line, and the
            ' frmScan handlers turn that into a message.
            Port.ReadTimeout = 3000
            Port.Open()
        End If
        Port.WriteLine(cmd)
        ' Only the first reply line is read here, and ScanDevices reads the remaining lines
        ' itself.
        Return Port.ReadLine()
    End Function

    Public Sub ScanDevices()
        ' Closing makes Command open a new port on the currently saved setting.
        If Port IsNot Nothing Then Port.Close()
        DeviceList.Clear()
        Dim line As String = Command("SCAN")
        Do While line <> "OK"
            Dim parts() As String = line.Split(";")
            ' Each line is name;manufHex. For example, NODE1;A201 gives Manuf &HA201 = 41473. The
            ' loop ends on OK or on a read timeout.
            DeviceList.Add(New mireZa With {.Name = parts(0), .Manuf = Convert.ToInt32(parts(1), 16)})
            line = Port.ReadLine()
        Loop
    End Sub

    Public Function Connect(ByVal device As mireZa) As Boolean
        Return Command("CONNECT " & device.Name & ";" & DevicePswd) = "OK"
    End Function

    Public Sub ReadNames()
        CurrDevice.Name = Command("NAME")
    End Sub

    Public Function ReadEepromData(ByVal d As Date, ByVal buff() As Byte) As UInt32
        Dim hex As String = Command("READ " & d.ToString("yyyy-MM-dd HH:mm:ss"))
        ' Two hex digits make one byte, so 0A1B gives buff = {10, 27} and a result of 2. buff must
        ' hold that many bytes.
        For i As Integer = 0 To hex.Length \ 2 - 1
            buff(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
        Next
        Return hex.Length \ 2
    End Function

    Public Function ClearEepromData(ByVal d As Date) As Boolean
        Return Command("CLEAR " & d.ToString("yyyy-MM-dd HH:mm:ss")) = "OK"
    End Function

    Public Sub Disconnect()
        If Port IsNot Nothing AndAlso Port.IsOpen Then
            Command("DISCONNECT")
            Port.Close()
        End If
        DeviceList.Clear()
    End Sub

    ' 12-byte records: seconds since 1970 on the device clock, type, address, RSSI
    Public Sub SaveCsvFile(ByVal folder As String, ByVal buff() As Byte, ByVal pos As UInt32, ByVal manuf As Integer)
        ' i steps over whole records: pos = 24 gives i = 0 and 12, and a trailing partial record
        ' is skipped.
        For i As Integer = 0 To pos - 12 Step 12
            Dim t As Date = New Date(1970, 1, 1).AddSeconds(BitConverter.ToUInt32(buff, i))
            Dim rssi As Integer = buff(i + 11)
            ' Byte 11 is signed, so 255 becomes -1.
            If rssi > 127 Then rssi -= 256
            ' The file is chosen by each record's date, so records across midnight land in two
            ' files. Lines are appended, so saving again duplicates them.
            IO.File.AppendAllText(folder & "/" & t.ToString("yyyy_MM_dd") & ".csv", t.ToString("HH:mm:ss") & ";" & buff(i + 4) & ";" &
                BitConverter.ToString(buff, i + 5, 6).Replace("-", "") & ";" & rssi & ";" & vbCrLf)
        Next
    End Sub
End Module
