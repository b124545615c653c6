Imports System.IO
''' <summary>
''' Shows one device's saved scan files one day at a time. DeviceName must be set before the form
''' loads, because Load builds the folder path from it.
''' </summary>
Public Class frmDoc
    Public DeviceName As String
    Private Files() As String
    Private fileIndex As Integer

    ''' <summary>
    ''' These untyped (Object) fields hold the two alternating row background colours, and
    ''' RowColorSelect chooses between them for each time group.
    ''' </summary>
    Private RowColor1 = Color.White
    Private RowColor2 = Color.FromArgb(206, 241, 237)
    Private RowColorSelect As Boolean
    Private RowNumber As Integer

    Private Sub frmDoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = DeviceName
        pnlTitle.BackColor = Color.FromArgb(51, 56, 60)
        lblDay.BackColor = RowColor2
        lblDate.BackColor = RowColor2
        picBack.BackColor = FindColor
        picNext.BackColor = FindColor

        Files = System.IO.Directory.GetFiles(FilePath & "\" & DeviceName)
        ' With fixed-width year_month_day file names, sorting by name puts the newest file last,
        ' so the form opens on the newest day.
        Array.Sort(Files)
        fileIndex = Files.Length - 1
        Dim d As Date = getDate(Files(fileIndex))
        lblDay.Text = d.ToString("dddd")
        lblDate.Text = d.ToString("dd-MM-yyyy")
        readFile(Files(fileIndex))
        Me.Width = 330
    End Sub

    Private Sub readFile(ByVal file As String)
        Dim Line As String
        Dim parts() As String = Nothing
        Dim type As Double
        Dim RSSI As Single
        Dim dist As Single

        lsvScan.Items.Clear()
        RowNumber = 0
        ' File number 1 is fixed. The Finally block always closes it, so the next readFile call
        ' (from picBack or picNext) can open number 1 again.
        FileOpen(1, file, OpenMode.Input)
        Try
            Do While Not EOF(1)
                Line = LineInput(1)
                parts = Line.Split(";")
                If parts.Count >= 2 Then
                    type = Val(parts(1))
                    ' Only type-5 lines with exactly five fields become rows. Field 0 is the time,
                    ' field 2 the address and field 3 the RSSI.
                    If (type = 5) Then
                        If parts.Count = 5 Then
                            RSSI = Val(parts(3))
                            ' This equals 2^(1 + (|RSSI| - 55) / 6) scaled by 0.1089. For example,
                            ' an RSSI of -73 gives 2^4 = 16, times 0.1089 = 1.74, which AddRow
                            ' shows as "2 m".
                            dist = 10 ^ ((1 + (Math.Abs(RSSI) - 55) / 6) * Math.Log10(2)) : dist = dist * 0.33 * 0.33
                            AddRow(parts(0), parts(2), dist)
                        End If
                    End If
                End If
            Loop
        Finally
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Holds the time of the previous row, so consecutive rows that share a time form one group.
    ''' </summary>
    Dim lastTime As String

    Private Sub AddRow(ByVal time As String, ByVal addr As String, ByVal distance As Single)
        Dim row(4) As String
        ' readFile resets RowNumber to 0, so the group is cleared at the start of each file.
        If RowNumber = 0 Then lastTime = ""
        ' Only the first row of a time group gets a number and time and flips the colour. Later
        ' rows with the same time leave those cells blank and keep the same colour.
        If lastTime <> time Then
            RowNumber += 1
            row(0) = RowNumber.ToString
            RowColorSelect = Not RowColorSelect
            lastTime = time
            row(1) = time
        End If
        row(2) = addr
        row(3) = distance.ToString("#0") & " m"
        Dim item As New ListViewItem(row)
        If RowColorSelect Then item.BackColor = RowColor1 Else item.BackColor = RowColor2
        lsvScan.Items.Add(item)
    End Sub

    Friend Shared Function getDate(ByVal file As String) As Date
        ' Expects the path to end with a ten-character YYYY_MM_DD part followed by a
        ' four-character extension such as ".csv". The parts are then split on "_".
        Dim fname As String = file.Substring(file.Length - 14, 10)
        Dim fnameparts As String() = Split(fname, "_")
        Return New Date(Val(fnameparts(0)), Val(fnameparts(1)), Val(fnameparts(2)))
    End Function

    Private Sub frmDoc_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        pnlTitle.Width = Me.Width
        lsvScan.Width = Me.Width - 6
        lsvScan.Height = Me.Height - pnlTitle.Height
    End Sub

    Private Sub lsvScan_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lsvScan.ColumnWidthChanging
        ' Cancelling the change and restoring the old width keeps every column fixed.
        e.Cancel = True
        e.NewWidth = lsvScan.Columns(e.ColumnIndex).Width
    End Sub

    Private Sub picBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBack.Click
        ' Stops at the first file, as picNext stops at the last, so fileIndex always stays inside
        ' Files.
        If fileIndex = 0 Then Exit Sub
        fileIndex -= 1
        Dim d As Date = getDate(Files(fileIndex))
        lblDay.Text = d.ToString("dddd")
        lblDate.Text = d.ToString("dd-MM-yyyy")
        readFile(Files(fileIndex))
    End Sub

    Private Sub picNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNext.Click
        If fileIndex = Files.Length - 1 Then Exit Sub
        fileIndex += 1
        Dim d As Date = getDate(Files(fileIndex))
        lblDay.Text = d.ToString("dddd")
        lblDate.Text = d.ToString("dd-MM-yyyy")
        readFile(Files(fileIndex))
    End Sub
End Class
