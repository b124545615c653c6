<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDoc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDoc))
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.picNext = New System.Windows.Forms.PictureBox()
        Me.picBack = New System.Windows.Forms.PictureBox()
        Me.pnlTime = New System.Windows.Forms.Panel()
        Me.lblDay = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lsvScan = New System.Windows.Forms.ListView()
        Me.collNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.collTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.collDevice = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.collDistance = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pnlTitle.SuspendLayout()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlTitle.Controls.Add(Me.picNext)
        Me.pnlTitle.Controls.Add(Me.picBack)
        Me.pnlTitle.Controls.Add(Me.pnlTime)
        Me.pnlTitle.Controls.Add(Me.Button1)
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(286, 58)
        Me.pnlTitle.TabIndex = 29
        '
        'picNext
        '
        Me.picNext.Image = CType(resources.GetObject("picNext.Image"), System.Drawing.Image)
        Me.picNext.Location = New System.Drawing.Point(139, 13)
        Me.picNext.Name = "picNext"
        Me.picNext.Size = New System.Drawing.Size(32, 32)
        Me.picNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picNext.TabIndex = 36
        Me.picNext.TabStop = False
        '
        'picBack
        '
        Me.picBack.Image = CType(resources.GetObject("picBack.Image"), System.Drawing.Image)
        Me.picBack.Location = New System.Drawing.Point(13, 13)
        Me.picBack.Name = "picBack"
        Me.picBack.Size = New System.Drawing.Size(32, 32)
        Me.picBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picBack.TabIndex = 35
        Me.picBack.TabStop = False
        '
        'pnlTime
        '
        Me.pnlTime.BackColor = System.Drawing.Color.Gray
        Me.pnlTime.Controls.Add(Me.lblDay)
        Me.pnlTime.Controls.Add(Me.lblDate)
        Me.pnlTime.Location = New System.Drawing.Point(53, 13)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(78, 32)
        Me.pnlTime.TabIndex = 31
        '
        'lblDay
        '
        Me.lblDay.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblDay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDay.ForeColor = System.Drawing.Color.Black
        Me.lblDay.Location = New System.Drawing.Point(1, 1)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(76, 15)
        Me.lblDay.TabIndex = 19
        Me.lblDay.Text = "lblDay"
        Me.lblDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.Black
        Me.lblDate.Location = New System.Drawing.Point(1, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(76, 15)
        Me.lblDate.TabIndex = 18
        Me.lblDate.Text = "lblDate"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(543, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(53, 25)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lsvScan
        '
        Me.lsvScan.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.collNumber, Me.collTime, Me.collDevice, Me.collDistance})
        Me.lsvScan.Location = New System.Drawing.Point(0, 58)
        Me.lsvScan.Name = "lsvScan"
        Me.lsvScan.Size = New System.Drawing.Size(346, 123)
        Me.lsvScan.TabIndex = 30
        Me.lsvScan.UseCompatibleStateImageBehavior = False
        Me.lsvScan.View = System.Windows.Forms.View.Details
        '
        'collNumber
        '
        Me.collNumber.Text = "Lp."
        Me.collNumber.Width = 40
        '
        'collTime
        '
        Me.collTime.Text = "Czas"
        Me.collTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.collTime.Width = 80
        '
        'collDevice
        '
        Me.collDevice.Text = "i-Node"
        Me.collDevice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.collDevice.Width = 120
        '
        'collDistance
        '
        Me.collDistance.Text = "Odległość"
        Me.collDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.collDistance.Width = 80
        '
        'frmDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 455)
        Me.Controls.Add(Me.lsvScan)
        Me.Controls.Add(Me.pnlTitle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDoc"
        Me.Text = "frmDoc"
        Me.pnlTitle.ResumeLayout(False)
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTime.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents pnlTime As System.Windows.Forms.Panel
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lsvScan As System.Windows.Forms.ListView
    Friend WithEvents collTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents collDevice As System.Windows.Forms.ColumnHeader
    Friend WithEvents collDistance As System.Windows.Forms.ColumnHeader
    Friend WithEvents collNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents picBack As System.Windows.Forms.PictureBox
    Friend WithEvents picNext As System.Windows.Forms.PictureBox
End Class
