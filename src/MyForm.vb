' A popup form that appears near the mouse pointer and hides itself once the pointer has stayed
' outside it for five timer ticks. Show places the form (unless B_Pin_state is set), resets the
' tick count and starts Timer1. Each tick then counts time spent outside the form, calls the
' overridable What_Shall_I_Do, and hides at the fifth. ChildIsOpen and ChildIsClosed pause and
' resume that countdown. CreateParams and WndProc add a drop shadow in one of two ways, depending
' on whether desktop composition is on.
Imports System.Runtime.InteropServices


Partial Public Class MyForm
    Public DoNotFire As Boolean
    Public MyNameIs As String
    Public B_Pin_state As Boolean

    Private aeroEnabled As Boolean
    Private TimerTickCounter As Integer
    Private WaitEnterForm As Boolean
    Private ShowMiddle As Boolean

    Private Declare Function GetActiveWindow Lib "user32.dll" () As Long
    Private Declare Function GetFocus Lib "user32.dll" () As Long
    Private Declare Function GetForegroundWindow Lib "user32.dll" () As Long
    Private Declare Function GetTopWindow Lib "user32.dll" (ByVal hwnd As Long) As Long


    ''' <summary>
    ''' Puts the top-left corner 3 px up and left of the pointer, or centres the form horizontally
    ''' on it when Middle is set. Only the right and bottom edges are pulled back inside the primary
    ''' screen. For example, with a 1920-wide screen, a 300-wide form and the pointer at X 1800, X
    ''' becomes 1797; since 1797 + 300 exceeds 1920, X is set to 1620.
    ''' </summary>
    Private Sub PositionWindow(Optional ByVal Middle As Boolean = False)

        Dim Screen_Width As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim Screen_Height As Integer = Screen.PrimaryScreen.Bounds.Height
        Dim Window_Width As Integer = Me.Size.Width
        Dim Window_Height As Integer = Me.Size.Height

        Dim TempLocation As Point = Control.MousePosition
        If Middle Then
            TempLocation.X = TempLocation.X - Window_Width / 2
        Else

            TempLocation.X = TempLocation.X - 3
        End If

        TempLocation.Y = TempLocation.Y - 3

        If ((TempLocation.X + Window_Width) > (Screen_Width)) Then
            TempLocation.X = (Screen_Width - Window_Width)
        End If

        If ((TempLocation.Y + Window_Height) > (Screen_Height)) Then
            TempLocation.Y = (Screen_Height - Window_Height)
        End If

        Me.Location = TempLocation

    End Sub

    ''' <summary>
    ''' If the form is already visible, it is only brought forward and the countdown is not reset. A
    ''' pinned form keeps its previous location.
    ''' </summary>
    Public Shadows Sub Show(Optional ByVal Middle As Boolean = False)
        If Not Me.Visible Then

            If B_Pin_state = False Then
                PositionWindow(Middle)
                ' This is remembered so that the Load handler, which runs on the first display,
                ' places the form the same way.
                ShowMiddle = Middle
            Else
            End If

            TimerTickCounter = 0
            Timer1.Start()
            MyBase.Show()
        Else
            Me.BringToFront()
            MyBase.Show()
        End If
    End Sub

    Private Sub MyForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PositionWindow(ShowMiddle)

    End Sub

    'Needed for the drop shadow to work
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' aeroEnabled is refreshed here, and WndProc later relies on the stored value.
            CheckAeroEnabled()

            Dim cp As CreateParams = MyBase.CreateParams
            If Not aeroEnabled Then
                cp.ClassStyle = cp.ClassStyle Or NativeConstants.CS_DROPSHADOW
                Return cp
            Else
                Return cp
            End If
        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            ' Frame changes happen only when composition is on; otherwise the class-style shadow
            ' from CreateParams is used.
            Case NativeConstants.WM_NCPAINT
                Dim v As Integer = 2
                If aeroEnabled Then
                    NativeMethods.DwmSetWindowAttribute(Me.Handle, 2, v, 4)
                    Dim margins As New NativeStructs.MARGINS
                    margins.bottomHeight = 1
                    margins.leftWidth = 0
                    margins.rightWidth = 0
                    margins.topHeight = 0
                    NativeMethods.DwmExtendFrameIntoClientArea(Me.Handle, margins)
                End If

            Case Else

        End Select
        ' Every message, including WM_NCPAINT, still reaches the base handler.
        MyBase.WndProc(m)
    End Sub

    'needed for the drop shadow:
    Private Sub CheckAeroEnabled()
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso System.Environment.OSVersion.Version.Major >= 6 Then
            Dim enabled As Integer = 0
            Dim response As Integer = NativeMethods.DwmIsCompositionEnabled(enabled)
            ' The return code is ignored, and composition counts as on only when the flag is
            ' exactly 1.
            aeroEnabled = (enabled = 1)
        Else
            aeroEnabled = False
        End If
    End Sub

    Public Sub ResetTimer()
        TimerTickCounter = 0
    End Sub

    ' Actually allow a different KindOfForm (Self expanding) to override these functions:
    Public Overridable Sub HideMe()
        Timer1.Stop()
        Me.Hide()
    End Sub

    Public Overridable Sub Handle_Show()
        If Not Me.Visible Then
            Show(True)
        Else
            HideMe()
        End If
    End Sub
    Public Overridable Sub What_Shall_I_Do()
        ' replace in subclass.
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As EventArgs) Handles Timer1.Tick
        Dim location As Point = Me.PointToClient(Cursor.Position)

        ' The form follows Main's minimized state on every tick.
        If Main.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Minimized
        Else
            Me.WindowState = FormWindowState.Normal
        End If


        If Me.ClientRectangle.Contains(location) Then
            TimerTickCounter = 0
        Else
            ' Any tick with the pointer outside counts, and entering the client area resets the
            ' count to zero.
            TimerTickCounter += 1

            What_Shall_I_Do()

        End If

        ' Five ticks in a row outside the form hide it, and HideMe stops the timer so the count
        ' goes no higher.
        If TimerTickCounter = 5 Then
            HideMe()
        End If
    End Sub

    Public Sub CloseForm()
        HideMe()

    End Sub

    ''' <summary>
    ''' The countdown pauses while a child is open and restarts from zero when it closes.
    ''' </summary>
    Public Sub ChildIsOpen()
        Timer1.Stop()

    End Sub

    Public Sub ChildIsClosed()
        TimerTickCounter = 0
        Timer1.Start()
    End Sub

    Private Sub MyForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
    End Sub

    Private Sub MyForm_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        ' When WaitEnterForm is set, the timer starts only once the pointer first enters the form.
        If WaitEnterForm Then
            WaitEnterForm = False
            Timer1.Start()
        End If


    End Sub

End Class
