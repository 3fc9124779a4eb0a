Imports Microsoft.Win32

''' <summary>
''' Dialog that asks for an interface language, stores a two-letter code under the current user's
''' SOFTWARE\SyncQuick key, and reports the result through CustomModule.validated2 for code that
''' reads it after the dialog closes. Ok writes the code only when no language is stored yet, and
''' Cancel clears the flag. The window flashes its caption and taskbar button on load and on every
''' tick of Timer1.
''' </summary>
Public Class LanguageSetting
    Private Declare Function FlashWindowEx Lib "user32.dll" (ByRef pfwi As FLASHWINFO) As Integer
    Const FLASHW_CAPTION As Integer = &H1
    Const FLASHW_TRAY As Integer = &H2
    Const FLASHW_ALL As Integer = (FLASHW_CAPTION Or FLASHW_TRAY)

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        Dim Language As String
        Dim AppSub As RegistryKey
        ' RadioButton1 starts checked in the designer, so English is the default choice.
        If Me.RadioButton1.Checked Then
            Language = "En"
        ElseIf Me.RadioButton2.Checked Then
            Language = "Fr"
        ElseIf Me.RadioButton3.Checked Then
            Language = "Sp"
        ElseIf Me.RadioButton4.Checked Then
            Language = "Ja"
        ElseIf Me.RadioButton5.Checked Then
            Language = "Ge"
        Else
            MessageBox.Show("Please Select Language", "SyncQuick Backup", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        Try
            AppSub = Registry.CurrentUser.OpenSubKey("SOFTWARE\SyncQuick", True)
            ' A missing value comes back as Nothing, which VB compares equal to "", so the code is
            ' written when the value is absent or empty and an existing choice is never
            ' overwritten.
            If AppSub.GetValue("Language") = "" Then
                AppSub.SetValue("Language", Language)

            End If
            AppSub.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' This runs in Finally, so a registry error still reports the dialog as confirmed once
            ' its message box is dismissed.
            CustomModule.validated2 = True
        End Try
        Me.Close()
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        CustomModule.validated2 = False
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim fInfo As New FLASHWINFO
        ' FlashWindowEx reads cbSize to check the structure, so it must hold the marshalled size.
        fInfo.cbSize = Runtime.InteropServices.Marshal.SizeOf(fInfo)
        fInfo.hwnd = Handle
        fInfo.dwFlags = FLASHW_ALL
        ' Five flashes, 2000 ms apart, and Timer1 repeats this every 10000 ms while the form is
        ' open.
        fInfo.uCount = 5
        fInfo.dwTimeout = 2000
        FlashWindowEx(fInfo)
    End Sub

    ''' <summary>
    ''' Field order and widths follow the Win32 FLASHWINFO layout that FlashWindowEx reads.
    ''' </summary>
    Public Structure FLASHWINFO
        Public cbSize As Int32
        Public hwnd As IntPtr
        Public dwFlags As Int32
        Public uCount As Int32
        Public dwTimeout As Int32
    End Structure

    Private Sub LanguageSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Flashes at once instead of waiting for the first 10-second timer interval.
        Timer1_Tick(Nothing, Nothing)
    End Sub
End Class
