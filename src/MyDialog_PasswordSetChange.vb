''' <summary>
''' Dialog for setting, changing or erasing a four-digit numeric password for the device entry
''' chosen in InitItems; the caller reads the choice from Request and DialogResult. InitItems must
''' run before showing, because it stores the RENBELIX_Status index, fills both fields with "0000"
''' and lays the form out for one field or two. KeyPress filters limit each field to four digits,
''' EnableOK decides whether OK can be pressed, and OK or Enter runs one validation routine that
''' sets Request and closes the dialog. The three mouse handlers share MouseButton and
''' CurrentPosition to drag the form, and the form closes itself when MyHIDModule raises MasterLost.
''' </summary>
Public Class MyDialog_PasswordSetChange          ' fürs Passwort erstellen

    ''' <summary>
    ''' The characters KeyPress accepts in either password field, apart from Backspace.
    ''' </summary>
    Const Vorgabe = "0123456789"

    Public Enum ePW As Byte
        SetPW
        ErasePW
        ChangePW
    End Enum
    ''' <summary>
    ''' Valid only after the dialog returns OK; a validation failure leaves it unchanged and keeps
    ''' the dialog open.
    ''' </summary>
    Public Request As ePW

    ''' <summary>
    ''' Index into RENBELIX_Status, set by InitItems and read again on OK.
    ''' </summary>
    Private CurrentUSBNr As Byte

    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, L_PW2.MouseDown, L_PW1.MouseDown, L_PW3.MouseDown

        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            ' Label mouse coordinates are relative to the label, so its Location is added to make
            ' them relative to the form. For example, a click at (5,3) on a label at (20,10)
            ' stores (25,13).
            If TypeOf Sender Is Windows.Forms.Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With


    End Sub
    ''' <summary>
    ''' While the left button is held, the form follows the screen cursor, minus the offset stored
    ''' on MouseDown. With offset (25,13) and the cursor at (400,300), the form moves to Left 375,
    ''' Top 287.
    ''' </summary>
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, L_PW2.MouseMove, L_PW1.MouseMove, L_PW3.MouseMove


        Select Case MouseButton
            Case Windows.Forms.MouseButtons.Left
                With Cursor.Position
                    Me.Top = .Y - CurrentPosition.Y
                    Me.Left = .X - CurrentPosition.X
                End With
            Case Windows.Forms.MouseButtons.None
                Return
        End Select


    End Sub
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, L_PW2.MouseUp, L_PW1.MouseUp, L_PW3.MouseUp


        ' Clearing the button ends the drag, so later moves without a press hit the None case and
        ' do nothing.
        MouseButton = Windows.Forms.MouseButtons.None


    End Sub

    Private Sub MyDialog_PasswordSetChange_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Password1.Focus()
        L_Title.Text = "Password"


    End Sub
    ''' <summary>
    ''' SelectAll is posted with BeginInvoke so it runs after the Enter event has been handled, and
    ''' the whole value is selected once focus has arrived.
    ''' </summary>
    Private Sub Password1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Password1.Enter  ' fokussiert den Text
        Me.BeginInvoke(DirectCast(Sub() Password1.SelectAll(), Action))
    End Sub
    Private Sub Password2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Password2.Enter   ' fokussiert den Text
        Me.BeginInvoke(DirectCast(Sub() Password2.SelectAll(), Action))
    End Sub
    Private Sub PasswordSetChange_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Password1.KeyDown, OK.KeyDown, Cancle.KeyDown, Password2.KeyDown



        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter goes through the same validation as the OK button.
                CheckPasswordAndSetRequest()
            Case Keys.Escape
                ' Setting DialogResult on a modal form closes it.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select


    End Sub
    Private Sub Password1SetChange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Password1.KeyPress ' entweder delete oder ein char der char muss in der Const Vorgabe ="0123456789" vorhanden sein
        ' Drops any key that is neither a digit from Vorgabe nor Backspace.
        If Not Vorgabe.Contains(CStr(e.KeyChar)) And Not e.KeyChar = ChrW(8) Then e.Handled = True
        ' At four characters, further typing is blocked unless all four are selected, so a
        ' selected "1234" can be overwritten by typing "5".
        If Not e.KeyChar = Convert.ToChar(Keys.Back) And Len(Password1.Text) = 4 And Not Len(Password1.SelectedText) = 4 Then e.Handled = True

    End Sub
    Private Sub Password2SetChange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Password2.KeyPress ' entweder delete oder ein char der char muss in der Const Vorgabe ="0123456789" vorhanden sein
        If Not Vorgabe.Contains(CStr(e.KeyChar)) And Not e.KeyChar = ChrW(8) Then e.Handled = True
        If Not e.KeyChar = Convert.ToChar(Keys.Back) And Len(Password2.Text) = 4 And Not Len(Password2.SelectedText) = 4 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Shows a message box titled Header and returns False for any length other than 4, including
    ''' an empty field.
    ''' </summary>
    Private Function CheckPasswordLength(ByVal PW As String, ByVal Header As String) As Boolean
        If Len(PW) <> 4 Then
            myDialog_Info.MyMsgBox("Please enter 4 digits!", MsgBoxStyle.OkOnly, Header, myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12.0!, "px")
            Return False
        End If
        Return True
    End Function
    Private Sub CheckPasswordAndSetRequest()
        If SetChangePassword.Checked Then
            ' With a password already present, both the old value and the new one must be four
            ' digits before ChangePW is chosen.
            If RENBELIX_Status(CurrentUSBNr).Password_is_requested Then ' erste Eingabe muss das alte Passwort sein, zweite das Neue usw.
                If Not CheckPasswordLength(Password1.Text, "Password length") Then Exit Sub
                If Not CheckPasswordLength(Password2.Text, "New Password length") Then Exit Sub
                Request = ePW.ChangePW
            Else ' Passwort muss erstellt werden, nur ein Passwort ist erforderlich
                If Not CheckPasswordLength(Password1.Text, "Password length") Then Exit Sub
                Request = ePW.SetPW
            End If
        Else
            ' Erasing skips the length checks here; EnableOK still requires four digits in the
            ' first field before OK can be pressed.
            Request = ePW.ErasePW
        End If
        ' Only reached when validation succeeds, so a dialog that returns OK always has Request
        ' set.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click


        CheckPasswordAndSetRequest()


    End Sub
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        ' The base call raises Shown, so the Shown handler runs before the selection and focus
        ' below.
        MyBase.OnShown(e)

        Password1.SelectAll()
        Password1.Focus()

    End Sub
    Private Sub MyMasterLost() ' schließen des Formulares wenn das Kommunkations Master hängt
        Close()
    End Sub

    ''' <summary>
    ''' This must be called before the dialog is shown, since CurrentUSBNr indexes RENBELIX_Status.
    ''' </summary>
    Public Sub InitItems(ByVal USBNr As Byte)

        ' Both fields start as "0000", so the hidden second field still passes EnableOK's length
        ' test when only a new password is set.
        CurrentUSBNr = USBNr

        Password1.Text = "0000"
        Password2.Text = "0000"
        L_Title.Text = "Password"


        ' With a password present, the second field and the mode choices are shown and the form is
        ' 238 high. Otherwise it shrinks to 168, and both buttons move up by the same 70 pixels.
        If RENBELIX_Status(USBNr).Password_is_requested Then   'Passwort vorhanden
            SetChangePassword.Checked = True
            SetChangePassword.Visible = True
            ErasePassword.Visible = True
            Password2.Visible = True
            L_PW3.Visible = True
            Me.Size = New Drawing.Size(Me.Size.Width, 238)
            OK.Location = New Drawing.Point(OK.Location.X, 189)
            Cancle.Location = New Drawing.Point(Cancle.Location.X, 189)
        Else
            SetChangePassword.Checked = True
            SetChangePassword.Visible = False
            ErasePassword.Visible = False
            Password2.Visible = False
            L_PW3.Visible = False
            Me.Size = New Drawing.Size(Me.Size.Width, 168)
            OK.Location = New Drawing.Point(OK.Location.X, 119)
            Cancle.Location = New Drawing.Point(Cancle.Location.X, 119)

        End If

    End Sub
    Private Sub HidePassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HidePassword.CheckedChanged
        If HidePassword.Checked Then
            Password1.PasswordChar = "X"c
            Password2.PasswordChar = "X"c
        Else
            ' A PasswordChar of zero turns masking off and shows the digits.
            Password1.PasswordChar = ChrW(0)
            Password2.PasswordChar = ChrW(0)
        End If
    End Sub
    ''' <summary>
    ''' Choosing erase hides the second field, and OK is recomputed because only the first field
    ''' then counts.
    ''' </summary>
    Private Sub ErasePassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ErasePassword.CheckedChanged
        If ErasePassword.Checked Then
            Password2.Visible = False
            L_PW3.Visible = False
        End If
        EnableOK()
    End Sub
    Private Sub SetChangePassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetChangePassword.CheckedChanged
        If SetChangePassword.Checked Then
            Password2.Visible = True
            L_PW3.Visible = True
        End If
        EnableOK()
    End Sub
    Private Sub Password1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Password1.KeyUp, Password2.KeyUp
        EnableOK()
    End Sub
    ''' <summary>
    ''' In set/change mode both fields need exactly four characters; in any other mode only the
    ''' first does.
    ''' </summary>
    Private Sub EnableOK()
        If SetChangePassword.Checked Then
            OK.Enabled = IIf(Len(Password1.Text) = 4 And Len(Password2.Text) = 4, True, False)
        Else
            OK.Enabled = IIf(Len(Password1.Text) = 4, True, False)
        End If

    End Sub
    Private Sub MyDialog_PasswordSetChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Subscribing on Load and unsubscribing on Disposed stops MyHIDModule from calling Close
        ' on a form that has already been disposed.
        AddHandler MyHIDModule.MasterLost, AddressOf MyMasterLost

    End Sub
    Private Sub MyDialog_PasswordSetChange_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        RemoveHandler MyHIDModule.MasterLost, AddressOf MyMasterLost
    End Sub
    Public Sub New()

        InitializeComponent()
    End Sub

End Class
