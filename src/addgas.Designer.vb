<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class addgas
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.curgas = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.savebut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gasname = New System.Windows.Forms.TextBox()
        Me.closebut = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.curgas)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(238, 291)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Gases (click to delete)"
        '
        'curgas
        '
        Me.curgas.FormattingEnabled = True
        Me.curgas.Location = New System.Drawing.Point(6, 19)
        Me.curgas.Name = "curgas"
        Me.curgas.Size = New System.Drawing.Size(226, 264)
        Me.curgas.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.savebut)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.gasname)
        Me.GroupBox2.Location = New System.Drawing.Point(256, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(244, 93)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Add New Gas"
        '
        'savebut
        '
        Me.savebut.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.savebut.Location = New System.Drawing.Point(132, 58)
        Me.savebut.Name = "savebut"
        Me.savebut.Size = New System.Drawing.Size(106, 21)
        Me.savebut.TabIndex = 4
        Me.savebut.Text = "Save"
        Me.savebut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Gas:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gasname
        '
        Me.gasname.Location = New System.Drawing.Point(77, 29)
        Me.gasname.MaxLength = 100
        Me.gasname.Name = "gasname"
        Me.gasname.Size = New System.Drawing.Size(161, 20)
        Me.gasname.TabIndex = 0
        '
        'closebut
        '
        Me.closebut.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.closebut.Location = New System.Drawing.Point(419, 280)
        Me.closebut.Name = "closebut"
        Me.closebut.Size = New System.Drawing.Size(75, 23)
        Me.closebut.TabIndex = 2
        Me.closebut.Text = "Close"
        Me.closebut.UseVisualStyleBackColor = True
        '
        'addgas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(512, 315)
        Me.ControlBox = False
        Me.Controls.Add(Me.closebut)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "addgas"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Available Gases"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents savebut As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gasname As System.Windows.Forms.TextBox
    Friend WithEvents closebut As System.Windows.Forms.Button
    Friend WithEvents curgas As System.Windows.Forms.ListBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
