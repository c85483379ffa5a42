<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT5041_設定
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CntHP = New cntHaedPanel.cntHeadPanel
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        Me.lblCSV = New System.Windows.Forms.Label
        Me.txtCSV = New NnsTextBox.NnsTextBox
        Me.lblCSVLast = New System.Windows.Forms.Label
        Me.txtCSVLast = New NnsTextBox.NnsTextBox
        Me.lblPDF = New System.Windows.Forms.Label
        Me.txtPDF = New NnsTextBox.NnsTextBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.txtPrinter = New NnsTextBox.NnsTextBox
        Me.lblTotalPage = New System.Windows.Forms.Label
        Me.txtTotalPage = New NnsTextBox.NnsTextBox
        Me.SuspendLayout()
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1008, 88)
        Me.CntHP.TabIndex = 10
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 340)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1016, 100)
        Me.CntFP.TabIndex = 11
        '
        'lblCSV
        '
        Me.lblCSV.Location = New System.Drawing.Point(40, 110)
        Me.lblCSV.Name = "lblCSV"
        Me.lblCSV.Size = New System.Drawing.Size(150, 19)
        Me.lblCSV.Text = "ＣＳＶ出力先:"
        Me.lblCSV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCSV
        '
        Me.txtCSV.Location = New System.Drawing.Point(196, 110)
        Me.txtCSV.Name = "txtCSV"
        Me.txtCSV.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txtCSV.NnsMaxByte = 200
        Me.txtCSV.Size = New System.Drawing.Size(560, 19)
        Me.txtCSV.TabIndex = 0
        '
        'lblCSVLast
        '
        Me.lblCSVLast.Location = New System.Drawing.Point(40, 150)
        Me.lblCSVLast.Name = "lblCSVLast"
        Me.lblCSVLast.Size = New System.Drawing.Size(150, 19)
        Me.lblCSVLast.Text = "前回出力先(1=使用):"
        Me.lblCSVLast.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCSVLast
        '
        Me.txtCSVLast.Location = New System.Drawing.Point(196, 150)
        Me.txtCSVLast.Name = "txtCSVLast"
        Me.txtCSVLast.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtCSVLast.NnsMaxByte = 1
        Me.txtCSVLast.Size = New System.Drawing.Size(30, 19)
        Me.txtCSVLast.TabIndex = 1
        '
        'lblPDF
        '
        Me.lblPDF.Location = New System.Drawing.Point(40, 190)
        Me.lblPDF.Name = "lblPDF"
        Me.lblPDF.Size = New System.Drawing.Size(150, 19)
        Me.lblPDF.Text = "ＰＤＦ出力先:"
        Me.lblPDF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPDF
        '
        Me.txtPDF.Location = New System.Drawing.Point(196, 190)
        Me.txtPDF.Name = "txtPDF"
        Me.txtPDF.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txtPDF.NnsMaxByte = 200
        Me.txtPDF.Size = New System.Drawing.Size(560, 19)
        Me.txtPDF.TabIndex = 2
        '
        'lblPrinter
        '
        Me.lblPrinter.Location = New System.Drawing.Point(40, 230)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(150, 19)
        Me.lblPrinter.Text = "プリンター:"
        Me.lblPrinter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrinter
        '
        Me.txtPrinter.Location = New System.Drawing.Point(196, 230)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txtPrinter.NnsMaxByte = 200
        Me.txtPrinter.Size = New System.Drawing.Size(560, 19)
        Me.txtPrinter.TabIndex = 3
        '
        'lblTotalPage
        '
        Me.lblTotalPage.Location = New System.Drawing.Point(40, 270)
        Me.lblTotalPage.Name = "lblTotalPage"
        Me.lblTotalPage.Size = New System.Drawing.Size(150, 19)
        Me.lblTotalPage.Text = "総頁(1=通算):"
        Me.lblTotalPage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalPage
        '
        Me.txtTotalPage.Location = New System.Drawing.Point(196, 270)
        Me.txtTotalPage.Name = "txtTotalPage"
        Me.txtTotalPage.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtTotalPage.NnsMaxByte = 1
        Me.txtTotalPage.Size = New System.Drawing.Size(30, 19)
        Me.txtTotalPage.TabIndex = 4
        '
        'FrmMT5041_設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 443)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCSV)
        Me.Controls.Add(Me.txtCSV)
        Me.Controls.Add(Me.lblCSVLast)
        Me.Controls.Add(Me.txtCSVLast)
        Me.Controls.Add(Me.lblPDF)
        Me.Controls.Add(Me.txtPDF)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.lblTotalPage)
        Me.Controls.Add(Me.txtTotalPage)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.CntHP)
        Me.KeyPreview = True
        Me.Name = "FrmMT5041_設定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents lblCSV As System.Windows.Forms.Label
    Friend WithEvents txtCSV As NnsTextBox.NnsTextBox
    Friend WithEvents lblCSVLast As System.Windows.Forms.Label
    Friend WithEvents txtCSVLast As NnsTextBox.NnsTextBox
    Friend WithEvents lblPDF As System.Windows.Forms.Label
    Friend WithEvents txtPDF As NnsTextBox.NnsTextBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents txtPrinter As NnsTextBox.NnsTextBox
    Friend WithEvents lblTotalPage As System.Windows.Forms.Label
    Friend WithEvents txtTotalPage As NnsTextBox.NnsTextBox
End Class
