' Decodes a received parameter block from the unit into the form's text boxes, check boxes and
' combo boxes, and runs the serial connect sequence that comes before reading. Connecting reads a
' baud rate from the current user's registry, opens the chosen port and sends "ECO1". TimerRX then
' polls for the "lppp" reply, and on it sends "RX" and starts TimerRXTX, which calls rxSub once.
' The progress bar steps 33, 66, 100 along that path, and the isconnected and EnableCounter fields
' carry the connection state between handlers. rxData reads the shared DataRecivedLPSString array
' by fixed index and changes one element of it in place.
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.Win32
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every value comes from a fixed index of DataRecivedLPSString, so the array must hold at
    ''' least 154 elements (0 to 153). Values kept as hex text are later joined and parsed as one
    ''' number; values kept as plain text are converted implicitly where arithmetic or bit tests use
    ''' them.
    ''' </summary>
    Public Sub rxData()
#Region "Combine1 unit 510094 chanded in parameter 80 to a byte"

        ' Reused for each of the eight PTO bits tested near the end; it only ever holds 0 or 1.
        Dim ptoBit As Byte
#End Region

#Region "Combine2 unit 510094 chanded in the parameter 80 to a byte"
        ' getting the right data
        DataRecivedLPSString(125) = DataRecivedLPSString(125) Xor 192

        ' convert value to hexdecimal and than converting to integer.
        Dim OverrunInterval, RampRate, Response, LowIdleSpeed As String
        Dim ModeSwitches, ECOLowSet, ECOHighSet, BandWidth As String

        ' Two-digit hex keeps the leading zero, so byte 13 followed by byte 14 forms one 16-bit
        ' value in the MinProcent step; e.g. 0x27 and 0x10 give "2710".
        OverrunInterval = DataRecivedLPSString(13).ToString("x2")
        RampRate = DataRecivedLPSString(14).ToString("x2")
        LowIdleSpeed = DataRecivedLPSString(17).ToString("x2")

        ModeSwitches = (DataRecivedLPSString(19))


        ' Format "x1" gives at least one hex digit, not exactly one: 0x0A gives "a" but 0x1A gives
        ' "1a", which changes how many digits the vehicleType number built from these bytes has.
        BandWidth = DataRecivedLPSString(29).ToString("x1") 'only YZ plus mux.
        ECOHighSet = DataRecivedLPSString(30).ToString("x1") 'show only Y
        ECOLowSet = DataRecivedLPSString(31).ToString("x1") 'show only Z


        Dim TPS_CutOffSpeed, PTOSwitches, MaxOutput, ECOSpeeder As String
        Dim Inputs_0xB0, Inputs_0xDE, TPS_Low, TPS_High As String
        Dim MaxKmhSwitches As String

        Response = DataRecivedLPSString(32).ToString("x1")
        MaxKmhSwitches = (DataRecivedLPSString(34))
        Inputs_0xB0 = (DataRecivedLPSString(79))


        TPS_High = DataRecivedLPSString(63).ToString("x1")
        ' Low half of the 16-bit value whose high half is byte 17, used for maxIdleTorque.
        TPS_Low = DataRecivedLPSString(64).ToString("x2")

        Response = DataRecivedLPSString(32).ToString("x2")
        PTOSwitches = DataRecivedLPSString(33).ToString("x2")



        Dim MaxStopRPM, ECOSpeederAux1 As String
        Dim MaxOutputAux1, ECOSpeederAux2, MaxOutputAux2, Delay, PtoPWM As String
        Dim LoadMax As String
        Dim Cancel As String
        Dim Accelerate As String
        Dim TempSpeedsetAux1 As String
        Dim PTO1 As String
        Dim PTO2 As String
        Dim PTO3 As String
        Dim PTO4 As String
        Dim PTO5 As String
        Dim PTO6 As String
        Dim PTO7 As String
        Dim PTO8 As String
        Dim TEMPA As String
        Dim TEMPB As String
        Dim TEMPC As String
        Dim TEMPD As String
        Dim MaxKmh2Switches, UserCode, OptionSwitches As String
        Dim RPMByte1, RPMByte2, RPMAux1Byte1, RPMAux1Byte2, RPMAux2Byte1, RPMAux2Byte2 As String
        Dim RPMOffsetByte1, RPMOffsetByte2, PtoRPMByte1, PtoRPMByte2 As String

        MaxKmh2Switches = (DataRecivedLPSString(88))
        UserCode = (DataRecivedLPSString(95))
        MaxStopRPM = DataRecivedLPSString(110).ToString("x2")
        RPMByte1 = DataRecivedLPSString(117).ToString("x2")
        RPMByte2 = DataRecivedLPSString(118).ToString("x2")
        MaxOutput = (DataRecivedLPSString(119))
        ECOSpeeder = (DataRecivedLPSString(120))
        TempSpeedsetAux1 = (DataRecivedLPSString(121))
        LoadMax = (DataRecivedLPSString(122))
        TPS_CutOffSpeed = (DataRecivedLPSString(123))
        Inputs_0xDE = (DataRecivedLPSString(124))
        ' Byte 125 already had bits 6 and 7 flipped by the Xor 192 above, and that change stays in
        ' the shared array, so decoding the same buffer twice flips them back.
        OptionSwitches = (DataRecivedLPSString(125))
        RPMAux1Byte1 = DataRecivedLPSString(126).ToString("x2")
        RPMAux1Byte2 = DataRecivedLPSString(127).ToString("x2")
        MaxOutputAux1 = (DataRecivedLPSString(128))
        ECOSpeederAux1 = (DataRecivedLPSString(129))
        RPMAux2Byte1 = DataRecivedLPSString(130).ToString("x2")
        RPMAux2Byte2 = DataRecivedLPSString(131).ToString("x2")
        MaxOutputAux2 = (DataRecivedLPSString(132))
        ECOSpeederAux2 = (DataRecivedLPSString(133))
        Delay = (DataRecivedLPSString(134))
        RPMOffsetByte1 = DataRecivedLPSString(135).ToString("x2")
        RPMOffsetByte2 = DataRecivedLPSString(136).ToString("x2")
        Cancel = (DataRecivedLPSString(137))
        Accelerate = (DataRecivedLPSString(138))
        PtoPWM = (DataRecivedLPSString(139))
        PtoRPMByte1 = DataRecivedLPSString(140).ToString("x2")
        PtoRPMByte2 = DataRecivedLPSString(141).ToString("x2")
        PTO1 = (DataRecivedLPSString(142))
        PTO2 = (DataRecivedLPSString(143))
        PTO3 = (DataRecivedLPSString(144))
        PTO4 = (DataRecivedLPSString(145))
        PTO5 = (DataRecivedLPSString(146))
        PTO6 = (DataRecivedLPSString(147))
        PTO7 = (DataRecivedLPSString(148))
        PTO8 = (DataRecivedLPSString(149))
        TEMPA = (DataRecivedLPSString(150))
        TEMPB = (DataRecivedLPSString(151))
        TEMPC = (DataRecivedLPSString(152))
        TEMPD = (DataRecivedLPSString(153))

#End Region

        'GET RPM FROM SERIAL 30/11/2021
        txtRpm.Text = Data.getRPM(RPMByte1, RPMByte2)
        txtRpmAux1.Text = Data.getRPM(RPMAux1Byte1, RPMAux1Byte2)
        txtRpmAux2.Text = Data.getRPM(RPMAux2Byte1, RPMAux2Byte2)
        txtRPMOffset.Text = Data.getRPM(RPMOffsetByte1, RPMOffsetByte2)
        txtPtoRpm.Text = Data.getRPM(PtoRPMByte1, PtoRPMByte2)

        'new solution to get max output
        Dim maxIdleTorque As Double
        ' Bytes 17 and 64 form one 16-bit count, scaled by 0.00122 and rounded to two decimals;
        ' e.g. 0x0F and 0xA0 give 0x0FA0 = 4000, and 4000 × 0.00122 = 4.88.
        maxIdleTorque = Math.Round(CInt("&H" & LowIdleSpeed & TPS_Low) * (0.00122), 2)

#Region "Tje Change"
        ' Divides that by one percent of the same scaling applied to bytes 13 and 14, then rounds
        ' up; e.g. 0x2710 = 10000 gives 12.2, one percent is 0.122, and 4.88 / 0.122 = 40. Bytes
        ' 13 and 14 both zero make the divisor zero.
        MinProcent = Math.Ceiling(maxIdleTorque / (Math.Round(CInt("&H" & OverrunInterval & RampRate) * (0.00122), 2) / 100.0))

#End Region

        txtMaxOutput.Text = Data.ECOOutput(MaxOutput)

        txtECOSpeeder.Text = Data.ECOOutput(ECOSpeeder)
        txtMaxOutputAux1.Text = Data.ECOOutput(MaxOutputAux1)
        txtECOSpeederAux1.Text = Data.ECOOutput(ECOSpeederAux1)

        txtMaxOutputAux2.Text = Data.ECOOutput(MaxOutputAux2)
        txtECOSpeederAux2.Text = Data.ECOOutput(ECOSpeederAux2)


        txtDelay.Text = Delay


        txtStartupCancel.Text = Cancel
        txtStartupAcc.Text = Accelerate


        ' A displayed value above 101 is replaced by 0; Val reads only a leading number, so text
        ' that does not start with one counts as 0 and is kept.
        If Val(txtMaxOutputAux1.Text) > 101 Then
            txtMaxOutputAux1.Text = 0
        End If
        If Val(txtECOSpeederAux1.Text) > 101 Then
            txtECOSpeederAux1.Text = 0
        End If
        If Val(txtMaxOutputAux2.Text) > 101 Then
            txtMaxOutputAux2.Text = 0
        End If
        If Val(txtECOSpeederAux2.Text) > 101 Then
            txtECOSpeederAux2.Text = 0
        End If

        'Load engine speed
        txtEngineLoadMin.Text = Math.Round(TempSpeedsetAux1 / 2.55, 0)


        ' Scales a raw 0–255 value to 0–100, as the line above does for byte 121: 255 / 2.55 =
        ' 100, 128 / 2.55 ≈ 50.2 gives 50. Math.Round rounds exact halves to even.
        txtEngineLoadMax.Text = Math.Round(LoadMax / 2.55, 0)

        'CutOffSpeed
        txtCutOffSpeed.Text = TPS_CutOffSpeed


        ' Masking one bit and shifting it down yields 0 or 1, which converts to False or True;
        ' byte 34 bit 4 drives chkMaxKmh1 and byte 88 bit 6 drives chkMaxKmh2.
        chkMaxKmh1.Checked = (((MaxKmhSwitches) And &H10) >> 4)
        chkMaxKmh2.Checked = (((MaxKmh2Switches) And &H40) >> 6)
        ' Bits 0 to 5 of byte 125 drive six option boxes in order; bits 6 and 7, the ones flipped
        ' by the Xor, are not shown.
        chkActivateAux1.Checked = (((OptionSwitches) And &H1) >> 0)
        chkActivateAux2.Checked = (((OptionSwitches) And &H2) >> 1)
        chkAutGear.Checked = (((OptionSwitches) And &H4) >> 2)
        chkDelay.Checked = (((OptionSwitches) And &H8) >> 3)
        chkStartup.Checked = (((OptionSwitches) And &H10) >> 4)
        chkJ1939.Checked = (((OptionSwitches) And &H20) >> 5)


        ' Both branches overwrite the text set earlier for txtCutOffSpeed and txtStartupCancel.
        ' With chkUnits ticked, speeds are multiplied by 0.6214 and rounded, e.g. byte 32 = 0x50 =
        ' 80 gives 49.7, shown as 50; otherwise the raw values are shown.
        If chkUnits.Checked = True Then
            'kmh1
            txtMaxKmh1.Text = Math.Round((CInt("&H" & Response)) * 0.6214)
            'kmh2
            txtMaxKmh2.Text = Math.Round(CInt("&H" & MaxStopRPM) * 0.6214)

            ' preset speed overwrites
            txtCutOffSpeed.Text = Math.Round(TPS_CutOffSpeed * 0.6214)

            txtStartupCancel.Text = Math.Round(Cancel * 0.6214)


        Else
            'kmh1
            txtMaxKmh1.Text = CInt("&H" & Response)
            'kmh2
            txtMaxKmh2.Text = CInt("&H" & MaxStopRPM)

            ' preset speed overwrites
            txtCutOffSpeed.Text = TPS_CutOffSpeed

            txtStartupCancel.Text = Cancel


        End If

        'value -2147483648 For Unknown value.this value only when controller unconnected.
        If ModeSwitches > 0 Then
            ' The high nibble becomes the unit ID and the low nibble the software version; e.g.
            ' 0x23 = 35 shows ID 2 and version 3. Zero leaves both labels as they were.
            lblUnitIDResult.Text = (ModeSwitches And &HF0) >> 4
            lblSoftwareVersionResult.Text = (ModeSwitches) And &HF
        End If


        'UNIT ID AND SERVICE PARTNO.

        Dim vehicleType As String

        ' Joins the hex text of bytes 29, 30, 31 and 63 and parses it; assigning the Integer to a
        ' String gives its decimal text. E.g. bytes 0, 0, 1, 2 give "&H0012" = 18.
        vehicleType = CInt("&H" & BandWidth & ECOHighSet & ECOLowSet & TPS_High)

        ' Left-pads to four characters, so 18 becomes "0018"; results of four or more digits pass
        ' unchanged.
        If vehicleType.Length = 1 Then
            vehicleType = "000" & vehicleType
        End If

        If vehicleType.Length = 2 Then
            vehicleType = "00" & vehicleType
        End If

        If vehicleType.Length = 3 Then
            vehicleType = "0" & vehicleType

        End If

        ' The part number is the decimal text of byte 95 followed by the padded code, e.g. 7 and
        ' "0018" give "70018".
        lblPartnumberResult.Text = UserCode & vehicleType

        'PTO SPEED PRESETS

        txtPto1.Text = PTO1
        txtPto2.Text = PTO2
        txtPto3.Text = PTO3
        txtPto4.Text = PTO4
        txtPto5.Text = PTO5
        txtPto6.Text = PTO6
        txtPto7.Text = PTO7
        txtPto8.Text = PTO8

        ' Bytes 150 to 153 are scaled by 0.016 and rounded, e.g. 250 gives 4.
        txtTPto1.Text = Math.Round(TEMPA * (0.016))
        txtTPto2.Text = Math.Round(TEMPB * (0.016))
        txtTPto3.Text = Math.Round(TEMPC * (0.016))
        txtTPto4.Text = Math.Round(TEMPD * (0.016))

        ' A set bit ticks its box and a clear bit unticks it, so no box keeps an earlier read's
        ' tick.
        ptoBit = ((PtoPWM) And &H1) >> 0

        ' Bit n of byte 139 (mask 2^n) maps to chkPto(n+1); e.g. 0x05 ticks chkPto1 and chkPto3
        ' and unticks the other six.
        If ptoBit = 1 Then
            chkPto1.Checked = True
        Else
            chkPto1.Checked = False
        End If

        ptoBit = ((PtoPWM) And &H2) >> 1

        If ptoBit = 1 Then
            chkPto2.Checked = True
        Else
            chkPto2.Checked = False
        End If

        ptoBit = ((PtoPWM) And &H4) >> 2

        If ptoBit = 1 Then
            chkPto3.Checked = True
        Else
            chkPto3.Checked = False
        End If

        ptoBit = ((PtoPWM) And &H8) >> 3

        If ptoBit = 1 Then
            chkPto4.Checked = True
        Else
            chkPto4.Checked = False
        End If
        ptoBit = ((PtoPWM) And &H10) >> 4

        If ptoBit = 1 Then
            chkPto5.Checked = True
        Else
            chkPto5.Checked = False
        End If
        ptoBit = ((PtoPWM) And &H20) >> 5

        If ptoBit = 1 Then
            chkPto6.Checked = True
        Else
            chkPto6.Checked = False
        End If
        ptoBit = ((PtoPWM) And &H40) >> 6
        If ptoBit = 1 Then
            chkPto7.Checked = True
        Else
            chkPto7.Checked = False
        End If

        ptoBit = ((PtoPWM) And &H80) >> 7
        If ptoBit = 1 Then
            chkPto8.Checked = True
        Else
            chkPto8.Checked = False
        End If

        ' Only a value with exactly one bit set selects an item, at the bit's position (1 gives 0,
        ' 128 gives 7); 0 or a value with several bits leaves the previous selection in place.
        Select Case Inputs_0xB0
            Case 1
                cmb_0xB0.SelectedIndex = 0
            Case 2
                cmb_0xB0.SelectedIndex = 1
            Case 4
                cmb_0xB0.SelectedIndex = 2
            Case 8
                cmb_0xB0.SelectedIndex = 3
            Case 16
                cmb_0xB0.SelectedIndex = 4
            Case 32
                cmb_0xB0.SelectedIndex = 5
            Case 64
                cmb_0xB0.SelectedIndex = 6
            Case 128
                cmb_0xB0.SelectedIndex = 7

        End Select

        ' Here 0 has its own item at index 0, so single bit k selects index k + 1; e.g. 8 selects
        ' index 4. Other values leave the selection unchanged.
        Select Case Inputs_0xDE
            Case 0
                cmb_0xDE.SelectedIndex = 0
            Case 1
                cmb_0xDE.SelectedIndex = 1
            Case 2
                cmb_0xDE.SelectedIndex = 2
            Case 4
                cmb_0xDE.SelectedIndex = 3
            Case 8
                cmb_0xDE.SelectedIndex = 4
            Case 16
                cmb_0xDE.SelectedIndex = 5
            Case 32
                cmb_0xDE.SelectedIndex = 6
            Case 64
                cmb_0xDE.SelectedIndex = 7
            Case 128
                cmb_0xDE.SelectedIndex = 8

        End Select


        ' ValidateChildren raises Validating on the child controls, so the newly set values pass
        ' through their validation handlers before checkForm runs.
        ValidateChildren()
        checkForm()

        SaveFileAsToolStripMenuItem.Enabled = True

        ' Saving is enabled unconditionally; Send only when isconnected is set.
        If isconnected = True Then
            SendDataToolStripMenuItem.Enabled = True
        End If

        chkECOActivateForm.Enabled = True

        chkPTOActivateForm.Enabled = True
    End Sub


    Private Sub ConnectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConnectToolStripMenuItem.Click
        openComPort()
    End Sub

    ''' <summary>
    ''' The baud rate comes from the Settings registry value, which TimerRX_Tick writes back after a
    ''' successful handshake. The key must already exist: OpenSubKey returns Nothing for a missing
    ''' key, and this read happens before the Try.
    ''' </summary>
    Private Sub openComPort()
        Dim selectedItem As String
        Dim comPort As String

        selectedItem = ComPortToolStripComboBox.SelectedItem
        Dim k As RegistryKey
        'handle settings the baudrate 
        Dim value As String
        Dim REGbaudrate As String
        k = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", False)
        value = k.GetValue("Settings")
        k.Close()
        REGbaudrate = value
        comPort = ""

        If AutomaticComPortDetectionToolStripMenuItem.CheckState = CheckState.Checked Then

            ' With automatic detection the port name is the text inside parentheses of the
            ' selected item, e.g. "USB Serial Port (COM3)" gives "COM3"; with several pairs the
            ' last one wins.
            For Each m As Match In Regex.Matches(selectedItem, "\((.*?)\)")
                comPort = m.Groups(1).Value

            Next

            ' No match shows a Danish message for the da and da-DK UI cultures, an English one
            ' otherwise, and then falls back to COM1.
            If comPort = "" Then
                Select Case Thread.CurrentThread.CurrentUICulture.Name
                    Case "da"
                        MsgBox("Kan ikke finde Comport", MsgBoxStyle.Critical, "Advarsel")
                    Case "da-DK"
                        MsgBox("Kan ikke finde Comport", MsgBoxStyle.Critical, "Advarsel")

                    Case Else
                        MsgBox("Comport detection error", MsgBoxStyle.Critical, "WARNING")
                End Select

                comPort = "COM1"

            End If
        Else

            comPort = ComPortToolStripComboBox.SelectedItem

        End If

        Try
            ' Connect is disabled before opening so a second attempt cannot start; the Catch and
            ' the TimerRX timeout enable it again.
            ConnectToolStripMenuItem.Enabled = False


            ' A non-numeric registry value makes this assignment throw, which the Catch handles
            ' like a failed open.
            SerialPort.BaudRate = REGbaudrate
            SerialPort.PortName = comPort

            SerialPort.Open()


            ' WriteLine appends the port's NewLine; TimerRX treats "lppp" as the answer to this
            ' request.
            SerialPort.WriteLine("ECO1")

        Catch ex As Exception

            Select Case Thread.CurrentThread.CurrentUICulture.Name
                Case "da"

                    MsgBox("Kan ikke åbne comport", MsgBoxStyle.Critical, "Fejl")

                Case "da-DK"
                    MsgBox("Kan ikke åbne comport", MsgBoxStyle.Critical, "Fejl")
                Case Else
                    MsgBox("Cannot open comport", MsgBoxStyle.Critical, "Error")
            End Select
            SerialPort.Close()
            ConnectToolStripMenuItem.Enabled = True
            isconnected = False
            Exit Sub

        End Try

        ' With the port open, TimerRX takes over to wait for the reply; isconnected is set before
        ' any reply has arrived.
        ToolStripProgressBar.Visible = True
        ToolStripProgressBar.Value = 33
        TimerRX.Enabled = True

        isconnected = True

    End Sub

    ''' <summary>
    ''' Opened writable because a successful handshake stores the baud rate back into this key.
    ''' </summary>
    Private Sub TimerRX_Tick(sender As Object, e As EventArgs) Handles TimerRX.Tick
        Dim REGbaudrate As String
        Dim k As RegistryKey
        k = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)


        ' The count is reset on timeout and after a successful handshake, so every connect gets
        ' five ticks.
        EnableCounter = EnableCounter + 1
        ' The counter rises before the check, so the reply is looked for on ticks one to four and
        ' the fifth tick gives up without reading.
        If EnableCounter = 5 Then
            TimerRX.Enabled = False

            Select Case Thread.CurrentThread.CurrentUICulture.Name
                Case "da"
                    MsgBox("Kan ikke etablere forbindelse til enheden. Kontroller venligst forbindelsen til enheden.", MsgBoxStyle.Exclamation, "Advarsel")
                Case "da-DK"
                    MsgBox("Kan ikke etablere forbindelse til enheden. Kontroller venligst forbindelsen til enheden.", MsgBoxStyle.Exclamation, "Advarsel")
                Case Else
                    MsgBox("Can not establish connection to the unit. Please check the connection to the unit.", MsgBoxStyle.Exclamation, "Warning")
            End Select

            EnableCounter = 0
            ToolStripProgressBar.Value = 0
            ToolStripProgressBar.Visible = False
            ConnectToolStripMenuItem.Enabled = True

            ' Timeout closes the port and the key and returns the menu and progress bar to their
            ' state before connecting.
            SerialPort.Close()
            k.Close()
            Exit Sub

        End If


        ' ReadExisting empties the receive buffer. The reply counts only if the whole buffer
        ' equals "lppp" at this tick, so a reply split across ticks or with extra bytes is missed.
        ' Mono's ReadExisting waits for a byte when none is buffered, so it is only asked then.
        If SerialPort.BytesToRead > 0 AndAlso SerialPort.ReadExisting = "lppp" Then
            ' Stores the baud rate that worked, so the next openComPort reads it from Settings.
            REGbaudrate = SerialPort.BaudRate
            k.SetValue("Settings", REGbaudrate)
            TimerRX.Enabled = False
            EnableCounter = 0

            ' RX is sent after TimerRX is stopped, so the next step runs from TimerRXTX, one
            ' interval later.
            SerialPort.WriteLine("RX")
            ToolStripProgressBar.Value = 66
            TimerRXTX.Enabled = True

        End If
        k.Close()
    End Sub

    ''' <summary>
    ''' Disabling itself first makes this a one-shot: rxSub runs once per successful handshake, one
    ''' TimerRXTX interval after "RX" was sent.
    ''' </summary>
    Private Sub TimerRXTX_Tick(sender As Object, e As EventArgs) Handles TimerRXTX.Tick
        TimerRXTX.Enabled = False
        rxSub()
        ToolStripProgressBar.Value = 100
        ToolStripProgressBar.Visible = False

    End Sub

End Class
