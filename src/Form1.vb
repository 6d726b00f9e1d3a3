' Shows a small glass-framed launcher window with six picture buttons. Each button starts a
' companion program from the executable's folder or opens a web page, and swaps its image between
' a hover bitmap and a normal bitmap. Three per-user registry settings are read when the form is
' constructed and applied in Load to the tooltips and the height. Closing the window hides it to
' the tray instead of ending the process, and only the tray menu's exit item sets exitChosen so
' that FormClosing lets the close through. Mouse presses on the form or Panel1 drag the window or
' open the system menu.
Imports System.Windows.Forms.Application
Public Class Form1
    ''' <summary>
    ''' The MARGINS structure is four Int32 values: left, right, top and bottom. A Rectangle passed
    ''' by reference has four Int32 fields (X, Y, Width, Height) in the same order. So New
    ''' Rectangle(0, 0, h, 0) means a top margin of h pixels and no other margins.
    ''' </summary>
    Public Declare Auto Function DwmExtendFrameIntoClientArea Lib "dwmapi.dll" (ByVal hWnd As IntPtr, ByRef pMarInset As Rectangle) As Int32
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Sub ReleaseCapture Lib "user32" ()
    ''' <summary>
    ''' A bRevert of 0 returns the window's existing system menu rather than resetting it to the
    ''' default.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As System.IntPtr, ByVal bRevert As Integer) As Integer
    Private Declare Function TrackPopupMenu Lib "user32" (ByVal hMenu As System.IntPtr, ByVal wFlags As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nReserved As Integer, ByVal hwnd As System.IntPtr, ByVal lprc As Integer) As Int32


    ''' <summary>
    ''' Writes a nonzero value into enabledptr when desktop composition is on.
    ''' </summary>
    Declare Auto Sub DwmIsCompositionEnabled Lib "dwmapi.dll" (ByRef enabledptr As Integer)
    ''' <summary>
    ''' These are field initializers, so the registry is read once, at construction, before Load.
    ''' GetValue gives Nothing when the key or value is absent. Nothing = 1 compares as False, so a
    ''' missing setting leaves the designer default.
    ''' </summary>
    Dim cloudValue = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\velrivan\menu", "cloud", Nothing)
    Dim noToolTipValue = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\velrivan\menu", "noToolTip", Nothing)
    Dim sizeValue = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\velrivan\menu", "Size", Nothing)
    ''' <summary>
    ''' A value of 0 makes closing hide the window, and 1 lets it really close.
    ''' </summary>
    Dim exitChosen As Integer = 0
    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The tray icon is shown before hiding so there is always a way to bring the window back.
        ' ShowInTaskbar is set before Hide, since setting it recreates the window and would show it
        ' again. e.Cancel keeps the form and the process alive, except at logoff or shutdown.
        If exitChosen = 0 And e.CloseReason <> CloseReason.WindowsShutDown Then
            NotifyIcon1.Visible = True
            Me.ShowInTaskbar = False
            Me.Hide()
            e.Cancel = True
        End If
    End Sub


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The top margin equals the form's own height, so at load the glass covers the whole
        ' client area. Panel1_Paint later sets it to Panel1's height instead.
        DwmExtendFrameIntoClientArea(Handle, New Rectangle(0, 0, sender.Height, 0))
        ' Loading a Bitmap from a file throws if the file is missing, so a missing image stops
        ' Load here.
        PictureBox6.Image = New Bitmap(Application.StartupPath & "/menu_image/IML1.png")
        ' A cloud value of 1 switches the tooltips from balloons to plain rectangles.
        If cloudValue = 1 Then
            Me.ToolTip1.IsBalloon = False
        End If
        ' A noToolTip value of 1 blanks the text for all six buttons, so none of them shows a tip.
        If noToolTipValue = 1 Then
            Me.ToolTip1.SetToolTip(Me.PictureBox1, "")
            Me.ToolTip1.SetToolTip(Me.PictureBox2, "")
            Me.ToolTip1.SetToolTip(Me.PictureBox3, "")
            Me.ToolTip1.SetToolTip(Me.PictureBox4, "")
            Me.ToolTip1.SetToolTip(Me.PictureBox5, "")
            Me.ToolTip1.SetToolTip(Me.PictureBox6, "")
        End If
        ' A Size value of 1 shrinks the window to 115 pixels; any other value keeps the designer
        ' height.
        If sizeValue = 1 Then
            Me.Height = 115
        End If

    End Sub
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim compositionEnabled As Integer = 0
        ' The check runs on every repaint, since composition can be switched on or off while the
        ' program runs. With it on, the black back color lets the extended glass show through
        ' Panel1. With it off, Transparent shows the form's background.
        DwmIsCompositionEnabled(compositionEnabled)
        If compositionEnabled > 0 Then
            DwmExtendFrameIntoClientArea(Handle, New Rectangle(0, 0, Panel1.Height, 0))
            Panel1.BackColor = Color.Black
        Else
            Panel1.BackColor = Color.Transparent
        End If
    End Sub
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Panel1.MouseDown
        ' ReleaseCapture and then &HA1 (WM_NCLBUTTONDOWN) with hit code 2 (HTCAPTION) make Windows
        ' treat the press as a press on a title bar. The window then follows the mouse. This is
        ' skipped while the window is maximized.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            Call ReleaseCapture()
            Call SendMessage(Me.Handle, &HA1, 2, 0)
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The system menu is shown at the cursor, since the form shows no icon to open it
            ' from. &H100 returns the chosen item, which is sent on as a system command (&H112).
            Dim command As Integer = TrackPopupMenu(GetSystemMenu(Me.Handle, 0), &H100, Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y, 0, Me.Handle, 0)
            ' TrackPopupMenu returns 0 when the menu is dismissed without a choice, so nothing is
            ' sent.
            If command <> 0 Then Call SendMessage(Me.Handle, &H112, command, 0)
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Process.Start throws when the file is absent. The handler catches it and shows a message
        ' naming the file. PictureBox2 to PictureBox5 follow the same pattern with their own
        ' program files.
        Try
            Process.Start(Application.StartupPath & "\madly калькулятор aero.exe")
        Catch ex As Exception
            MsgBox("Не найден файл madly калькулятор aero.exe", MsgBoxStyle.Information)
        End Try
    End Sub
    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        ' The old image is disposed before the replacement is assigned. A Bitmap loaded from a
        ' file keeps that file open until it is disposed. MouseMove fires on every move, so each
        ' movement over the button reloads the hover image.
        PictureBox1.Image.Dispose()
        PictureBox1.Image = New Bitmap(Application.StartupPath & "/menu_image/IL1.png")
    End Sub
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        PictureBox1.Image.Dispose()
        PictureBox1.Image = New Bitmap(Application.StartupPath & "/menu_image/IM1.png")
    End Sub
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Try
            Process.Start(Application.StartupPath & "\Converter.exe")
        Catch ex As Exception
            MsgBox("Не найден файл Converter.exe", MsgBoxStyle.Information)
        End Try
    End Sub
    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseLeave
        PictureBox2.Image.Dispose()
        PictureBox2.Image = New Bitmap(Application.StartupPath & "/menu_image/IL2.png")
    End Sub
    Private Sub PictureBox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseMove
        PictureBox2.Image.Dispose()
        PictureBox2.Image = New Bitmap(Application.StartupPath & "/menu_image/IM2.png")
    End Sub
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Try
            Process.Start(Application.StartupPath & "\auto update.exe")
        Catch ex As Exception
            MsgBox("Не найден файл auto update.exe", MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub PictureBox3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseLeave
        ' The image numbers do not follow the box numbers. PictureBox3 uses the files numbered 5,
        ' PictureBox4 uses 3 and PictureBox5 uses 4.
        PictureBox3.Image.Dispose()
        PictureBox3.Image = New Bitmap(Application.StartupPath & "/menu_image/IL5.png")
    End Sub
    Private Sub PictureBox3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseMove
        PictureBox3.Image.Dispose()
        PictureBox3.Image = New Bitmap(Application.StartupPath & "/menu_image/IM5.png")
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        Try
            Process.Start(Application.StartupPath & "\Reference material.exe")
        Catch ex As Exception
            MsgBox("Не найден файл Reference material.exe", MsgBoxStyle.Information)
        End Try
    End Sub
    Private Sub PictureBox4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox4.MouseLeave
        PictureBox4.Image.Dispose()
        PictureBox4.Image = New Bitmap(Application.StartupPath & "/menu_image/IL3.png")
    End Sub
    Private Sub PictureBox4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseMove
        PictureBox4.Image.Dispose()
        PictureBox4.Image = New Bitmap(Application.StartupPath & "/menu_image/IM3.png")
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Try
            Process.Start(Application.StartupPath & "\VELRIVAN help.exe")
        Catch ex As Exception
            MsgBox("Не найден файл velrivan help.exe", MsgBoxStyle.Information)
        End Try
    End Sub
    Private Sub PictureBox5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.MouseLeave
        PictureBox5.Image.Dispose()
        PictureBox5.Image = New Bitmap(Application.StartupPath & "/menu_image/IL4.png")
    End Sub
    Private Sub PictureBox5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseMove
        PictureBox5.Image.Dispose()
        PictureBox5.Image = New Bitmap(Application.StartupPath & "/menu_image/IM4.png")
    End Sub
    
    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        Try
            ' The address is opened through the shell's default handler. Any exception is caught
            ' without showing a message.
            Process.Start("http://www.tools-site.example")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PictureBox6_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.MouseLeave
        ' PictureBox6 uses IML1 as its normal image and IML as its hover image, matching the image
        ' set in Load.
        PictureBox6.Image.Dispose()
        PictureBox6.Image = New Bitmap(Application.StartupPath & "/menu_image/IML1.png")
    End Sub
    Private Sub PictureBox6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseMove
        PictureBox6.Image.Dispose()
        PictureBox6.Image = New Bitmap(Application.StartupPath & "/menu_image/IML.png")
    End Sub

    Private Sub ВыходToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ВыходToolStripMenuItem.Click
        ' Must be set before Close, or FormClosing cancels the close. The tray icon is taken away
        ' first, so that the program can end.
        exitChosen = 1
        NotifyIcon1.Visible = False
        Me.Close()
    End Sub

    Private Sub ОткрытьToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ОткрытьToolStripMenuItem.Click
        ' Undoes what FormClosing did: the taskbar button comes back, the tray icon goes away and
        ' the window is shown again.
        Me.ShowInTaskbar = True
        NotifyIcon1.Visible = False
        Me.Show()
    End Sub


    ''' <summary>
    ''' Double-clicking the tray icon acts the same as the tray menu's open item.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ОткрытьToolStripMenuItem_Click(ОткрытьToolStripMenuItem, e)
    End Sub


End Class
