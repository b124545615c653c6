''' <summary>
''' Each test points the shared FilePath at its own fresh temporary folder and checks the program
''' end to end: scanning, connecting and reading a device over a pseudo-terminal, splitting raw
''' records into day files, exporting them in date order, and the day view of frmDoc. Day files are
''' either produced by SaveCsvFile or written directly in its format by WriteDay. xUnit builds a new
''' instance for each test, so the constructor runs again and no folder is shared between tests.
''' </summary>
Public Class JobTests
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        FilePath = Folder
        Directory.CreateDirectory(Folder)
    End Sub

    ' a day file as SaveCsvFile writes it
    Private Sub WriteDay(ByVal device As String, ByVal day As String, ParamArray lines() As String)
        Directory.CreateDirectory(Path.Combine(Folder, device))
        File.WriteAllLines(Path.Combine(Folder, device, day & ".csv"), lines)
    End Sub

    <Fact>
    Public Sub ReadsADeviceThroughTheDongle()
        Dim stub As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DeviceStub.exe")
        Dim sample As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/sample.bin"))
        Dim link As String = Path.Combine(Folder, "tty")
        ' socat links a raw pseudo-terminal without echo at link to DeviceStub under mono, serving
        ' one device NODE1 with manufacturer A201 and sample.bin as its memory. With echo on, the
        ' module would read back its own command.
        Dim socat As Process = Process.Start("socat", "pty,link=" & link & ",raw,echo=0 ""EXEC:mono " & stub & " NODE1 A201 " & sample & """")
        Try
            ' The link exists only once socat is ready, and this waits up to 5 s for it.
            Threading.SpinWait.SpinUntil(Function() File.Exists(link), 5000)
            i_Node_Guard.My.MySettings.Default.port = link
            Dim shownDay As String = Nothing
            ' Records the day frmDoc shows when DeviceClick opens it, then closes the form so the
            ' test can go on.
            AddHandler i_Node_Guard.My.MyProject.Forms.frmDoc.Shown, Sub(s, e)
                                                                          shownDay = CType(s, frmDoc).lblDate.Text
                                                                          CType(s, frmDoc).Close()
                                                                      End Sub

            ' a file where the device's folder goes: the records can't be saved, so the memory is kept
            ScanDevices()
            CurrDevice = DeviceList.Single()
            Assert.True(Connect(CurrDevice))
            ' A plain file named NODE1 blocks the device folder, so DeviceClick must fail with an
            ' IOException. The 60 bytes read below show the memory survived.
            File.WriteAllText(Path.Combine(Folder, "NODE1"), "")
            Assert.ThrowsAny(Of IOException)(Sub() DeviceClick())
            File.Delete(Path.Combine(Folder, "NODE1"))

            ScanDevices()
            CurrDevice = DeviceList.Single()
            Assert.True(Connect(CurrDevice))
            ' 60 bytes are five 12-byte records, matching the three and two lines checked below.
            Assert.Equal(60UI, ReadEepromData(Date.Now, New Byte(65535) {}))
            DeviceClick()

            Assert.Equal("02-12-2026", shownDay)
            Assert.Equal({"08:15:00;5;00A0500C1A01;-60;", "08:15:00;5;00A0500C1A02;-72;", "09:30:10;5;00A0500C1A03;-55;"},
                         File.ReadAllLines(Path.Combine(Folder, "NODE1", "2026_12_01.csv")))
            Assert.Equal({"10:00:00;5;00A0500C1A01;-80;", "10:05:30;5;00A0500C1A02;-66;"},
                         File.ReadAllLines(Path.Combine(Folder, "NODE1", "2026_12_02.csv")))
            Assert.Empty(DeviceList)

            ScanDevices()
            Assert.True(Connect(DeviceList.Single()))
            ' After a successful save the device memory is cleared, so nothing is left to read.
            Assert.Equal(0UI, ReadEepromData(Date.Now, New Byte(65535) {}))
            Disconnect()
        Finally
            socat.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ShowsOnlyTheLoggersKinds()
        Assert.True(DeviceShow(New mireZa With {.Manuf = &HA201}))
        Assert.True(DeviceShow(New mireZa With {.Manuf = &H8842}))
        Assert.False(DeviceShow(New mireZa With {.Manuf = &H1234}))
    End Sub

    <Fact>
    Public Sub SplitsRecordsIntoDayFiles()
        ' 2026-12-01 23:59:59, type 5, address 00..05, RSSI -1; then 2026-12-02 00:00:00, RSSI +20
        Dim buff() As Byte = {&H7F, &H5F, &HF, &H6B, 5, 0, 1, 2, 3, 4, 5, &HFF,
                              &H80, &H5F, &HF, &H6B, 5, &HAB, 1, 2, 3, 4, 5, 20}
        SaveCsvFile(Folder, buff, 24, &HA201)
        Assert.Equal({"23:59:59;5;000102030405;-1;"}, File.ReadAllLines(Path.Combine(Folder, "2026_12_01.csv")))
        Assert.Equal({"00:00:00;5;AB0102030405;20;"}, File.ReadAllLines(Path.Combine(Folder, "2026_12_02.csv")))
    End Sub

    <Fact>
    Public Sub ExportsAllDaysInOrder()
        WriteDay("NODE1", "2026_12_02", "10:00:00;5;00A0500C1A01;-80;")
        WriteDay("NODE1", "2026_11_30", "08:15:00;5;00A0500C1A01;-60;", "09:30:10;5;00A0500C1A03;-55;")
        FileExport("NODE1", Path.Combine(Folder, "export.csv"))
        ' Days come out in date order, not write order, and each line is prefixed with its date as
        ' dd-MM-yyyy.
        Assert.Equal({"30-11-2026;08:15:00;5;00A0500C1A01;-60;", "30-11-2026;09:30:10;5;00A0500C1A03;-55;", "02-12-2026;10:00:00;5;00A0500C1A01;-80;"},
                     File.ReadAllLines(Path.Combine(Folder, "export.csv")))
    End Sub

    Private Function Rows(ByVal doc As frmDoc) As String()
        Return doc.lsvScan.Items.Cast(Of ListViewItem).Select(Function(item) String.Join("|", item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(cell) cell.Text))).ToArray()
    End Function

    <Fact>
    Public Sub ShowsTheSavedDaysNewestFirst()
        WriteDay("NODE1", "2026_12_01", "08:15:00;5;00A0500C1A01;-60;", "08:15:00;5;00A0500C1A02;-85;", "09:30:10;5;00A0500C1A03;-55;")
        WriteDay("NODE1", "2026_12_02", "10:00:00;5;00A0500C1A01;-80;", "10:00:00;5;00A0500C1A02;-120;", "10:00:05;1;00A0500C1A01;-80;")
        Using doc As New frmDoc With {.DeviceName = "NODE1"}
            doc.Show()
            Assert.Equal("02-12-2026", doc.lblDate.Text)
            ' Only type 5 records appear, numbered per timestamp, with the number and time only on
            ' the first row of each group. The type 1 record is absent.
            Assert.Equal({"1|10:00:00|00A0500C1A01|4 m|", "||00A0500C1A02|397 m|"}, Rows(doc))

            ' OnClick is protected, so reflection raises the Click that steps back to the previous
            ' day.
            doc.picBack.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(doc.picBack, {EventArgs.Empty})
            Assert.Equal("01-12-2026", doc.lblDate.Text)
            Assert.Equal({"1|08:15:00|00A0500C1A01|0 m|", "||00A0500C1A02|7 m|", "2|09:30:10|00A0500C1A03|0 m|"}, Rows(doc))
        End Using
    End Sub
End Class
