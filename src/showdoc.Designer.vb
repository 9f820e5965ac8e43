<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class showdoc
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
        Me.pages = New System.Windows.Forms.Panel()
        Me.closebut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'pages
        '
        Me.pages.Location = New System.Drawing.Point(0, 0)
        Me.pages.Name = "pages"
        Me.pages.Size = New System.Drawing.Size(700, 490)
        Me.pages.TabIndex = 0
        Me.pages.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.pages.AutoScroll = True
        '
        'closebut
        '
        Me.closebut.Location = New System.Drawing.Point(613, 496)
        Me.closebut.Name = "closebut"
        Me.closebut.Size = New System.Drawing.Size(75, 23)
        Me.closebut.TabIndex = 1
        Me.closebut.Text = "Close"
        Me.closebut.Anchor = CType(10, System.Windows.Forms.AnchorStyles)
        '
        'showdoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(700, 526)
        Me.Controls.Add(Me.closebut)
        Me.Controls.Add(Me.pages)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Name = "showdoc"
        Me.Text = "Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pages As System.Windows.Forms.Panel
    Friend WithEvents closebut As System.Windows.Forms.Button
End Class
