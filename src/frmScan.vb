Imports System.IO.Ports
Public Class frmScan

    Private Sub frmScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppName
        ' The combo lists the serial ports present now, and the saved port is then put into its
        ' text even if it is not in that list.
        cboPort.Items.AddRange(SerialPort.GetPortNames())
        cboPort.Text = My.Settings.port
        ShowFiles()
    End Sub

    Private Sub frmScan_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown fires after Load, so a port restored from the settings starts a scan as soon as
        ' the window appears.
        If cboPort.Text <> "" Then btnScan.PerformClick()
    End Sub

    ''' <summary>
    ''' Wraps the blocking dongle exchange. While b is True the label shows and the list is locked.
    ''' Refresh repaints at once because the UI thread stays busy until the serial reply arrives.
    ''' </summary>
    Public Sub ShowAction(ByVal b As Boolean)
        lblAction.Visible = b
        lsvScan.Enabled = Not b
        Me.Refresh()
    End Sub

    ' devices found by the dongle
    Private Sub ShowDevices()
        lsvScan.Items.Clear()
        For Each device As mireZa In DeviceList
            ' Devices that DeviceShow rejects stay out of the list. The Tag keeps the mireZa so a
            ' double-click can get it back.
            If DeviceShow(device) Then lsvScan.Items.Add(New ListViewItem(device.Name) With {.Tag = device, .BackColor = FindColor})
        Next
    End Sub

    ' devices with saved records
    Private Sub ShowFiles()
        lsvFiles.Items.Clear()
        ' Each subfolder of FilePath is named after a device with saved records. Without that
        ' folder the list stays empty.
        If Not IO.Directory.Exists(FilePath) Then Exit Sub
        For Each folder As String In IO.Directory.GetDirectories(FilePath)
            lsvFiles.Items.Add(IO.Path.GetFileName(folder))
        Next
    End Sub

    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click
        ' The port is saved before scanning because the serial module opens My.Settings.port, not
        ' the combo text.
        My.Settings.port = cboPort.Text
        My.Settings.Save()
        Try
            ScanDevices()
        Catch ex As Exception
            MsgBox(GetStringMsg("port_error") & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        ShowDevices()
    End Sub

    Private Sub lsvScan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvScan.DoubleClick
        CurrDevice = lsvScan.SelectedItems(0).Tag
        ShowAction(True)
        Try
            If Connect(CurrDevice) Then DeviceClick() Else MsgBox(GetStringMsg("no_answer"), MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(GetStringMsg("no_answer") & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        ShowAction(False)
        ' Both lists are rebuilt because the device work can empty DeviceList and add a device
        ' folder.
        ShowDevices()
        ShowFiles()
    End Sub

    Private Sub lsvFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvFiles.DoubleClick
        FileClick(lsvFiles.SelectedItems(0).Text)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If lsvFiles.SelectedItems.Count = 0 Then Exit Sub
        Dim devName As String = lsvFiles.SelectedItems(0).Text
        Using dlg As New SaveFileDialog With {.Filter = "CSV|*.csv", .FileName = devName & ".csv"}
            If dlg.ShowDialog() = DialogResult.OK Then FileExport(devName, dlg.FileName)
        End Using
    End Sub
End Class
