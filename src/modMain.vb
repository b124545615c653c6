''' <summary>
''' Starts the application and links the device scan to the saved-data viewer. Main loads the
''' message resources before running the scan form, so GetStringMsg works from then on. A device
''' click reads the device memory into a per-device folder of CSV files, clears that memory, then
''' opens frmDoc on the folder. FileClick opens the viewer on an existing folder, and FileExport
''' merges one folder into a single CSV file. FilePath, CurrDevice, Lang and res are shared through
''' public fields.
''' </summary>
Module modMain
    Public AppName = "mireZa Guard 2.03"
    Public FindColor = Color.FromArgb(27, 198, 180)
    Public FilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\mireZa\Sensor"

    Public CurrDevice As mireZa
    Public DeviceImage As Image
    Public DevicePswd As String

    Public Lang As String = "PL"
    Public res As Resources.ResourceManager

#Region " *** Sub Main *** "
    Public Sub Main()
        res = New Resources.ResourceManager("i_Node_Guard.Messages", GetType(modMain).Assembly)
        Init()
        Application.Run(frmScan)
    End Sub

    Public Function DeviceShow(ByVal device As mireZa) As Boolean
        ' Only the high byte of Manuf counts. For example, &HA215 And &HFF00 gives &HA200, so the
        ' device is shown.
        If (device.Manuf And &HFF00) = &HA200 Or (device.Manuf And &HFF00) = &H8800 Then Return True
        Return False
    End Function

    Public Sub Init()
    End Sub

    Public Function GetStringMsg(ByVal name As String) As String
        ' Keys carry the language prefix, so "no_data" is looked up as "PL_no_data".
        Return res.GetString(Lang & "_" & name)
    End Function

    Public Sub DeviceClick()
        ReadNames()
        ' ReadData returns False when clearing fails, or when no data was read and no folder
        ' exists. So the viewer only opens when there is something to show.
        If ReadData() Then
            frmScan.ShowAction(False)
            ' DeviceName is set before ShowDialog because frmDoc's Load reads it.
            frmDoc.DeviceName = CurrDevice.Name
            frmDoc.ShowDialog()
        End If
    End Sub

    Public Sub FileClick(ByVal devName As String)
        frmDoc.DeviceName = devName
        frmDoc.ShowDialog()
    End Sub

    Public Sub FileExport(ByVal devName As String, ByVal csvFile As String)
        Dim Files() As String = IO.Directory.GetFiles(FilePath & "\" & devName)
        Array.Sort(Files)
        Using csv As New IO.StreamWriter(csvFile)
            For Each file As String In Files
                For Each line As String In IO.File.ReadAllLines(file)
                    ' Each line is prefixed with the date taken from its file's name, so rows from
                    ' different days stay apart.
                    csv.WriteLine(frmDoc.getDate(file).ToString("dd-MM-yyyy") & ";" & line)
                Next
            Next
        End Using
    End Sub

    ' read sensors data
    Private Function ReadData() As Boolean
        ' clear buffer
        Dim buff(65535) As Byte

        ' read eeprom data
        Dim pos As UInt32 = ReadEepromData(Date.Now, buff)

        'open csv file
        Dim csvFolder As String = FilePath & "/" & CurrDevice.Name
        ' Files are only written when the device returned data (pos > 0), and the folder is
        ' created on first use.
        If pos > 0 Then
            If IO.Directory.Exists(csvFolder) = False Then IO.Directory.CreateDirectory(csvFolder)

            ' eeprom data conversion, saved before the eeprom is cleared
            SaveCsvFile(csvFolder, buff, pos, CurrDevice.Manuf)
        End If

        ' clear Eeprom
        If Not ClearEepromData(Date.Now) Then Disconnect() : Return False

        ' disconnect + clear usb deviceList
        Disconnect()

        If IO.Directory.Exists("C:/temp") Then IO.File.WriteAllBytes("C:/temp/mireZa.bin", buff)

        If pos = 0 Then
            MsgBox(GetStringMsg("no_data"), MsgBoxStyle.Critical)
            ' With no new data, the result depends on whether earlier files exist.
            Return IO.Directory.Exists(csvFolder)
        End If

        Return True

    End Function

#End Region

End Module
