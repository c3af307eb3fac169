<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbxBoardNo = New System.Windows.Forms.ComboBox
        Me.tbxAddress = New System.Windows.Forms.TextBox
        Me.tbxData = New System.Windows.Forms.TextBox
        Me.tbxRtnv = New System.Windows.Forms.TextBox
        Me.btnGetDeviceInfo = New System.Windows.Forms.Button
        Me.btnReadByte = New System.Windows.Forms.Button
        Me.btnWriteByte = New System.Windows.Forms.Button
        Me.btnReadWord = New System.Windows.Forms.Button
        Me.btnWriteWord = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblBoardName = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblAdrRange = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Board No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Address"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Data"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Return Value"
        '
        'cbxBoardNo
        '
        Me.cbxBoardNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBoardNo.Enabled = False
        Me.cbxBoardNo.FormattingEnabled = True
        Me.cbxBoardNo.Location = New System.Drawing.Point(95, 19)
        Me.cbxBoardNo.Name = "cbxBoardNo"
        Me.cbxBoardNo.Size = New System.Drawing.Size(58, 20)
        Me.cbxBoardNo.TabIndex = 4
        '
        'tbxAddress
        '
        Me.tbxAddress.Enabled = False
        Me.tbxAddress.Location = New System.Drawing.Point(95, 93)
        Me.tbxAddress.Name = "tbxAddress"
        Me.tbxAddress.Size = New System.Drawing.Size(58, 19)
        Me.tbxAddress.TabIndex = 5
        Me.tbxAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbxData
        '
        Me.tbxData.Enabled = False
        Me.tbxData.Location = New System.Drawing.Point(95, 131)
        Me.tbxData.Name = "tbxData"
        Me.tbxData.Size = New System.Drawing.Size(58, 19)
        Me.tbxData.TabIndex = 6
        Me.tbxData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbxRtnv
        '
        Me.tbxRtnv.Enabled = False
        Me.tbxRtnv.Location = New System.Drawing.Point(95, 165)
        Me.tbxRtnv.Name = "tbxRtnv"
        Me.tbxRtnv.ReadOnly = True
        Me.tbxRtnv.Size = New System.Drawing.Size(58, 19)
        Me.tbxRtnv.TabIndex = 7
        Me.tbxRtnv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnGetDeviceInfo
        '
        Me.btnGetDeviceInfo.Location = New System.Drawing.Point(270, 16)
        Me.btnGetDeviceInfo.Name = "btnGetDeviceInfo"
        Me.btnGetDeviceInfo.Size = New System.Drawing.Size(91, 25)
        Me.btnGetDeviceInfo.TabIndex = 8
        Me.btnGetDeviceInfo.Text = "GetDeviceInfo"
        Me.btnGetDeviceInfo.UseVisualStyleBackColor = True
        '
        'btnReadByte
        '
        Me.btnReadByte.Enabled = False
        Me.btnReadByte.Location = New System.Drawing.Point(270, 74)
        Me.btnReadByte.Name = "btnReadByte"
        Me.btnReadByte.Size = New System.Drawing.Size(91, 25)
        Me.btnReadByte.TabIndex = 9
        Me.btnReadByte.Text = "ReadByte"
        Me.btnReadByte.UseVisualStyleBackColor = True
        '
        'btnWriteByte
        '
        Me.btnWriteByte.Enabled = False
        Me.btnWriteByte.Location = New System.Drawing.Point(270, 105)
        Me.btnWriteByte.Name = "btnWriteByte"
        Me.btnWriteByte.Size = New System.Drawing.Size(91, 25)
        Me.btnWriteByte.TabIndex = 10
        Me.btnWriteByte.Text = "WriteByte"
        Me.btnWriteByte.UseVisualStyleBackColor = True
        '
        'btnReadWord
        '
        Me.btnReadWord.Enabled = False
        Me.btnReadWord.Location = New System.Drawing.Point(270, 136)
        Me.btnReadWord.Name = "btnReadWord"
        Me.btnReadWord.Size = New System.Drawing.Size(91, 25)
        Me.btnReadWord.TabIndex = 11
        Me.btnReadWord.Text = "ReadWord"
        Me.btnReadWord.UseVisualStyleBackColor = True
        '
        'btnWriteWord
        '
        Me.btnWriteWord.Enabled = False
        Me.btnWriteWord.Location = New System.Drawing.Point(270, 167)
        Me.btnWriteWord.Name = "btnWriteWord"
        Me.btnWriteWord.Size = New System.Drawing.Size(91, 25)
        Me.btnWriteWord.TabIndex = 12
        Me.btnWriteWord.Text = "WriteWord"
        Me.btnWriteWord.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(270, 226)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(91, 25)
        Me.btnExit.TabIndex = 13
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblBoardName
        '
        Me.lblBoardName.AutoSize = True
        Me.lblBoardName.Location = New System.Drawing.Point(159, 22)
        Me.lblBoardName.Name = "lblBoardName"
        Me.lblBoardName.Size = New System.Drawing.Size(45, 12)
        Me.lblBoardName.TabIndex = 14
        Me.lblBoardName.Text = "          "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(188, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 12)
        Me.Label5.TabIndex = 15
        '
        'lblAdrRange
        '
        Me.lblAdrRange.AutoSize = True
        Me.lblAdrRange.Location = New System.Drawing.Point(159, 116)
        Me.lblAdrRange.Name = "lblAdrRange"
        Me.lblAdrRange.Size = New System.Drawing.Size(45, 12)
        Me.lblAdrRange.TabIndex = 16
        Me.lblAdrRange.Text = "          "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(159, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 12)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "(HEX)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(159, 138)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "(HEX)"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblAdrRange)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblBoardName)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnWriteWord)
        Me.Controls.Add(Me.btnReadWord)
        Me.Controls.Add(Me.btnWriteByte)
        Me.Controls.Add(Me.btnReadByte)
        Me.Controls.Add(Me.btnGetDeviceInfo)
        Me.Controls.Add(Me.tbxRtnv)
        Me.Controls.Add(Me.tbxData)
        Me.Controls.Add(Me.tbxAddress)
        Me.Controls.Add(Me.cbxBoardNo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "AW_DB_A40_PCI Sample"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbxBoardNo As System.Windows.Forms.ComboBox
    Friend WithEvents tbxAddress As System.Windows.Forms.TextBox
    Friend WithEvents tbxData As System.Windows.Forms.TextBox
    Friend WithEvents tbxRtnv As System.Windows.Forms.TextBox
    Friend WithEvents btnGetDeviceInfo As System.Windows.Forms.Button
    Friend WithEvents btnReadByte As System.Windows.Forms.Button
    Friend WithEvents btnWriteByte As System.Windows.Forms.Button
    Friend WithEvents btnReadWord As System.Windows.Forms.Button
    Friend WithEvents btnWriteWord As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblBoardName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblAdrRange As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
