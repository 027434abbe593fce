Namespace JackPot
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBetDetail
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBetDetail))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DgvBetDetail = New System.Windows.Forms.DataGridView()
        Me.CbDate = New System.Windows.Forms.ComboBox()
        Me.BtnView = New System.Windows.Forms.Button()
        Me.LbMsg = New System.Windows.Forms.Label()
        Me.BtnRePrint = New System.Windows.Forms.Button()
        Me.BtnTktCancel = New System.Windows.Forms.Button()
        Me.BtnTktClaim = New System.Windows.Forms.Button()
        Me.BtnRefreshFromServer = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.CbBetTypes = New System.Windows.Forms.ComboBox()
        Me.Time = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Point = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Win = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsClaimed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DgvBetDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DgvBetDetail
        '
        Me.DgvBetDetail.AllowUserToDeleteRows = False
        Me.DgvBetDetail.AllowUserToResizeColumns = False
        Me.DgvBetDetail.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvBetDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvBetDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvBetDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Time, Me.Barcode, Me.Point, Me.Win, Me.IsClaimed})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvBetDetail.DefaultCellStyle = DataGridViewCellStyle2
        Me.DgvBetDetail.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.DgvBetDetail.Location = New System.Drawing.Point(1, 42)
        Me.DgvBetDetail.Name = "DgvBetDetail"
        Me.DgvBetDetail.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvBetDetail.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DgvBetDetail.RowHeadersVisible = False
        Me.DgvBetDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvBetDetail.Size = New System.Drawing.Size(588, 498)
        Me.DgvBetDetail.TabIndex = 0
        '
        'CbDate
        '
        Me.CbDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbDate.FormattingEnabled = True
        Me.CbDate.Location = New System.Drawing.Point(50, 435)
        Me.CbDate.Name = "CbDate"
        Me.CbDate.Size = New System.Drawing.Size(134, 32)
        Me.CbDate.TabIndex = 1
        Me.CbDate.Text = "08-May-2022"
        Me.CbDate.Visible = False
        '
        'BtnView
        '
        Me.BtnView.BackColor = System.Drawing.Color.Yellow
        Me.BtnView.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnView.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.21429!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnView.ForeColor = System.Drawing.Color.Black
        Me.BtnView.Location = New System.Drawing.Point(162, 4)
        Me.BtnView.Name = "BtnView"
        Me.BtnView.Size = New System.Drawing.Size(91, 31)
        Me.BtnView.TabIndex = 2
        Me.BtnView.Text = "View"
        Me.BtnView.UseVisualStyleBackColor = False
        '
        'LbMsg
        '
        Me.LbMsg.AutoSize = True
        Me.LbMsg.BackColor = System.Drawing.Color.Transparent
        Me.LbMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbMsg.ForeColor = System.Drawing.Color.Black
        Me.LbMsg.Location = New System.Drawing.Point(261, 13)
        Me.LbMsg.Name = "LbMsg"
        Me.LbMsg.Size = New System.Drawing.Size(65, 16)
        Me.LbMsg.TabIndex = 3
        Me.LbMsg.Text = "Message"
        '
        'BtnRePrint
        '
        Me.BtnRePrint.BackColor = System.Drawing.Color.LimeGreen
        Me.BtnRePrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnRePrint.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnRePrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRePrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.21429!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRePrint.ForeColor = System.Drawing.Color.Black
        Me.BtnRePrint.Location = New System.Drawing.Point(1, 547)
        Me.BtnRePrint.Name = "BtnRePrint"
        Me.BtnRePrint.Size = New System.Drawing.Size(89, 31)
        Me.BtnRePrint.TabIndex = 4
        Me.BtnRePrint.Text = "Reprint"
        Me.BtnRePrint.UseVisualStyleBackColor = False
        '
        'BtnTktCancel
        '
        Me.BtnTktCancel.BackColor = System.Drawing.Color.LimeGreen
        Me.BtnTktCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnTktCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnTktCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTktCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.21429!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTktCancel.ForeColor = System.Drawing.Color.Black
        Me.BtnTktCancel.Location = New System.Drawing.Point(95, 547)
        Me.BtnTktCancel.Name = "BtnTktCancel"
        Me.BtnTktCancel.Size = New System.Drawing.Size(89, 31)
        Me.BtnTktCancel.TabIndex = 5
        Me.BtnTktCancel.Text = "Cancel"
        Me.BtnTktCancel.UseVisualStyleBackColor = False
        '
        'BtnTktClaim
        '
        Me.BtnTktClaim.BackColor = System.Drawing.Color.LimeGreen
        Me.BtnTktClaim.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnTktClaim.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnTktClaim.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTktClaim.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.21429!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTktClaim.ForeColor = System.Drawing.Color.Black
        Me.BtnTktClaim.Location = New System.Drawing.Point(190, 547)
        Me.BtnTktClaim.Name = "BtnTktClaim"
        Me.BtnTktClaim.Size = New System.Drawing.Size(89, 31)
        Me.BtnTktClaim.TabIndex = 6
        Me.BtnTktClaim.Text = "Claim"
        Me.BtnTktClaim.UseVisualStyleBackColor = False
        '
        'BtnRefreshFromServer
        '
        Me.BtnRefreshFromServer.BackColor = System.Drawing.SystemColors.Control
        Me.BtnRefreshFromServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnRefreshFromServer.FlatAppearance.BorderSize = 0
        Me.BtnRefreshFromServer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnRefreshFromServer.Image = CType(resources.GetObject("BtnRefreshFromServer.Image"), System.Drawing.Image)
        Me.BtnRefreshFromServer.Location = New System.Drawing.Point(294, 547)
        Me.BtnRefreshFromServer.Name = "BtnRefreshFromServer"
        Me.BtnRefreshFromServer.Size = New System.Drawing.Size(155, 29)
        Me.BtnRefreshFromServer.TabIndex = 7
        Me.BtnRefreshFromServer.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.BackColor = System.Drawing.SystemColors.Control
        Me.BtnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.Location = New System.Drawing.Point(495, 547)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(89, 31)
        Me.BtnClose.TabIndex = 8
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'CbBetTypes
        '
        Me.CbBetTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbBetTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.21429!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbBetTypes.FormattingEnabled = True
        Me.CbBetTypes.Location = New System.Drawing.Point(1, 4)
        Me.CbBetTypes.Name = "CbBetTypes"
        Me.CbBetTypes.Size = New System.Drawing.Size(155, 32)
        Me.CbBetTypes.TabIndex = 9
        '
        'Time
        '
        Me.Time.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Time.DefaultCellStyle = DataGridViewCellStyle4
        Me.Time.HeaderText = "Time"
        Me.Time.Name = "Time"
        Me.Time.ReadOnly = True
        Me.Time.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Barcode
        '
        Me.Barcode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Barcode.DefaultCellStyle = DataGridViewCellStyle5
        Me.Barcode.HeaderText = "Barcode"
        Me.Barcode.Name = "Barcode"
        Me.Barcode.ReadOnly = True
        '
        'Point
        '
        Me.Point.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Point.DefaultCellStyle = DataGridViewCellStyle6
        Me.Point.HeaderText = "Point"
        Me.Point.Name = "Point"
        Me.Point.ReadOnly = True
        '
        'Win
        '
        Me.Win.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Win.DefaultCellStyle = DataGridViewCellStyle7
        Me.Win.HeaderText = "Win"
        Me.Win.Name = "Win"
        Me.Win.ReadOnly = True
        '
        'IsClaimed
        '
        Me.IsClaimed.HeaderText = "IsClaimed"
        Me.IsClaimed.Name = "IsClaimed"
        Me.IsClaimed.ReadOnly = True
        Me.IsClaimed.Visible = False
        '
        'FrmBetDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGreen
        Me.ClientSize = New System.Drawing.Size(591, 585)
        Me.Controls.Add(Me.CbBetTypes)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnRefreshFromServer)
        Me.Controls.Add(Me.BtnTktClaim)
        Me.Controls.Add(Me.BtnTktCancel)
        Me.Controls.Add(Me.BtnRePrint)
        Me.Controls.Add(Me.LbMsg)
        Me.Controls.Add(Me.BtnView)
        Me.Controls.Add(Me.CbDate)
        Me.Controls.Add(Me.DgvBetDetail)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmBetDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmBetDetail"
        CType(Me.DgvBetDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DgvBetDetail As DataGridView
    Friend WithEvents CbDate As ComboBox
    Friend WithEvents BtnView As Button
    Friend WithEvents LbMsg As Label
    Friend WithEvents BtnTktCancel As Button
    Friend WithEvents BtnTktClaim As Button
    Friend WithEvents BtnRefreshFromServer As Button
    Friend WithEvents BtnClose As Button
    Friend WithEvents CbBetTypes As ComboBox
    Friend WithEvents BtnRePrint As Button
    Friend WithEvents Time As DataGridViewTextBoxColumn
    Friend WithEvents Barcode As DataGridViewTextBoxColumn
    Friend WithEvents Point As DataGridViewTextBoxColumn
    Friend WithEvents Win As DataGridViewTextBoxColumn
    Friend WithEvents IsClaimed As DataGridViewTextBoxColumn
End Class
End Namespace
