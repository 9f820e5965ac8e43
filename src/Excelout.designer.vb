<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class excelout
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
        Me.gas = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.readingto = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.readingfrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.patientid = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'gas
        '
        Me.gas.FormattingEnabled = True
        Me.gas.Location = New System.Drawing.Point(168, 21)
        Me.gas.Name = "gas"
        Me.gas.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.gas.Size = New System.Drawing.Size(247, 199)
        Me.gas.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(49, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Gases:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'readingto
        '
        Me.readingto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.readingto.Location = New System.Drawing.Point(320, 226)
        Me.readingto.Name = "readingto"
        Me.readingto.Size = New System.Drawing.Size(95, 20)
        Me.readingto.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(269, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "and"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'readingfrom
        '
        Me.readingfrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.readingfrom.Location = New System.Drawing.Point(168, 226)
        Me.readingfrom.Name = "readingfrom"
        Me.readingfrom.Size = New System.Drawing.Size(95, 20)
        Me.readingfrom.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(17, 228)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Readings between:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Location = New System.Drawing.Point(320, 259)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Export Results"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button2.Location = New System.Drawing.Point(219, 259)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 23)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'patientid
        '
        Me.patientid.Location = New System.Drawing.Point(95, 262)
        Me.patientid.Name = "patientid"
        Me.patientid.Size = New System.Drawing.Size(100, 20)
        Me.patientid.TabIndex = 12
        Me.patientid.Visible = False
        '
        'excelout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(435, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.patientid)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.readingto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.readingfrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "excelout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Gases To Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gas As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents readingto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents readingfrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents patientid As System.Windows.Forms.TextBox
End Class
