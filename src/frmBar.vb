' Shows a small bar, 250 by 16, in place of the main form, which it hides on load and shows again
' on close, keeping the shared BarMode flag and the main menu's mode text in step. Pressing and
' dragging moves the bar, a double-click closes it, and a timer keeps it topmost.
Option Strict On

Imports System.Drawing.Drawing2D

Public Class frmBar
    ''' <summary>
    ''' Where the mouse was pressed, which the drag handler subtracts so the grabbed point stays
    ''' under the cursor.
    ''' </summary>
    Dim M_StartPoint As Point
    Private Sub frmBar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BarMode = True
        frmMain.mnuMainMode.Text = "Switch to Standard Mode"
        Me.Size = New System.Drawing.Size(250, 16)
        Me.ContextMenuStrip = frmMain.mnuMain
        Me.picIcon.Image = frmMain.Icon.ToBitmap
        Me.lblBar.Text = "Ready"
        Me.lblName.Text = My.Application.Info.CompanyName & " " & My.Application.Info.ProductName
        Me.Text = My.Application.Info.CompanyName & " " & My.Application.Info.ProductName
        ' The display is only refreshed when Monitoring is True.
        If Monitoring = True Then RefreshDisplay()
        frmMain.Visible = False
    End Sub

    ''' <summary>
    ''' The icon and label share these handlers, so the bar can be dragged or closed from any of
    ''' them.
    ''' </summary>
    Private Sub frmBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, picIcon.MouseDown, lblBar.MouseDown
        M_StartPoint = e.Location
    End Sub

    Private Sub frmBar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, picIcon.MouseMove, lblBar.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim P As Point = Me.PointToScreen(e.Location)
            ' For example, a press at (10, 5) with the cursor at screen point (300, 200) puts the
            ' form at (290, 195).
            Dim newPoint As New System.Drawing.Point(P.X - M_StartPoint.X, P.Y - M_StartPoint.Y)
            ' When the form has a border, the new location is also moved up by the caption height.
            If Me.FormBorderStyle <> Windows.Forms.FormBorderStyle.None Then newPoint.Y -= SystemInformation.CaptionHeight
            Me.Location = newPoint
        End If
    End Sub

    Private Sub frmBar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics
        ' Create a new pen.
        Dim vPen As New Pen(Color.Black, 1)
        ' Draw a rectangle to the screen.

        g.DrawRectangle(vPen, 0, 0, Me.Width - vPen.Width, Me.Height - vPen.Width)
        ' Dispose of the pen.
        vPen.Dispose()

    End Sub

    Private Sub frmBar_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        BarMode = False
        frmMain.mnuMainMode.Text = "Switch to Mini Mode"
        frmMain.Visible = True
        ' Data is only refreshed on return if the main form's delay timer is running.
        If frmMain.tmrDelay.Enabled = True Then RefreshData()
    End Sub

    Private Sub frmBar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick, picIcon.DoubleClick, lblBar.DoubleClick
        Me.Close()
    End Sub

    Private Sub tmrTopmost_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTopmost.Tick
        ' Setting TopMost on every tick keeps the bar above other windows.
        Me.TopMost = True
    End Sub
End Class
