Imports System.Windows.Forms

''' <summary>
''' Help prevent screen flickers
''' </summary>
''' <remarks></remarks>
Public Class FormFreezer
    Implements IDisposable

    ''' <summary>
    ''' The snapshot PictureBox always sits on outerwin, whichever form is frozen.
    ''' </summary>
    Private Form As Form
    Private PictureBox As PictureBox
    Private FreezeCount As Integer = 0

    ''' <summary>
    ''' Freeze a form automatically.
    ''' </summary>
    ''' <param name="form">The form to freeze.</param>
    ''' <param name="freezeIt">Whether to freeze the form, default is false.</param>
    ''' <remarks></remarks>
    Sub New(ByVal form As Form, _
        Optional ByVal freezeIt As Boolean = False)
        Me.Form = form

        If (freezeIt) Then
            Me.Freeze()
        Else
            prepFreeze()
        End If
    End Sub

    ''' <summary>
    ''' Captures the snapshot like Freeze but keeps it hidden until showpic. It counts as a freeze,
    ''' so Unfreeze is still needed to remove it.
    ''' </summary>
    Sub prepFreeze()
        Me.FreezeCount += 1
        ' Only the first call captures; later calls only raise the count and keep the first
        ' snapshot.
        If (Me.FreezeCount > 1) Then
            'already called
        Else
            Me.PictureBox = New PictureBox()
            Me.PictureBox.SizeMode = PictureBoxSizeMode.AutoSize
            Dim graphics As Graphics = Me.Form.CreateGraphics()
            Dim bounds As Rectangle = Me.Form.ClientRectangle

            Me.PictureBox.Image = New Bitmap(bounds.Width, bounds.Height, graphics)

            'Don't want to show the contents of the graphics object, just capture it
            graphics.Dispose()
            Dim graphicsPanel As Graphics = Graphics.FromImage(Me.PictureBox.Image)
            ' Copies the pixels currently on screen, so any window overlapping the form is
            ' captured too.
            graphicsPanel.CopyFromScreen(Me.Form.PointToScreen(New Point(bounds.Left, bounds.Top)), New Point(0, 0), New Size(bounds.Width, bounds.Height))
            graphicsPanel.Dispose()
            If Me.Form.Name = "outerwin" Then
                outerwin.Controls.Add(Me.PictureBox)
                Me.PictureBox.Left = 0
                Me.PictureBox.Top = 0
                Me.PictureBox.Visible = False
            Else
                outerwin.Controls.Add(Me.PictureBox)
                ' Positions are relative to outerwin: two pixels in from the form's Left and just
                ' below the menu strip.
                Me.PictureBox.Left = Me.Form.Left + 2
                Me.PictureBox.Top = outerwin.MenuStrip1.Height + 2
                Me.PictureBox.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Display the frozen screen
    ''' </summary>
    ''' <remarks></remarks>
    Sub showpic()
        ' Call only between prepFreeze or Freeze and the final Unfreeze; PictureBox is Nothing
        ' otherwise. The snapshot was added behind outerwin's controls, so it is brought over
        ' them.
        Me.PictureBox.Visible = True
        Me.PictureBox.BringToFront()
    End Sub
    ''' <summary>
    ''' Freeze the form.
    ''' </summary>
    ''' <remarks>Never forget to call UnFreeze to unfreeze!</remarks>
    Sub Freeze()
        Me.FreezeCount += 1

        If (Me.FreezeCount > 1) Then
            'already called
        Else
            Me.PictureBox = New PictureBox()
            Me.PictureBox.SizeMode = PictureBoxSizeMode.AutoSize
            Dim graphics As Graphics = Me.Form.CreateGraphics()
            Dim bounds As Rectangle = Me.Form.ClientRectangle


            Me.PictureBox.Image = New Bitmap(bounds.Width, bounds.Height, graphics)

            'Don't want to show the contents of the graphics object, just capture it
            graphics.Dispose()
            Dim graphicsPanel As Graphics = Graphics.FromImage(Me.PictureBox.Image)
            graphicsPanel.CopyFromScreen(Me.Form.PointToScreen(New Point(bounds.Left, bounds.Top)), New Point(0, 0), New Size(bounds.Width, bounds.Height))
            graphicsPanel.Dispose()
            If Me.Form.Name = "outerwin" Then
                outerwin.Controls.Add(Me.PictureBox)
                Me.PictureBox.Left = 0
                Me.PictureBox.Top = 0
                ' Puts the snapshot over the controls already on outerwin so it hides them at
                ' once.
                Me.PictureBox.BringToFront()
            Else
                outerwin.Controls.Add(Me.PictureBox)
                Me.PictureBox.Left = Me.Form.Left + 2
                Me.PictureBox.Top = outerwin.MenuStrip1.Height + 2
                Me.PictureBox.BringToFront()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Unfreeze the form.
    ''' </summary>
    ''' <param name="force">Force the form to unfreeze.  FreezeCount
    ''' will be reset to 0.</param>
    ''' <remarks>The Freeze method can be called multiple times, thus
    ''' UnFreeze must be called the same number of times before the
    ''' freeze releases.  Using force will ignore FreezeCount and
    ''' always release the freeze.
    ''' </remarks>
    Public Sub Unfreeze(Optional ByVal force As Boolean = False)
        ' Extra calls at zero are ignored, so the count never goes negative.
        If (Me.FreezeCount = 0) Then Exit Sub

        Me.FreezeCount -= 1

        If (force) Then Me.FreezeCount = 0

        If (Me.FreezeCount > 0) Then Exit Sub

        ' Removal errors are ignored so that the picture is still disposed.
        On Error Resume Next
        outerwin.Controls.Remove(Me.PictureBox)
        On Error GoTo 0
        Me.PictureBox.Image.Dispose()
        Me.PictureBox.Dispose()
        Me.PictureBox = Nothing
    End Sub

    ''' <summary>
    ''' Returns true if the form is frozen
    ''' </summary>
    Public ReadOnly Property IsFrozen() As Boolean
        Get
            Return (Me.FreezeCount > 0)
        End Get
    End Property


    ''' <summary>
    ''' Forces release, so a Using block frees the snapshot whatever the count.
    ''' </summary>
    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
        Me.Unfreeze(True)
    End Sub
End Class
