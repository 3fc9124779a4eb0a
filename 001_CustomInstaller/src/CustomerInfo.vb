' Collects a customer name, company and a four-part serial, and checks the serial before opening
' the language-setting dialog. The OK handler clears the shared validation flag and then runs its
' checks in order, stopping at the first failure with a message and focus on the bad field. Only a
' serial that passes every check sets the flag and moves on to LanguageSetting. While the form is
' loaded, it flashes its caption and taskbar button through the Win32 FlashWindowEx call to draw
' attention.
Imports System.Runtime.InteropServices

Public Class CustomerInfo

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' The flag is cleared first, so any early Exit Sub below leaves the customer unvalidated.
        Validated1 = False

        If TxtCustomerName.Text = "" Then
            MsgBox("Please Enter Customer Name", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtCustomerName.Focus()
            Exit Sub

        End If

        If TxtComapny.Text = "" Then
            MsgBox("Please Enter company Name", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtComapny.Focus()
            Exit Sub

        End If

        ' The first part must not be numeric. It is compared with "SQ" further down.
        If IsNumeric(TxtSerial1.Text) = True Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial1.Focus()
            Exit Sub
        End If

        If IsNumeric(TxtSerial2.Text) = False Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial2.Focus()
            Exit Sub

        End If

        If IsNumeric(TxtSerial3.Text) = False Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial3.Focus()
            Exit Sub

        End If


        If IsNumeric(TxtSerial4.Text) = False Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial4.Focus()
            Exit Sub

        End If

        ' Lengths are checked on trimmed text, while the IsNumeric checks above use the raw text.
        If TxtSerial1.Text.Trim.Length <> 2 Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial1.Focus()
            Exit Sub
        End If

        If TxtSerial2.Text.Trim.Length <> 2 Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial2.Focus()
            Exit Sub
        End If

        If TxtSerial3.Text.Trim.Length <> 2 Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial3.Focus()
            Exit Sub
        End If

        If TxtSerial4.Text.Trim.Length <> 3 Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            TxtSerial4.Focus()
            Exit Sub
        End If


        If TxtSerial1.Text.Trim <> "SQ" Then
            MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
        Else

            Dim SerialVal As String
            Dim lSerialVal As Integer

            ' The three numeric parts are joined as text, not added. For example, "10" + "00" +
            ' "500" gives "1000500", which converts to 1000500.
            SerialVal = TxtSerial2.Text.Trim + TxtSerial3.Text.Trim + TxtSerial4.Text.Trim

            lSerialVal = Convert.ToInt32(SerialVal)

            ' Each accepted band holds 1000 values, and each band starts one value after the
            ' previous band's end value plus 1000000. The example value 1000500 falls in this
            ' first band.
            If (lSerialVal >= 1000001 And lSerialVal <= 1001000) Then
                CustomModule.Validated1 = True
                ' The form is hidden, not closed, while the modal LanguageSetting dialog runs.
                ' This handler only returns after that dialog closes.
                Me.Hide()
                Dim Frm As New LanguageSetting
                Frm.ShowDialog()
            ElseIf (lSerialVal >= 2001001 And lSerialVal <= 2002000) Then
                CustomModule.Validated1 = True
                Me.Hide()
                Dim Frm As New LanguageSetting
                Frm.ShowDialog()

            ElseIf (lSerialVal >= 3002001 And lSerialVal <= 3003000) Then
                CustomModule.Validated1 = True
                Me.Hide()
                Dim Frm As New LanguageSetting
                Frm.ShowDialog()

            ElseIf (lSerialVal >= 4003001 And lSerialVal <= 4004000) Then
                CustomModule.Validated1 = True
                Me.Hide()
                Dim Frm As New LanguageSetting
                Frm.ShowDialog()

            ElseIf (lSerialVal >= 5004001 And lSerialVal <= 5005000) Then
                CustomModule.Validated1 = True
                Me.Hide()
                Dim Frm As New LanguageSetting
                Frm.ShowDialog()

            ElseIf (lSerialVal >= 6005001 And lSerialVal <= 6006000) Then
                CustomModule.Validated1 = True
                Me.Hide()
                Dim Frm As New LanguageSetting
                Frm.ShowDialog()

            Else
                MsgBox("Invalid Serial", MsgBoxStyle.Information, "SyncQuick Backup")
            End If


        End If

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Cancel leaves the flag False and closes the form.
        Validated1 = False
        Me.Close()
    End Sub

    Private Sub CustomerInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Its field layout and order must match the native structure that FlashWindowEx reads.
    ''' </summary>
    Structure FLASHWINFO
        Public cbSize As Integer
        Public hwnd As IntPtr
        Public dwFlags As Integer
        Public uCount As Integer
        Public dwTimeout As Integer
    End Structure

    Private Declare Function FlashWindowEx Lib "user32.dll" (ByRef pfwi As FLASHWINFO) As Int32

    Private Const FLASHW_CAPTION As Integer = &H1
    Private Const FLASHW_TRAY As Integer = &H2
    ''' <summary>
    ''' This is FLASHW_CAPTION Or FLASHW_TRAY, so both the title bar and the taskbar button flash.
    ''' </summary>
    Private Const FLASHW_ALL As Integer = &H3

    Private Sub CustomerInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The tick handler is called directly so the window flashes as soon as it loads, without
        ' waiting for the timer's first interval.
        Timer1_Tick(Nothing, Nothing)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim fInfo As New FLASHWINFO()
        ' FlashWindowEx needs cbSize set to the structure's marshalled size.
        fInfo.cbSize = Marshal.SizeOf(fInfo)
        fInfo.hwnd = Me.Handle
        fInfo.dwFlags = FLASHW_ALL
        ' Each call flashes five times, with the dwTimeout of 2000 ms as the rate between flashes.
        fInfo.uCount = 5
        fInfo.dwTimeout = 2000
        FlashWindowEx(fInfo)
    End Sub
End Class
