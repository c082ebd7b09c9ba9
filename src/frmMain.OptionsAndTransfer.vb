' A partial of the main form that keeps one shared buffer, DataRecivedLPSString, in step with the
' option controls and moves it over the serial port. Checkbox handlers set or clear single bits.
' Byte 125 holds six option flags in bits 0 to 5, and byte 139 holds the eight chkPto flags. Some
' handlers also enable or disable dependent labels and text boxes. rxSub copies a 200-byte block
' into the buffer, closes the port and calls rxData only when allowProgramming accepts the data.
' txSub stamps byte 95, opens the port and writes the whole buffer, so every edit made by the
' handlers is sent.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub txtTPto1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTPto1.Validating
        ' checkEmptyField decides first; when it returns True, the range check and the error
        ' update below are skipped entirely.
        If checkEmptyField(sender) Then
            Exit Sub
        End If

        ' The text is compared as a number, and the allowed range is 0 to 4 inclusive. Text that
        ' is not a number is marked too.
        If Not IsNumeric(sender.Text) OrElse (sender.Text < 0 Or sender.Text > 4) Then
            Dim errstr As String = ""

            ' The culture name is stored in the form field sysLanguage, so each out-of-range entry
            ' also overwrites that shared value.
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name


            ' Only the exact name "da-DK" selects Danish here; a neutral "da" culture gets
            ' English, whereas rxSub checks both names.
            If sysLanguage = "da-DK" Then
                errstr = "Ugyldig værdi"
            Else
                errstr = "Out of range"
            End If
            ' e.Cancel is never set, so the error icon marks the box but focus may still leave it.
            ErrorProvider1.SetError(sender, errstr)
            Exit Sub
        Else
            ' An empty message removes any earlier error icon once the value is back in range, for
            ' example "3" typed after "7".
            ErrorProvider1.SetError(sender, "")

        End If
    End Sub

    ''' <summary>
    ''' One handler serves all eight checkboxes, and each maps to one bit of byte 139: chkPto1 to
    ''' bit 0 (1) up to chkPto8 to bit 7 (&amp;H80). Setting ORs the bit in and clearing ANDs with
    ''' its complement, so other bits stay untouched: with byte 139 at 5, unchecking chkPto3 gives 5
    ''' And 251 = 1. Because it runs on Validating rather than CheckedChanged, the byte changes only
    ''' when the box is validated.
    ''' </summary>
    Private Sub chkPto1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkPto1.Validating, chkPto2.Validating, chkPto3.Validating, chkPto4.Validating, chkPto5.Validating, chkPto6.Validating, chkPto7.Validating, chkPto8.Validating
        If sender Is chkPto1 Then
            If chkPto1.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or 1
            Else
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And 254
            End If
        End If

        If sender Is chkPto2 Then
            If chkPto2.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or 2
            Else
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And 253
            End If
        End If

        If sender Is chkPto3 Then
            If chkPto3.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or 4
            Else
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And 251
            End If
        End If

        If sender Is chkPto4 Then
            If chkPto4.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or 8
            Else
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And 247
            End If
        End If

        If sender Is chkPto5 Then
            If chkPto5.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or 16
            Else
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And 239
            End If
        End If

        If sender Is chkPto6 Then
            If chkPto6.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or 32
            Else
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And 223
            End If
        End If

        If sender Is chkPto7 Then
            If chkPto7.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or 64
            Else
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And 191
            End If
        End If

        If sender Is chkPto8 Then
            If chkPto8.Checked = True Then
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) Or &H80
            Else
                ' &H7F is the byte complement of &H80, so only bit 7 is cleared.
                Me.DataRecivedLPSString(139) = Me.DataRecivedLPSString(139) And &H7F
            End If
        End If

    End Sub

    ''' <summary>
    ''' Bit 0 of byte 125 is made to match the checkbox. The Xor runs only when bit and box
    ''' disagree, so a repeated event with the same state leaves the byte alone. Example: byte 125
    ''' is 6 and the box becomes checked; bit 0 is 0, so 6 Xor 1 = 7.
    ''' </summary>
    Private Sub chkActivateAux1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActivateAux1.CheckedChanged
        ' The String-typed locals hold numbers, which are converted back implicitly for the
        ' comparisons and the Xor.
        Dim optionSwitches As String
        optionSwitches = DataRecivedLPSString(125)
        Dim optionBit As String = Me.DataRecivedLPSString(125) And 1

        If (optionBit = 0 And chkActivateAux1.Checked = True) Or (optionBit = 1 And chkActivateAux1.Checked = False) Then
            DataRecivedLPSString(125) = optionSwitches Xor 1
        End If

        ' The Aux1 inputs are usable only while the option is on; this also runs when chkAutGear
        ' changes Checked.
        If chkActivateAux1.Checked = True Then
            lblRpmAux1.Enabled = True
            lblMaxOutputAux1.Enabled = True
            lblMaxOutputProcentAux1.Enabled = True
            lblECOSpeederAux1.Enabled = True
            lblMaxSpeederOutputProcentAux1.Enabled = True

            txtRpmAux1.Enabled = True
            txtMaxOutputAux1.Enabled = True
            txtECOSpeederAux1.Enabled = True
        Else
            lblRpmAux1.Enabled = False
            lblMaxOutputAux1.Enabled = False
            lblMaxOutputProcentAux1.Enabled = False
            lblECOSpeederAux1.Enabled = False
            lblMaxSpeederOutputProcentAux1.Enabled = False

            txtRpmAux1.Enabled = False
            txtMaxOutputAux1.Enabled = False
            txtECOSpeederAux1.Enabled = False
        End If
    End Sub

    Private Sub chkActivateAux2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActivateAux2.CheckedChanged
        Dim optionSwitches As String
        optionSwitches = DataRecivedLPSString(125)
        ' And 2 followed by a shift of 1 turns bit 1 into 0 or 1; for example, 6 gives 2 >> 1 = 1.
        Dim optionBit As String = (Me.DataRecivedLPSString(125) And 2) >> 1

        If (optionBit = 0 And chkActivateAux2.Checked = True) Or (optionBit = 1 And chkActivateAux2.Checked = False) Then
            DataRecivedLPSString(125) = optionSwitches Xor 2
        End If

        If chkActivateAux2.Checked = True Then
            lblRpmAux2.Enabled = True
            lblMaxOutputAux2.Enabled = True
            lblMaxOutputProcentAux2.Enabled = True
            lblECOSpeederAux2.Enabled = True
            lblMaxSpeederOutputProcentAux2.Enabled = True

            txtRpmAux2.Enabled = True
            txtMaxOutputAux2.Enabled = True
            txtECOSpeederAux2.Enabled = True
        Else
            lblRpmAux2.Enabled = False
            lblMaxOutputAux2.Enabled = False
            lblMaxOutputProcentAux2.Enabled = False
            lblECOSpeederAux2.Enabled = False
            lblMaxSpeederOutputProcentAux2.Enabled = False

            txtRpmAux2.Enabled = False
            txtMaxOutputAux2.Enabled = False
            txtECOSpeederAux2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Bit 2 of byte 125 follows this box by the same Xor rule as the Aux handlers.
    ''' </summary>
    Private Sub chkAutGear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutGear.CheckedChanged
        Dim optionSwitches As String
        optionSwitches = DataRecivedLPSString(125)
        Dim optionBit As String = (Me.DataRecivedLPSString(125) And 4) >> 2

        If (optionBit = 0 And chkAutGear.Checked = True) Or (optionBit = 1 And chkAutGear.Checked = False) Then
            DataRecivedLPSString(125) = optionSwitches Xor 4
        End If

        ' Aux1 is forced to the same state. That raises chkActivateAux1_CheckedChanged only if its
        ' value actually changes, which keeps bit 0 and the Aux1 inputs in step. Unchecking this
        ' box therefore turns Aux1 off as well.
        If chkAutGear.Checked = True Then
            chkActivateAux1.Checked = True
        Else
            chkActivateAux1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Bit 3 of byte 125; no controls depend on it in this handler.
    ''' </summary>
    Private Sub chkDelay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDelay.CheckedChanged
        Dim optionSwitches As String
        optionSwitches = DataRecivedLPSString(125)
        Dim optionBit As String = (Me.DataRecivedLPSString(125) And 8) >> 3

        If (optionBit = 0 And chkDelay.Checked = True) Or (optionBit = 1 And chkDelay.Checked = False) Then
            DataRecivedLPSString(125) = optionSwitches Xor 8
        End If
    End Sub

    ''' <summary>
    ''' Bit 4 of byte 125, which also gates the three startup inputs.
    ''' </summary>
    Private Sub chkStartup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStartup.CheckedChanged
        Dim optionSwitches As String
        optionSwitches = DataRecivedLPSString(125)
        Dim optionBit As String = (Me.DataRecivedLPSString(125) And 16) >> 4

        If (optionBit = 0 And chkStartup.Checked = True) Or (optionBit = 1 And chkStartup.Checked = False) Then
            DataRecivedLPSString(125) = optionSwitches Xor 16
        End If

        If chkStartup.Checked = True Then
            lblRPMOffset.Enabled = True
            lblStartupCancel.Enabled = True
            lblStartupAcc.Enabled = True

            txtRPMOffset.Enabled = True
            txtStartupCancel.Enabled = True
            txtStartupAcc.Enabled = True
        Else
            lblRPMOffset.Enabled = False
            lblStartupCancel.Enabled = False
            lblStartupAcc.Enabled = False

            txtRPMOffset.Enabled = False
            txtStartupCancel.Enabled = False
            txtStartupAcc.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Bit 5 (&amp;H20) of byte 125; no controls depend on it in this handler.
    ''' </summary>
    Private Sub chkJ1939_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJ1939.CheckedChanged
        Dim optionSwitches As String
        optionSwitches = DataRecivedLPSString(125)
        Dim optionBit As String = (Me.DataRecivedLPSString(125) And &H20) >> 5

        If (optionBit = 0 And chkJ1939.Checked = True) Or (optionBit = 1 And chkJ1939.Checked = False) Then
            DataRecivedLPSString(125) = optionSwitches Xor &H20
        End If
    End Sub

    ''' <summary>
    ''' Reads whatever is buffered, up to the size of its buffer, in a single call. A read of
    ''' exactly 200 bytes is taken as a complete block; any other count is rejected.
    ''' </summary>
    Public Sub rxSub()
        ' Indices 0 to 250 give 251 bytes, which also caps the size of a single read.
        Dim ECO_dataset_rx(250) As Byte
        Dim BytesRead As Integer
        If SerialPort.BytesToRead = 0 Then
            Exit Sub
        End If

        BytesRead = SerialPort.BytesToRead
        ' Read may return fewer bytes than BytesToRead reported. A block still arriving, or more
        ' than 251 bytes buffered, therefore ends in the error branch.
        Dim size As Integer = SerialPort.Read(ECO_dataset_rx, 0, Math.Min(BytesRead, ECO_dataset_rx.Length))


        If size = 200 Then
            For i As Integer = 0 To size
                DataRecivedLPSString(i) = ECO_dataset_rx(i)
            Next
            ' The port is closed straight after a good block, before any check, so txSub can open
            ' it again later.
            SerialPort.Close()

            ' When the first five bytes are all 0 or all &HFF, only a warning is shown and rxData
            ' is not called.
            If allowProgramming() = False Then
                Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.Name
                    Case "da"
                        MsgBox("ECO enhed har ingen lps fil." & Chr(13) & "Der kan ikke sendes før der er indlæst en ECO fil", MsgBoxStyle.Critical, "Advarsel")
                    Case "da-DK"
                        MsgBox("ECO enhed har ingen lps fil." & Chr(13) & "Der kan ikke sendes før der er indlæst en ECO fil", MsgBoxStyle.Critical, "Advarsel")
                    Case Else
                        MsgBox("ECO unit has no lps file." & Chr(13) & "It is no possible to send before a ECO file is read ", MsgBoxStyle.Critical, "Warning")
                End Select

            Else
                rxData()
            End If

        Else


            ' Leftover input is dropped and the port closed, then the Connect item is enabled so
            ' the user can try again; the success branch leaves that item as it is.
            SerialPort.DiscardInBuffer()
            SerialPort.Close()
            ConnectToolStripMenuItem.Enabled = True

            Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.Name
                Case "da"
                    MsgBox("Fejl i modtaget data. Modtagne data har ikke korrekt længde", MsgBoxStyle.Critical, "Fejl")
                Case "da-DK"
                    MsgBox("Fejl i modtaget data. Modtagne data har ikke korrekt længde", MsgBoxStyle.Critical, "Fejl")
                Case Else
                    MsgBox("Data receive error. Data set is not correct length", MsgBoxStyle.Critical, "Error")
            End Select
        End If

    End Sub

    Public Function allowProgramming() As Boolean


        ' All ten comparisons are evaluated, since And does not short-circuit, so the buffer needs
        ' at least five elements. Only the two uniform patterns return False: 00 00 00 00 00 and
        ' FF FF FF FF FF. Any mix, for example 00 00 00 00 01, returns True.
        If (Me.DataRecivedLPSString(0) = &HFF And Me.DataRecivedLPSString(1) = &HFF And Me.DataRecivedLPSString(2) = &HFF And Me.DataRecivedLPSString(3) = &HFF And Me.DataRecivedLPSString(4) = &HFF) Or (Me.DataRecivedLPSString(0) = 0 And Me.DataRecivedLPSString(1) = 0 And Me.DataRecivedLPSString(2) = 0 And Me.DataRecivedLPSString(3) = 0 And Me.DataRecivedLPSString(4) = 0) Then

            Return False
        Else
            Return True
        End If

    End Function


    Public Sub txSub()
        ' Byte 95 (&H5F) is set to 170 before every send, overwriting whatever was received there.
        DataRecivedLPSString(&H5F) = "170"

        ' SerialPort.Open throws if the port is already open; both branches of rxSub close it
        ' beforehand.
        SerialPort.Open()
        ' The whole buffer is sent, so every bit changed by the handlers above goes out.
        SerialPort.Write(DataRecivedLPSString, 0, DataRecivedLPSString.Length)


        ' TimerClose is started only after Write has returned.
        TimerClose.Enabled = True
    End Sub
End Class
