<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class siteinfo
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.surgery = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.addr1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.addr2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.addr3 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.addr4 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.postcode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.telno = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.faxno = New System.Windows.Forms.TextBox()
        Me.savebut = New System.Windows.Forms.Button()
        Me.closebut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Surgery:"
        '
        'surgery
        '
        Me.surgery.Location = New System.Drawing.Point(98, 12)
        Me.surgery.Name = "surgery"
        Me.surgery.Size = New System.Drawing.Size(230, 20)
        Me.surgery.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Address:"
        '
        'addr1
        '
        Me.addr1.Location = New System.Drawing.Point(98, 38)
        Me.addr1.Name = "addr1"
        Me.addr1.Size = New System.Drawing.Size(230, 20)
        Me.addr1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = ""
        '
        'addr2
        '
        Me.addr2.Location = New System.Drawing.Point(98, 64)
        Me.addr2.Name = "addr2"
        Me.addr2.Size = New System.Drawing.Size(230, 20)
        Me.addr2.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = ""
        '
        'addr3
        '
        Me.addr3.Location = New System.Drawing.Point(98, 90)
        Me.addr3.Name = "addr3"
        Me.addr3.Size = New System.Drawing.Size(230, 20)
        Me.addr3.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = ""
        '
        'addr4
        '
        Me.addr4.Location = New System.Drawing.Point(98, 116)
        Me.addr4.Name = "addr4"
        Me.addr4.Size = New System.Drawing.Size(230, 20)
        Me.addr4.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Postcode:"
        '
        'postcode
        '
        Me.postcode.Location = New System.Drawing.Point(98, 142)
        Me.postcode.Name = "postcode"
        Me.postcode.Size = New System.Drawing.Size(230, 20)
        Me.postcode.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Tel No:"
        '
        'telno
        '
        Me.telno.Location = New System.Drawing.Point(98, 168)
        Me.telno.Name = "telno"
        Me.telno.Size = New System.Drawing.Size(230, 20)
        Me.telno.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 20)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Fax No:"
        '
        'faxno
        '
        Me.faxno.Location = New System.Drawing.Point(98, 194)
        Me.faxno.Name = "faxno"
        Me.faxno.Size = New System.Drawing.Size(230, 20)
        Me.faxno.TabIndex = 15
        '
        'savebut
        '
        Me.savebut.Location = New System.Drawing.Point(172, 226)
        Me.savebut.Name = "savebut"
        Me.savebut.Size = New System.Drawing.Size(75, 23)
        Me.savebut.TabIndex = 20
        Me.savebut.Text = "Save"
        '
        'closebut
        '
        Me.closebut.Location = New System.Drawing.Point(253, 226)
        Me.closebut.Name = "closebut"
        Me.closebut.Size = New System.Drawing.Size(75, 23)
        Me.closebut.TabIndex = 21
        Me.closebut.Text = "Close"
        '
        'siteinfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(340, 261)
        Me.Controls.Add(Me.closebut)
        Me.Controls.Add(Me.savebut)
        Me.Controls.Add(Me.faxno)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.telno)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.postcode)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.addr4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.addr3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.addr2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.addr1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.surgery)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ControlBox = False
        Me.Name = "siteinfo"
        Me.Text = "Health Care Professional Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents surgery As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents addr1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents addr2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents addr3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents addr4 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents postcode As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents telno As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents faxno As System.Windows.Forms.TextBox
    Friend WithEvents savebut As System.Windows.Forms.Button
    Friend WithEvents closebut As System.Windows.Forms.Button
End Class
