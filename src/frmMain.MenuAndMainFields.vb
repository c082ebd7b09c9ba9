' Main-window handlers for startup, the menus, and the text boxes whose edits are encoded straight
' into the shared byte array DataRecivedLPSString at fixed indices. Load records the UI culture in
' sysLanguage, then resets the screen and connection flags before initReg and setLanguageCheck
' run. Menu handlers keep settings under HKCU\Software\LP\ECEDSM (AutComDect, Com, LastDir),
' rebuild the port list through getComPorts, and load, save or send configurations. The
' torque-percentage handlers derive their scale from bytes 13, 14, 17 and 64, so those must hold
' the unit's values before the percentages mean anything.
Imports System
Imports System.IO
Imports System.IO.Ports
Imports Microsoft
Imports System.Diagnostics.Process
Imports System.Threading.Thread
Imports Microsoft.Win32.Registry
Imports System.Management
Imports Microsoft.VisualBasic


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispose releases the form, and End then terminates the program outright instead of returning
    ''' to the message loop.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Dispose()
        End
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        tbMain.Visible = False

        ' sysLanguage is what SystemToolStripMenuItem_Click later hands back to ChangeLanguage;
        ' the open, save and send handlers also overwrite it with the current UI culture.
        sysLanguage = CurrentThread.CurrentUICulture.Name


        ' The screen and counters are reset before initReg reads settings, and the language menu
        ' checks are set last.
        initScreen()
        initReg()

        setLanguageCheck()
    End Sub

    Sub initScreen()
        VersionToolStripStatusLabel.Text = "Version 1.82 - Build 20012015"
        lblPartnumberResult.Text = ""
        lblUnitIDResult.Text = ""
        lblSoftwareVersionResult.Text = ""

        ToolStripProgressBar.Value = 0
        EnableCounter = 0
        ' isconnected starts False, so SendDataToolStripMenuItem_Click refuses to send until other
        ' code marks the unit connected.
        isconnected = False


    End Sub
    Private Sub AutomaticComPortDetectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticComPortDetectionToolStripMenuItem.Click
        Dim regKey As Microsoft.Win32.RegistryKey

        ' OpenSubKey returns Nothing when the key does not exist, so this and the other registry
        ' handlers need the key to be present already.
        regKey = CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)

        ' The two states are stored as the strings "0" and "1"; the indeterminate state writes
        ' nothing.
        If AutomaticComPortDetectionToolStripMenuItem.CheckState = CheckState.Unchecked Then
            regKey.SetValue("AutComDect", "0")
        End If
        If AutomaticComPortDetectionToolStripMenuItem.CheckState = CheckState.Checked Then
            regKey.SetValue("AutComDect", "1")
        End If
        regKey.Close()

        ' Connect is switched off before getComPorts rebuilds the port list for the newly chosen
        ' mode.
        ConnectToolStripMenuItem.Enabled = False

        getComPorts()

    End Sub

    Private Sub ComPortToolStripComboBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComPortToolStripComboBox.LostFocus, ComPortToolStripComboBox.DropDownClosed
        ' In automatic mode a manual port choice is not saved, and with no port chosen there is
        ' nothing to save.
        If AutomaticComPortDetectionToolStripMenuItem.CheckState = CheckState.Checked OrElse ComPortToolStripComboBox.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Dim comStr As String
        Dim regKey As Microsoft.Win32.RegistryKey

        ' The selected item is saved as text under "Com", whichever of LostFocus or DropDownClosed
        ' fires.
        comStr = CStr(ComPortToolStripComboBox.SelectedItem)

        regKey = CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)

        regKey.SetValue("Com", comStr)
        regKey.Close()

    End Sub

    Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog()

        Dim fInfo As FileInfo

        Dim lastDir As String = ""

        Dim regKey As Microsoft.Win32.RegistryKey

        regKey = CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)
        ' If LastDir has never been written, the empty default from lastDir is used as the
        ' starting folder.
        lastDir = CStr(regKey.GetValue("LastDir", lastDir))
        regKey.Close()

        sysLanguage = CurrentThread.CurrentUICulture.Name

        ofd.InitialDirectory = lastDir


        ' Only the exact name "da-DK" gets the Danish filter text; plain "da" falls to the English
        ' one, unlike the send warning.
        If sysLanguage = "da-DK" Then
            ofd.Filter = "Eco Drive filer (*.eco)|*.eco"
        Else
            ofd.Filter = "Eco Drive files (*.eco)|*.eco"
        End If
        ofd.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog; the folder
        ' is remembered through LastDir instead.
        ofd.RestoreDirectory = True

        If (ofd.ShowDialog() = DialogResult.OK) Then
            Try
                ' LastDir is updated only after getConfigFile succeeds; an exception from loading
                ' or from the registry ends in the message box and leaves LastDir as it was.
                getConfigFile(ofd.FileName)

                fInfo = My.Computer.FileSystem.GetFileInfo(ofd.FileName)

                regKey = CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)
                regKey.SetValue("LastDir", fInfo.DirectoryName)
                regKey.Close()
            Catch ex As Exception
                MessageBox.Show("Cannot read file from disk. " & "Original error: " & ex.Message)
            Finally
            End Try
        End If

    End Sub

    Private Sub SendDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendDataToolStripMenuItem.Click
        sysLanguage = CurrentThread.CurrentUICulture.Name

        ' Or evaluates both operands, so allowProgramming is always called; sending goes ahead
        ' only when it returns True and isconnected is True.
        If allowProgramming() = False Or isconnected = False Then

            ' The culture is checked again here: "da" and "da-DK" share the Danish text, and every
            ' other culture, German included, gets English.
            Select Case CurrentThread.CurrentUICulture.Name
                Case "da"
                    MsgBox("Der kan ikke sendes før der er indlæst en ECO fil," + vbCr + "og der er modtaget data fra ECO enheden.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Advarsel")

                Case "da-DK"
                    MsgBox("Der kan ikke sendes før der er indlæst en ECO fil," + vbCr + "og der er modtaget data fra ECO enheden.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Advarsel")

                Case Else
                    MsgBox("It is not possible to send before a ECO file is read," + vbCr + "and data from the unit is received.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Warning")

            End Select

            Exit Sub
        End If

        ' Both controls are disabled before txSub starts, so a second send cannot be started from
        ' here; nothing in this handler re-enables them.
        SendDataToolStripMenuItem.Enabled = False
        chkECOActivateForm.Enabled = False

        txSub()
    End Sub

    Private Sub DanishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DanishToolStripMenuItem.Click
        ' Each language item calls getComPorts after ChangeLanguage, so the port list is rebuilt
        ' under the new language.
        ChangeLanguage("da-DK")
        getComPorts()
    End Sub

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        ChangeLanguage("en-US")
        getComPorts()
    End Sub

    Private Sub DeutschToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeutschToolStripMenuItem.Click
        ChangeLanguage("de-DE")
        getComPorts()
    End Sub

    Private Sub SystemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemToolStripMenuItem.Click

        ' Restores the culture captured in sysLanguage, then sets the System check before
        ' setLanguageCheck updates the menu marks.
        ChangeLanguage(sysLanguage)
        getComPorts()
        SystemToolStripMenuItem.Checked = True
        setLanguageCheck()
    End Sub

    Private Sub SaveFileAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFileAsToolStripMenuItem.Click
        Dim sfd As New SaveFileDialog()

        Dim lastDir As String = ""

        Dim regKey As Microsoft.Win32.RegistryKey


        sysLanguage = CurrentThread.CurrentUICulture.Name

        regKey = CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)
        lastDir = CStr(regKey.GetValue("LastDir", lastDir))
        regKey.Close()

        sfd.InitialDirectory = lastDir

        If sysLanguage = "da-DK" Then
            sfd.Filter = "Eco Drive filer (*.eco)|*.eco"
        Else
            sfd.Filter = "Eco Drive files (*.eco)|*.eco"
        End If


        sfd.FilterIndex = 2
        ' Unlike the open dialog, the current directory is left wherever the user browsed, and
        ' LastDir is not updated on save.
        sfd.RestoreDirectory = False

        If sfd.ShowDialog() = DialogResult.OK Then
            ' saveConfigFile is called without a Try, so its exceptions are not caught in this
            ' handler.
            saveConfigFile(sfd.FileName)
        End If
    End Sub

    Private Sub txtRpm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPtoRpm.TextChanged, txtRPMOffset.TextChanged, txtRpmAux1.TextChanged, txtRpmAux2.TextChanged, txtRpm.TextChanged
        Dim tmpValue As Integer = 0
        Dim sHexVal As String = "0"


        Try
            ' The unit takes engine speed in quarter-rpm steps as a 16-bit value, high byte first.
            ' Example: 1500 rpm gives 6000 = "1770", stored as 0x17 then 0x70. Val reads
            ' non-numeric text as 0. If the conversion throws, as it does for an rpm outside 0 to
            ' 16383, which does not fit in 16 bits, the sub exits and all stored bytes stay as
            ' they were.
            tmpValue = CInt(Val(sender.Text) * 4)
            ' "x4" always gives four lowercase hex digits, so the first two characters are the
            ' high byte and the last two the low byte.
            sHexVal = CUShort(tmpValue).ToString("x4")


        Catch ex As Exception

            Exit Sub
        End Try


        ' Each of the five fields owns one high/low index pair: 117/118, 126/127, 130/131, 135/136
        ' and 140/141.
        If sender Is txtRpm Then
            DataRecivedLPSString(117) = CInt("&H" + sHexVal.Substring(0, 2))
            DataRecivedLPSString(118) = CInt("&H" + sHexVal.Substring(2))
        End If

        If sender Is txtRpmAux1 Then
            DataRecivedLPSString(126) = CInt("&H" + sHexVal.Substring(0, 2))
            DataRecivedLPSString(127) = CInt("&H" + sHexVal.Substring(2))
        End If

        If sender Is txtRpmAux2 Then
            DataRecivedLPSString(130) = CInt("&H" + sHexVal.Substring(0, 2))
            DataRecivedLPSString(131) = CInt("&H" + sHexVal.Substring(2))
        End If

        If sender Is txtRPMOffset Then
            DataRecivedLPSString(135) = CInt("&H" + sHexVal.Substring(0, 2))
            DataRecivedLPSString(136) = CInt("&H" + sHexVal.Substring(2))
        End If

        If sender Is txtPtoRpm Then
            DataRecivedLPSString(140) = CInt("&H" + sHexVal.Substring(0, 2))
            DataRecivedLPSString(141) = CInt("&H" + sHexVal.Substring(2))
        End If
    End Sub

    Private Sub txtMaxOutput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxOutput.TextChanged, txtMaxOutputAux1.TextChanged, txtMaxOutputAux2.TextChanged
        Dim maxTorque As Double
        Dim maxIdleTorque As Double
        Dim tmpDouble As Double = 0
        Dim tmpVal As Byte = 0

        Try
            ' Maximum torque is the 16-bit value from bytes 13 (high) and 14 (low) times 0.00122,
            ' rounded to two decimals; idle torque uses bytes 17 and 64 the same way.
            maxTorque = Convert.ToDouble(Decimal.Round(CDec(CInt("&H" + DataRecivedLPSString(13).ToString("x2") + DataRecivedLPSString(14).ToString("x2")) * 0.00122), 2, MidpointRounding.AwayFromZero))
            maxIdleTorque = Convert.ToDouble(Decimal.Round(CDec(CInt("&H" + DataRecivedLPSString(17).ToString("x2") + DataRecivedLPSString(64).ToString("x2")) * 0.00122), 2, MidpointRounding.AwayFromZero))

            ' The percentage interpolates linearly: 0 gives idle torque and 100 gives maximum
            ' torque; Val turns empty or non-numeric text into 0%, that is, idle torque.
            tmpDouble = (((maxTorque - maxIdleTorque) / 100.0) * Val(sender.Text)) + maxIdleTorque

            ' Example: bytes 0x0C,0x00 give 3.75 and 0x04,0x00 give 1.25; at 50% that is 2.5, and
            ' 2.5 / 0.0195 = 128.2, truncated to 128. A result outside 0 to 255 overflows tmpVal,
            ' and the empty Catch leaves the stored byte unchanged.
            tmpVal = CInt(Int(tmpDouble / 0.0195)) 'change of unit

            If sender Is txtMaxOutput Then
                DataRecivedLPSString(119) = tmpVal
            End If

            If sender Is txtMaxOutputAux1 Then
                DataRecivedLPSString(128) = tmpVal
            End If

            If sender Is txtMaxOutputAux2 Then
                DataRecivedLPSString(132) = tmpVal
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtECOSpeeder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtECOSpeeder.TextChanged, txtECOSpeederAux1.TextChanged, txtECOSpeederAux2.TextChanged
        Dim maxTorque As Double
        Dim maxIdleTorque As Double
        Dim tmpDouble As Double = 0
        Dim tmpVal As Byte = 0

        Try
            maxTorque = Convert.ToDouble(Decimal.Round(CDec(CInt("&H" + DataRecivedLPSString(13).ToString("x2") + DataRecivedLPSString(14).ToString("x2")) * 0.00122), 2, MidpointRounding.AwayFromZero))
            maxIdleTorque = Convert.ToDouble(Decimal.Round(CDec(CInt("&H" + DataRecivedLPSString(17).ToString("x2") + DataRecivedLPSString(64).ToString("x2")) * 0.00122), 2, MidpointRounding.AwayFromZero))

            ' Same scaling as the max-output handler, but CDbl throws on empty or non-numeric
            ' text, so clearing the field leaves the stored byte as it was rather than storing
            ' idle torque.
            tmpDouble = (((maxTorque - maxIdleTorque) / 100.0) * CDbl(sender.Text)) + maxIdleTorque


            ' Truncated with Int, so 128.9 still stores 128.
            tmpVal = CInt(Int(tmpDouble / 0.0195)) 'change of unit

            If sender Is txtECOSpeeder Then
                DataRecivedLPSString(120) = tmpVal
            End If

            If sender Is txtECOSpeederAux1 Then
                DataRecivedLPSString(129) = tmpVal
            End If

            If sender Is txtECOSpeederAux2 Then
                DataRecivedLPSString(133) = tmpVal
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEngineLoadMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEngineLoadMin.TextChanged, txtEngineLoadMax.TextChanged
        Try
            If sender Is txtEngineLoadMin Then
                ' The percentage is scaled to 0 to 255: 100 gives 255, and 50 gives 127.5, which
                ' Math.Round's default round-half-to-even rule turns into 128.
                DataRecivedLPSString(121) = CInt(Math.Round((Val(sender.Text) * 2.55), 0))
            End If

            If sender Is txtEngineLoadMax Then
                DataRecivedLPSString(122) = CInt(Math.Round((Val(sender.Text) * 2.55), 0))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCutOffSpeed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCutOffSpeed.TextChanged
        Try
            ' When chkUnits is checked, the entry is multiplied by 1.609 to turn miles into
            ' kilometres per hour before storing; for example 50 becomes 80.45, which CInt stores
            ' as 80.
            If chkUnits.Checked = True Then
                DataRecivedLPSString(123) = CInt(Val(txtCutOffSpeed.Text) * 1.609)
            Else
                DataRecivedLPSString(123) = CInt(Val(txtCutOffSpeed.Text))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtMaxKmh1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxKmh2.TextChanged, txtMaxKmh1.TextChanged
        ' Both speed limits follow the cut-off speed's rule: txtMaxKmh1 writes index 32 and
        ' txtMaxKmh2 writes index 110.
        If sender Is txtMaxKmh1 Then
            Try

                If chkUnits.Checked = True Then
                    ' The conversion uses chkUnits as it is at the moment of typing; toggling
                    ' chkUnits does not re-run this handler.
                    DataRecivedLPSString(32) = CInt(Val(txtMaxKmh1.Text) * 1.609)
                Else
                    DataRecivedLPSString(32) = CInt(Val(txtMaxKmh1.Text))
                End If

            Catch ex As Exception

            End Try
        End If

        If sender Is txtMaxKmh2 Then
            Try

                If chkUnits.Checked = True Then
                    DataRecivedLPSString(110) = CInt(Val(txtMaxKmh2.Text) * 1.609)
                Else
                    DataRecivedLPSString(110) = CInt(Val(txtMaxKmh2.Text))
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

#Region "PowerTakeOff"
#End Region

End Class
