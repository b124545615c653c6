<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.btnScan = New System.Windows.Forms.Button()
        Me.lsvScan = New System.Windows.Forms.ListView()
        Me.collScan = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblAction = New System.Windows.Forms.Label()
        Me.lsvFiles = New System.Windows.Forms.ListView()
        Me.collFiles = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnExport = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cboPort
        '
        Me.cboPort.Location = New System.Drawing.Point(12, 12)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(200, 21)
        Me.cboPort.TabIndex = 0
        '
        'btnScan
        '
        Me.btnScan.Location = New System.Drawing.Point(218, 11)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(100, 23)
        Me.btnScan.TabIndex = 1
        Me.btnScan.Text = "Szukaj"
        Me.btnScan.UseVisualStyleBackColor = True
        '
        'lsvScan
        '
        Me.lsvScan.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.collScan})
        Me.lsvScan.FullRowSelect = True
        Me.lsvScan.Location = New System.Drawing.Point(12, 40)
        Me.lsvScan.MultiSelect = False
        Me.lsvScan.Name = "lsvScan"
        Me.lsvScan.Size = New System.Drawing.Size(306, 150)
        Me.lsvScan.TabIndex = 2
        Me.lsvScan.View = System.Windows.Forms.View.Details
        '
        'collScan
        '
        Me.collScan.Text = "Urządzenia w zasięgu"
        Me.collScan.Width = 280
        '
        'lblAction
        '
        Me.lblAction.Location = New System.Drawing.Point(12, 196)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(306, 18)
        Me.lblAction.Text = "Odczyt danych z urządzenia..."
        Me.lblAction.Visible = False
        '
        'lsvFiles
        '
        Me.lsvFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.collFiles})
        Me.lsvFiles.FullRowSelect = True
        Me.lsvFiles.Location = New System.Drawing.Point(12, 220)
        Me.lsvFiles.MultiSelect = False
        Me.lsvFiles.Name = "lsvFiles"
        Me.lsvFiles.Size = New System.Drawing.Size(306, 150)
        Me.lsvFiles.TabIndex = 3
        Me.lsvFiles.View = System.Windows.Forms.View.Details
        '
        'collFiles
        '
        Me.collFiles.Text = "Zapisane dane"
        Me.collFiles.Width = 280
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(218, 376)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(100, 23)
        Me.btnExport.TabIndex = 4
        Me.btnExport.Text = "Eksport CSV"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'frmScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 410)
        Me.Controls.Add(Me.cboPort)
        Me.Controls.Add(Me.btnScan)
        Me.Controls.Add(Me.lsvScan)
        Me.Controls.Add(Me.lblAction)
        Me.Controls.Add(Me.lsvFiles)
        Me.Controls.Add(Me.btnExport)
        Me.Name = "frmScan"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents lsvScan As System.Windows.Forms.ListView
    Friend WithEvents collScan As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents lsvFiles As System.Windows.Forms.ListView
    Friend WithEvents collFiles As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnExport As System.Windows.Forms.Button
End Class
