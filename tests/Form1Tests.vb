Imports System.Reflection
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows Form1 as the program does and drives it through the events that its handlers are joined to.
''' </summary>
Friend Module Ui
    ''' <summary>
    ''' Shows a new Form1 and pumps the message queue once, so that its load-time handlers have run
    ''' before a test reads it. The caller owns the form and disposes it, usually with Using.
    ''' </summary>
    Function Shown() As Form1
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Raises an event through the protected or private On... method that the window or tray calls.
    Sub Raise(target As Object, method As String, e As EventArgs)
        ' GetMethod matches on the exact runtime type of e, so a MouseEventArgs finds
        ' OnMouseMove(MouseEventArgs) rather than an EventArgs overload. If no such method exists,
        ' GetMethod gives Nothing and Invoke throws NullReferenceException. DoEvents then lets
        ' work queued by the handler finish before the caller asserts.
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
        Application.DoEvents()
    End Sub

    ' Whether the form's X window is on screen, as Mono records it: Form.Visible misses a window that is
    ' recreated and shown again.
    Function Mapped(f As Form) As Boolean
        ' Mono's internal Hwnd type is reached by reflection, and its Mapped member is read
        ' late-bound on Object, which the language allows only with Option Strict Off.
        Return GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd").GetMethod("ObjectFromHandle").Invoke(Nothing, {f.Handle}).Mapped
    End Function

    ''' <summary>
    ''' Samples only the top-left pixel, so it can be compared with MenuImage, which reads the same
    ''' corner; the cast throws if the image is not a Bitmap.
    ''' </summary>
    Function Pixel(image As Image) As Color
        Return CType(image, Bitmap).GetPixel(0, 0)
    End Function

    Function MenuImage(name As String) As Color
        ' Using releases the PNG file as soon as its corner pixel is read.
        Using b As New Bitmap(Application.StartupPath & "/menu_image/" & name & ".png")
            Return b.GetPixel(0, 0)
        End Using
    End Function

    ' Runs the action while a timer answers the message box that it opens; gives that box's text, or Nothing.
    Function MessageShownBy(action As Action) As String
        ' Stays Nothing if no message box opens while action runs.
        Dim text As String = Nothing
        ' The timer ticks only while a message loop is pumping, which a modal message box
        ' provides. Each tick closes the box, which ends the modal loop so that action can return.
        ' If no box opens, disposing the timer stops it.
        Using answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick,
                Sub()
                    ' ToList takes a snapshot first, because Close changes OpenForms while the
                    ' loop runs.
                    For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                        ' When several boxes are open at once, the text of the last one read is
                        ' kept.
                        text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
                        box.Close()
                    Next
                End Sub
            answer.Start()
            action()
        End Using
        Return text
    End Function

    ''' <summary>
    ''' These libc calls redirect file descriptor 2 itself, beneath Console.Error, so text written
    ''' by native code is caught as well.
    ''' </summary>
    Private Declare Function dup Lib "libc" (fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (fd As Integer, fd2 As Integer) As Integer
    Private Declare Function fflush Lib "libc" (stream As IntPtr) As Integer

    ' What the stand-ins in stubs/ write to stderr while the action runs.
    Function NativeErrors(action As Action) As String
        Dim path = IO.Path.GetTempFileName()
        ' Keeps a duplicate of the real stderr so that it can be restored afterwards.
        Dim saved = dup(2)
        Using file = IO.File.OpenWrite(path)
            ' On Unix the FileStream handle is the file descriptor, so dup2 makes descriptor 2
            ' write into the temp file.
            dup2(CInt(file.SafeFileHandle.DangerousGetHandle()), 2)
            Try
                action()
            Finally
                ' fflush with a null stream flushes every C stdio stream, so buffered output
                ' reaches the file before stderr is switched back.
                fflush(IntPtr.Zero)
                dup2(saved, 2)
            End Try
        End Using
        ' The file is read only after Using has closed it.
        Return IO.File.ReadAllText(path)
    End Function
End Module

Public Class StartTests
    <Fact>
    Public Sub WindowOpensWithItsImagesTooltipsAndTrayIcon()
        Using f = Shown()
            Assert.Equal("Меню", f.Text)
            For Each box In {f.PictureBox1, f.PictureBox2, f.PictureBox3, f.PictureBox4, f.PictureBox5}
                Assert.NotNull(box.Image)
            Next
            Assert.NotNull(f.PictureBox6.Image)
            Assert.Equal("Конвертер", f.ToolTip1.GetToolTip(f.PictureBox2))
            Assert.True(f.ToolTip1.IsBalloon)
            Assert.Equal("menu(VELRIVAN)", f.NotifyIcon1.Text)
            Assert.NotNull(f.NotifyIcon1.Icon)
        End Using
    End Sub

    <Fact>
    Public Sub IconStartsItsProgramOrSaysItIsMissing()
        Dim program = Application.StartupPath & "/Converter.exe"
        Using f = Shown()
            Assert.Equal("Не найден файл Converter.exe", MessageShownBy(Sub() Raise(f.PictureBox2, "OnClick", EventArgs.Empty)))
            ' The file is a shell script, so this check depends on the platform starting a file
            ' that begins with #! directly.
            IO.File.WriteAllText(program, "#!/bin/sh" & vbLf & "touch ""$0.ran""" & vbLf)
            ' WaitForExit makes sure the execute bit is set before the form tries to start the
            ' file.
            Process.Start("chmod", "+x """ & program & """").WaitForExit()
            Try
                ' Nothing means that no box appeared. The script touches "$0.ran", that is
                ' Converter.exe.ran, as proof that it ran.
                Assert.Null(MessageShownBy(Sub() Raise(f.PictureBox2, "OnClick", EventArgs.Empty)))
                Dim waited = Stopwatch.StartNew()
                ' Polls every 50 ms, for at most 10 s, because the started process runs on its
                ' own.
                Do Until IO.File.Exists(program & ".ran") OrElse waited.Elapsed.TotalSeconds > 10
                    Threading.Thread.Sleep(50)
                Loop
                Assert.True(IO.File.Exists(program & ".ran"))
            Finally
                ' Deletes both files even when an assertion fails, so the next run starts with the
                ' program missing again.
                IO.File.Delete(program)
                IO.File.Delete(program & ".ran")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub HoverSwapsTheIconImageAndBack()
        Using f = Shown()
            ' A move to (5,5) inside the box with no button held counts as a hover.
            Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
            Assert.Equal(MenuImage("IM1"), Pixel(f.PictureBox1.Image))
            Raise(f.PictureBox1, "OnMouseLeave", EventArgs.Empty)
            Assert.Equal(MenuImage("IL1"), Pixel(f.PictureBox1.Image))
            ' Without this check, two images that share a corner colour would let the assertions
            ' above pass for the wrong reason.
            Assert.NotEqual(MenuImage("IM1"), MenuImage("IL1"))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutCompositionThePanelPaintsTransparent()
        Using f = Shown()
            ' Refresh forces a paint, so any paint handler has run before BackColor is read.
            f.Panel1.Refresh()
            Assert.Equal(Color.Transparent, f.Panel1.BackColor)
        End Using
    End Sub
End Class

Public Class OptionsTests
    ' Each option is set alone, so that one read under another's name shows.
    <Theory, InlineData("cloud"), InlineData("noToolTip"), InlineData("Size")>
    Public Sub OptionTakesEffectAlone(name As String)
        Dim key = Registry.CurrentUser.CreateSubKey("Software\velrivan\menu")
        ' saved is Nothing when the value did not exist before, and the Finally block then deletes
        ' the value rather than restoring it.
        Dim saved = key.GetValue(name)
        key.SetValue(name, 1)
        Try
            Using f = Shown()
                ' For "cloud" the tooltip must not be a balloon, but its text stays set and the
                ' height is not 115. For "Size" it is a balloon with text, and the height is 115.
                Assert.Equal(name <> "cloud", f.ToolTip1.IsBalloon)
                Assert.Equal(name = "noToolTip", f.ToolTip1.GetToolTip(f.PictureBox1) = "")
                Assert.Equal(name = "Size", f.Height = 115)
            End Using
        Finally
            If saved Is Nothing Then key.DeleteValue(name) Else key.SetValue(name, saved)
            key.Close()
        End Try
    End Sub
End Class

Public Class TrayTests
    <Fact>
    Public Sub ClosingHidesTheWindowToTheTray()
        Using f = Shown()
            ' A user close is expected to be cancelled, so the form stays undisposed in the tray.
            f.Close()
            Application.DoEvents()
            Assert.False(f.Visible)
            Assert.False(Mapped(f))
            Assert.False(f.IsDisposed)
            Assert.False(f.ShowInTaskbar)
            Assert.True(f.NotifyIcon1.Visible)
            ' A shutdown close must go through, unlike the user close above.
            Dim shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
            Raise(f, "OnFormClosing", shutdown)
            Assert.False(shutdown.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub OpenAndDoubleClickOnTheTrayIconBringTheWindowBack()
        Using f = Shown()
            f.Close()
            ' Clicked while the form is hidden in the tray.
            f.ОткрытьToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.True(f.Visible)
            Assert.True(f.ShowInTaskbar)
            Assert.False(f.NotifyIcon1.Visible)
            f.Close()
            ' A left-button double click (two clicks) raised on the NotifyIcon's own handler.
            Raise(f.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Assert.True(f.Visible)
            Assert.False(f.NotifyIcon1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndTakesAwayTheTrayIcon()
        ' Not inside Using, because Exit is expected to dispose the form itself.
        Dim f = Shown()
        f.ВыходToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.True(f.IsDisposed)
        Assert.False(f.NotifyIcon1.Visible)
    End Sub
End Class

Public Class MouseTests
    <Fact>
    Public Sub ButtonsOnTheBodyDragTheWindowAndShowTheSystemMenu()
        Using f = Shown()
            Dim calls = NativeErrors(
                Sub()
                    ' Both presses happen inside NativeErrors, so every native call they make is
                    ' captured as text.
                    Raise(f.Panel1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 150, 0))
                    Raise(f.Panel1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 10, 150, 0))
                End Sub)
            Assert.Contains("ReleaseCapture()", calls)
            Assert.Contains(", 0xa1, 2, 0)", calls)
            ' Cursor.Position is read after the presses, so the expected call carries the cursor
            ' position rather than the (10,150) from the event.
            Assert.Contains($", 256, {Cursor.Position.X}, {Cursor.Position.Y}, 0, ", calls)
        End Using
    End Sub
End Class
