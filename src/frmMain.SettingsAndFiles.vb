' Keeps the form's settings in the current user's registry key Software\LP\ECEDSM, fills the
' serial port list, switches the UI language and unit system, and moves configuration between INI
' files and the shared DataRecivedLPSString array. initReg creates the key with defaults on first
' run. It must come before getComPorts, getDefaultSettings, setLanguageCheck and the checkbox
' handlers, which open the key and use it without checking that it exists. getConfigFile fills the
' array and text boxes from a file and saveConfigFile writes them back. The checkbox and combo box
' handlers edit single bits or bytes of the same array in between.
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Threading
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Management
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the port combo box in one of two ways. With automatic detection on, it lists WMI Plug
    ''' and Play device names that mention a port and preselects a USB one. With it off, it lists
    ''' the bare names from SerialPort.GetPortNames and restores the port saved in the registry.
    ''' Code reading SelectedItem therefore sees a device display name in one mode and a plain port
    ''' name in the other.
    ''' </summary>
    Sub getComPorts()

        ComPortToolStripComboBox.Items.Clear()
        If Me.AutomaticComPortDetectionToolStripMenuItem.CheckState = CheckState.Checked Then

            Dim portCount As Integer
            portCount = 0
            Try

                Dim deviceList As System.Management.ManagementObjectSearcher
                deviceList = _
                    New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_PnPEntity")
                Dim device As System.Management.ManagementObject
                For Each device In deviceList.Get

                    Try
                        ' String.Contains is case-sensitive. Under Mono the port names are device
                        ' paths such as /dev/ttyUSB0, not COMn. A device with no Name throws here
                        ' and the empty Catch skips it.
                        If device("Name").Contains("COM") Or device("Name").Contains("/dev/tty") Then
                            ComPortToolStripComboBox.Items.Add(device("Name"))
                            portCount = portCount + 1
                        End If

                    Catch ex As Exception
                    End Try

                Next

                ' When no device matched, this warns and returns before the USB selection below,
                ' leaving ConnectToolStripMenuItem as it was. The Danish text is used for "da" and
                ' "da-DK" only.
                If portCount = 0 Then
                    sysLanguage = Thread.CurrentThread.CurrentUICulture.Name
                    If sysLanguage = "da" Then
                        MsgBox("Der er ikke fundet nogle COM porte.", MsgBoxStyle.Exclamation, "Advarsel")
                    ElseIf sysLanguage = "da-DK" Then
                        MsgBox("Der er ikke fundet nogle COM porte.", MsgBoxStyle.Exclamation, "Advarsel")
                    Else
                        MsgBox("No COM port found.", MsgBoxStyle.Exclamation, "Warning")
                    End If

                    Exit Sub

                End If

            Catch e As Management.ManagementException
                MsgBox("An error occurred while querying for WMI data: " & e.Message, MsgBoxStyle.Critical, "Error")
            End Try

            Dim index As Integer
            ' Every item containing "USB" is selected in turn, so when several match, the last one
            ' in the list stays selected. For example, items "USB A (COM3)", "Other (COM4)" and
            ' "USB B (COM5)" end with the third selected.
            For index = 0 To ComPortToolStripComboBox.Items.Count - 1
                If ComPortToolStripComboBox.Items(index).contains("USB") Then
                    ComPortToolStripComboBox.SelectedItem = ComPortToolStripComboBox.Items.Item(index)
                    ConnectToolStripMenuItem.Enabled = True
                End If
            Next

            ' No selection (Nothing) compares equal to "" in this comparison, so this branch runs
            ' whenever no USB device was found.
            If ComPortToolStripComboBox.SelectedItem = "" Then
                sysLanguage = Thread.CurrentThread.CurrentUICulture.Name

                If sysLanguage = "da" Then
                    MsgBox("Der er ikke fundet nogle USB COM porte.", MsgBoxStyle.Exclamation, "Advarsel")
                ElseIf sysLanguage = "da-DK" Then
                    MsgBox("Der er ikke fundet nogle USB COM porte.", MsgBoxStyle.Exclamation, "Advarsel")
                Else
                    MsgBox("No USB COM port found.", MsgBoxStyle.Exclamation, "Warning")
                End If

                ' The list is empty when the WMI query failed after it was cleared above.
                If ComPortToolStripComboBox.Items.Count > 0 Then
                    ComPortToolStripComboBox.SelectedIndex = 0
                End If

            End If
        Else

            Dim SetKey As RegistryKey
            SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", False)

            For Each sPort As String In SerialPort.GetPortNames()
                ComPortToolStripComboBox.Items.Add(sPort)
            Next

            ' initReg and ComPortToolStripComboBox_LostFocus write "Com". Mono's registry value
            ' names are case-sensitive, so it is read under that same name.
            ComPortToolStripComboBox.SelectedItem = SetKey.GetValue("Com")
            SetKey.Close()

            ' Falls back to the first port when the saved name selected nothing, e.g. a stored
            ' "COM1" on a machine that only lists COM3.
            If ComPortToolStripComboBox.SelectedItem = "" AndAlso ComPortToolStripComboBox.Items.Count > 0 Then
                ComPortToolStripComboBox.SelectedIndex = 0
            End If

            ConnectToolStripMenuItem.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Ensures both registry keys exist, seeding defaults on first run, then applies the stored
    ''' language. OpenSubKey returns Nothing for a missing key, so the GetValue calls below throw.
    ''' The Catch blocks are how a missing key is detected.
    ''' </summary>
    Sub initReg()

        Dim SetKey As RegistryKey
        Dim regValues As String

        SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP", False)

        Try
            regValues = SetKey.GetValue("Dummy")
        Catch ex As Exception
            ' Software is opened writable here, and the Close below closes whichever key SetKey
            ' holds at that point.
            SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software", True)
            SetKey.CreateSubKey("LP").Close()
        End Try

        SetKey.Close()
        SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)

        ' Defaults are written only when the ECEDSM key itself was missing. An existing key with
        ' some values absent keeps them absent, except Units, which is filled at the end.
        Try
            regValues = SetKey.GetValue("Company", "Contoso / Fabrikam A/S")
        Catch ex As Exception
            SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP", True)
            SetKey.CreateSubKey("ECEDSM").Close()
            SetKey.Close()
            SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)
            SetKey.SetValue("Company", "Contoso · Fabrikam A/S")
            SetKey.SetValue("Com", "COM1")
            SetKey.SetValue("AutComDect", "1")
            'Write default settings
            SetKey.SetValue("Settings", "9600")
            SetKey.SetValue("Language", "System")
            SetKey.SetValue("LastDir", "c:/")
            SetKey.SetValue("Units", "Metric")
        End Try

        ' Danish, English and German go through ChangeLanguage, which rebuilds the form and calls
        ' getDefaultSettings itself. System applies the settings to the existing controls. Any
        ' other stored value changes neither the language nor the controls.
        Select Case SetKey.GetValue("Language")
            Case "Danish"
                ChangeLanguage("da-DK")
            Case "English"
                ChangeLanguage("en-US")
            Case "German"
                ChangeLanguage("de-DE")
            Case "System"
                getDefaultSettings()
                SystemToolStripMenuItem.Checked = True

        End Select

        SetKey.Close()
        SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)

        ' A missing Units value reads as Nothing, which equals "" here, so it becomes Metric. This
        ' runs after the language step, so getDefaultSettings above still saw the value missing.
        If SetKey.GetValue("Units") = "" Then
            SetKey.SetValue("Units", "Metric")
        End If

        SetKey.Close()

    End Sub


    ''' <summary>
    ''' Runs on each timer tick until the port's output buffer is empty, so the port is never closed
    ''' while bytes are still queued for sending. Until then a tick does nothing visible.
    ''' </summary>
    Private Sub TimerClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerClose.Tick
        'Close serial port
        Dim popupSeconds As Integer
        Dim scriptShell = CreateObject("WScript.Shell")
        Dim message As String

        popupSeconds = 1

        ' Only "da-DK" gets the Danish message here, unlike getComPorts, which also accepts "da".
        sysLanguage = Thread.CurrentThread.CurrentUICulture.Name

        If sysLanguage = "da-DK" Then

            message = "ECO Drive programmeret."

        Else

            message = "ECO Drive programmed."

        End If
        If SerialPort.BytesToWrite = 0 Then
            TimerClose.Enabled = False
            SerialPort.Close()
            isconnected = False
            lblMaxOutputProcent.Visible = False
            lblMaxSpeederOutputProcent.Visible = False
            SendDataToolStripMenuItem.Enabled = False
            ' WScript.Shell Popup dismisses itself after popupSeconds seconds (here 1). Type 0
            ' shows only an OK button.
            scriptShell.Popup(message, popupSeconds, "Information", 0)
            ConnectToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Switches culture by rebuilding the whole form: every control is disposed and
    ''' InitializeComponent runs again, so the designer resources load for the new CurrentUICulture.
    ''' The culture must be set first, or the rebuilt controls would keep the old language. Values
    ''' shown in the old controls are lost. The new controls are filled by initScreen and
    ''' getDefaultSettings.
    ''' </summary>
    Private Sub ChangeLanguage(ByVal lang As String)

        Dim uiThread As Thread = Thread.CurrentThread
        uiThread.CurrentUICulture = New CultureInfo(lang)
        uiThread.CurrentCulture = New CultureInfo(lang)
        uiThread = Nothing

        'Remove all refrences to any contols.
        For Each oldControl As Control In Me.Controls.Cast(Of Control)().ToArray()
            oldControl.Dispose()
        Next
        Me.Controls.Clear()
        components.Dispose()
        InitializeComponent()

        ' setLanguageCheck runs on the freshly created menu items and stores the language that
        ' matches the new culture in the registry.
        setLanguageCheck()
        initScreen()
        getDefaultSettings()

        Try

            ' The rebuilt tab control has its second page again, so it is removed as in
            ' frmMain_Shown. The empty Catch covers a tab control with fewer than two pages.
            tbMain.Controls.Remove(tbMain.TabPages(1))
            tbMain.ItemSize = New Size(962, 20)
            tbMain.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies registry values onto the controls. Setting Checked on chkPCBVersion or chkUnits
    ''' raises their CheckedChanged handlers when the state actually changes. Those handlers write
    ''' the value back to the registry and, for chkUnits, convert the speed text boxes.
    ''' </summary>
    Sub getDefaultSettings()

        Dim SetKey As RegistryKey
        SetKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", False)

        'Set default autocomport detect
        If SetKey.GetValue("AutComDect", "1") = "0" Then
            AutomaticComPortDetectionToolStripMenuItem.CheckState = CheckState.Unchecked
        Else
            AutomaticComPortDetectionToolStripMenuItem.CheckState = CheckState.Checked
        End If

        ' Only the exact text "9600" checks the box. Any other stored value leaves it unchecked,
        ' and the handler then stores "2400" if the state changed.
        If SetKey.GetValue("Settings", "9600") = "9600" Then
            chkPCBVersion.Checked = True
        Else
            chkPCBVersion.Checked = False
        End If

        ' Any value other than "Metric", including a missing one, selects imperial.
        If SetKey.GetValue("Units") = "Metric" Then
            chkUnits.Checked = False
        Else
            chkUnits.Checked = True
        End If

        SetKey.Close()

    End Sub

    ''' <summary>
    ''' Syncs the four language menu items with the current culture and records the choice. When
    ''' System is checked it wins regardless of culture. Otherwise en-US maps to English, da or
    ''' da-DK to Danish, and de or de-DE to German. Any other culture changes no item and writes
    ''' nothing.
    ''' </summary>
    Private Sub setLanguageCheck()
        Dim key As RegistryKey
        key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)

        If SystemToolStripMenuItem.Checked = True Then
            EnglishToolStripMenuItem.Checked = False
            DanishToolStripMenuItem.Checked = False
            DeutschToolStripMenuItem.Checked = False
            SystemToolStripMenuItem.Checked = True
            key.SetValue("Language", "System")
        Else
            If Thread.CurrentThread.CurrentUICulture.Name = "en-US" Then
                EnglishToolStripMenuItem.Checked = True
                DanishToolStripMenuItem.Checked = False
                DeutschToolStripMenuItem.Checked = False
                SystemToolStripMenuItem.Checked = False
                key.SetValue("Language", "English")
            End If

            If Thread.CurrentThread.CurrentUICulture.Name = "da-DK" Or Thread.CurrentThread.CurrentUICulture.Name = "da" Then
                EnglishToolStripMenuItem.Checked = False
                DanishToolStripMenuItem.Checked = True
                DeutschToolStripMenuItem.Checked = False
                SystemToolStripMenuItem.Checked = False
                key.SetValue("Language", "Danish")
            End If
            If Thread.CurrentThread.CurrentUICulture.Name = "de-DE" Or Thread.CurrentThread.CurrentUICulture.Name = "de" Then
                EnglishToolStripMenuItem.Checked = False
                DanishToolStripMenuItem.Checked = False
                DeutschToolStripMenuItem.Checked = True
                SystemToolStripMenuItem.Checked = False
                key.SetValue("Language", "German")
            End If
        End If
        key.Close()

    End Sub

    Private Sub OpdaterComportListeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpdaterComportListeToolStripMenuItem.Click
        getComPorts()

    End Sub

    ''' <summary>
    ''' Stores the checkbox as the Settings value, checked as "9600" and unchecked as "2400",
    ''' matching how getDefaultSettings reads it back.
    ''' </summary>
    Private Sub chkPCBVersion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPCBVersion.CheckedChanged

        Dim key As RegistryKey
        key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)


        If chkPCBVersion.Checked Then
            key.SetValue("Settings", "9600")
        Else
            key.SetValue("Settings", "2400")
        End If
        key.Close()

    End Sub

    ''' <summary>
    ''' Converts the four speed fields between km/h and mph and swaps their captions. Val reads only
    ''' the leading number, so non-numeric text becomes 0. Rounding to whole numbers makes round
    ''' trips drift: 1 km/h gives 0.6214, rounded to 1 mph, which converts back to 1.609, rounded to
    ''' 2 km/h.
    ''' </summary>
    Private Sub chkUnits_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnits.CheckedChanged

        Dim key As RegistryKey
        key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM", True)


        If chkUnits.Checked Then

            key.SetValue("Units", "Imperial")

            'Convert to imperial - MPH

            txtMaxKmh1.Text = Math.Round(Val(txtMaxKmh1.Text) * 0.6214)
            txtMaxKmh2.Text = Math.Round(Val(txtMaxKmh2.Text) * 0.6214)
            txtCutOffSpeed.Text = Math.Round(Val(txtCutOffSpeed.Text) * 0.6214)
            txtStartupCancel.Text = Math.Round(Val(txtStartupCancel.Text) * 0.6214)

            ' The caption range uses the same factor: 255 km/h × 0.6214 = 158.5, shown as 158 mph.
            ' Only the exact names da-DK and de-DE get translated captions.
            If Thread.CurrentThread.CurrentUICulture.Name = "da-DK" Then

                chkMaxKmh1.Text = "Primær Max mph"
                chkMaxKmh2.Text = "Sekundær Max mph (Aktiveres via eksternt input)"
                lblCutOffSpeed.Text = "ECO deaktiverings hastighed (1 - 158 mph)"
                lblStartupCancel.Text = "Afbrydelse af igangsætning (1 - 158 mph)"

            ElseIf Thread.CurrentThread.CurrentUICulture.Name = "de-DE" Then

                chkMaxKmh1.Text = "Haupt V-max mph"
                chkMaxKmh2.Text = "Optional mph (durch externen Eingang ausgelöst)"
                lblCutOffSpeed.Text = "ECO Abregel Geschwindigkeit (1 - 158 mph)"
                lblStartupCancel.Text = "Autostart abbrechen (1 - 158 mph)"

            Else

                chkMaxKmh1.Text = "Main Max mph"
                chkMaxKmh2.Text = "Optional mph (Triggered by external input)"
                lblCutOffSpeed.Text = "ECO cut-off speed (1- 158 mph)"
                lblStartupCancel.Text = "Startup cancel (1 - 158 mph)"

            End If

        Else

            key.SetValue("Units", "Metric")

            'Convert to metric - km/h

            txtMaxKmh1.Text = Math.Round(Val(txtMaxKmh1.Text) * 1.609)
            txtMaxKmh2.Text = Math.Round(Val(txtMaxKmh2.Text) * 1.609)
            txtCutOffSpeed.Text = Math.Round(Val(txtCutOffSpeed.Text) * 1.609)
            txtStartupCancel.Text = Math.Round(Val(txtStartupCancel.Text) * 1.609)

            If Thread.CurrentThread.CurrentUICulture.Name = "da-DK" Then

                chkMaxKmh1.Text = "Primær Max km/t"
                chkMaxKmh2.Text = "Sekundær Max km/t (Aktiveres via eksternt input)"
                lblCutOffSpeed.Text = "ECO deaktiverings hastighed (1 - 255 km/t)"
                lblStartupCancel.Text = "Afbrydelse af igangsætning (1 - 255 km/t)"

            ElseIf Thread.CurrentThread.CurrentUICulture.Name = "de-DE" Then

                chkMaxKmh1.Text = "Haupt V-max km/t"
                chkMaxKmh2.Text = "Optional km/t (durch externen Eingang ausgelöst)"
                lblCutOffSpeed.Text = "ECO Abregel Geschwindigkeit (1 - 255 km/t)"
                lblStartupCancel.Text = "Autostart abbrechen (1 - 255 Km/t)"

            Else

                chkMaxKmh1.Text = "Main Max km/h"
                chkMaxKmh2.Text = "Optional km/h (Triggered by external input)"
                lblCutOffSpeed.Text = "ECO cut-off speed (1- 255 km/h)"
                lblStartupCancel.Text = "Startup cancel (1 - 255 km/h)"

            End If


        End If
        key.Close()

    End Sub

    ''' <summary>
    ''' Loads an INI file into the array and the ECO text boxes. The type entry sets how many
    ''' ECruiseValues are read: x125ECO reads keys 0 to 124 and x200ECO reads keys 0 to 199. Any
    ''' other type returns with nothing changed.
    ''' </summary>
    Sub getConfigFile(ByVal filename As String)

        Dim i As Integer = 0
        Dim iniFile As New ClassIni(filename)
        Dim lastIndex As Integer = 0

        If iniFile.GetString("type", "type", "") = "x125ECO" Then
            lastIndex = 124
        ElseIf iniFile.GetString("type", "type", "") = "x200ECO" Then
            lastIndex = 199
        Else
            Exit Sub
        End If

        'Load settings to EEPROM array

        For i = 0 To lastIndex
            ' CByte accepts only whole values from 0 to 255. A missing or out-of-range entry
            ' throws here without being caught in this method, after earlier elements have already
            ' been overwritten.
            DataRecivedLPSString(i) = CByte(iniFile.GetString("ECruiseValues", CStr(i), ""))
        Next

        DataRecivedLPSString(19) = 0


        Dim VogntypeStr As String
        Dim VVtypeInt As Integer
        Dim VVtypeHex As String

        Try
            'Get Vogntype from file name
            VogntypeStr = System.IO.Path.GetFileName(filename).Substring(0, 7)
            VogntypeStr = VogntypeStr.Replace(".", "")
            VogntypeStr = VogntypeStr.Replace(",", "")

            VogntypeStr = Trim(VogntypeStr)

            ' Removing "." or "," shortens the text, so such names fail the length test. For
            ' example, "170123.ini" gives "170123" (6 characters) and is skipped.
            If IsNumeric(VogntypeStr) And VogntypeStr.Length = 7 Then
                If VogntypeStr.Substring(0, 3) = "170" Then

                    'Set Vvtype array values
                    VVtypeInt = CInt(VogntypeStr.Substring(3, 4))
                    ' The last four digits become four hex digits, one per element. For example,
                    ' "1701234" gives 1234 = "04d2", so elements 29, 30, 31 and 63 get 0, 4, 13
                    ' and 2. The largest value, 9999, is "270f" and still fits in four digits.
                    VVtypeHex = VVtypeInt.ToString("x4")

                    'Set 95 to VVType
                    DataRecivedLPSString(95) = "170"

                    DataRecivedLPSString(29) = CInt("&H" & VVtypeHex.Substring(0, 1))
                    DataRecivedLPSString(30) = CInt("&H" & VVtypeHex.Substring(1, 1))
                    DataRecivedLPSString(31) = CInt("&H" & VVtypeHex.Substring(2, 1))
                    DataRecivedLPSString(63) = CInt("&H" & VVtypeHex.Substring(3, 1))

                End If

            End If

        Catch ex As Exception

        End Try


        'Set display values

        txtRpm.Text = iniFile.GetString("EcoValues", "EcoRpm", "")
        txtEngineLoadMax.Text = iniFile.GetString("EcoValues", "EcoLoadMax", "")
        txtEngineLoadMin.Text = iniFile.GetString("EcoValues", "EcoLoadMin", "")

        If allowProgramming() = True Then
            rxData()
        End If

    End Sub

    ''' <summary>
    ''' Always writes the x200ECO type and all 200 entries, so a file loaded as x125ECO is saved in
    ''' the 200-entry form with whatever elements 125 to 199 hold. Element 95 is set before the loop
    ''' so the file stores that value.
    ''' </summary>
    Sub saveConfigFile(ByVal filename As String)

        Dim i As Integer = 0
        Dim iniFile As New ClassIni(filename)

        iniFile.WriteString("type", "type", "x200ECO")

        DataRecivedLPSString(95) = "170"

        'Read settings from EEPROM array

        For i = 0 To 199
            iniFile.WriteString("ECruiseValues", CStr(i), CStr(DataRecivedLPSString(i)))
        Next

        iniFile.WriteString("EcoValues", "EcoRpm", txtRpm.Text)
        iniFile.WriteString("EcoValues", "EcoLoadMax", txtEngineLoadMax.Text)
        iniFile.WriteString("EcoValues", "EcoLoadMin", txtEngineLoadMin.Text)

    End Sub

    ''' <summary>
    ''' Fills the port list once the form is visible and removes the second tab page. ChangeLanguage
    ''' repeats the tab removal after rebuilding the form.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        getComPorts()

        Try

            tbMain.Controls.Remove(tbMain.TabPages(1))
            tbMain.ItemSize = New Size(962, 20)
            tbMain.Visible = True
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Enables the speed fields that depend on this box and mirrors both boxes into flags: bit 0x10
    ''' of element 34 and bit 0x40 of element 88.
    ''' </summary>
    Private Sub chkMaxKmh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxKmh1.CheckedChanged
        If chkMaxKmh1.Checked = True Then
            txtMaxKmh1.Enabled = True
            chkMaxKmh2.Enabled = True
        Else
            txtMaxKmh1.Enabled = False
            txtMaxKmh2.Enabled = False
            chkMaxKmh2.Enabled = False
            ' If chkMaxKmh2 was checked, this raises chkMaxKmh2_CheckedChanged, which clears the
            ' same bit that is cleared again below.
            chkMaxKmh2.Checked = False
        End If
        If chkMaxKmh1.Checked = True Then
            DataRecivedLPSString(34) = DataRecivedLPSString(34) Or &H10
        Else
            ' And &HF keeps only the low four bits, so bits 0x20 to 0x80 are cleared along with
            ' 0x10; for example, 0x3A becomes 0x0A. Likewise, And &H3F below also clears 0x80.
            DataRecivedLPSString(34) = DataRecivedLPSString(34) And &HF
        End If
        If chkMaxKmh2.Checked = True Then
            DataRecivedLPSString(88) = DataRecivedLPSString(88) Or &H40
        Else
            DataRecivedLPSString(88) = DataRecivedLPSString(88) And &H3F
        End If
    End Sub

    Private Sub chkMaxKmh2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxKmh2.CheckedChanged
        If chkMaxKmh2.Checked = True Then
            txtMaxKmh2.Enabled = True
        Else
            txtMaxKmh2.Enabled = False
        End If

        If chkMaxKmh2.Checked = True Then
            DataRecivedLPSString(88) = DataRecivedLPSString(88) Or &H40
        Else
            DataRecivedLPSString(88) = DataRecivedLPSString(88) And &H3F
        End If
    End Sub


    ''' <summary>
    ''' Stores the selection as a single set bit in element 79: index n gives 2^n, so index 3 gives
    ''' 0x08. No selection (index -1) leaves the element unchanged.
    ''' </summary>
    Private Sub cmb_0xB0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_0xB0.SelectedIndexChanged
        Select Case cmb_0xB0.SelectedIndex
            Case 0
                DataRecivedLPSString(79) = &H1
            Case 1
                DataRecivedLPSString(79) = &H2
            Case 2
                DataRecivedLPSString(79) = &H4
            Case 3
                DataRecivedLPSString(79) = &H8
            Case 4
                DataRecivedLPSString(79) = &H10
            Case 5
                DataRecivedLPSString(79) = &H20
            Case 6
                DataRecivedLPSString(79) = &H40
            Case 7
                DataRecivedLPSString(79) = &H80
        End Select
    End Sub

    ''' <summary>
    ''' For element 124, index 0 stores 0 (no bit set), and index n from 1 to 8 stores 2^(n-1), so
    ''' index 4 gives 0x08. Index -1 leaves the element unchanged.
    ''' </summary>
    Private Sub cmb_0xDE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_0xDE.SelectedIndexChanged
        Select Case cmb_0xDE.SelectedIndex
            Case 0
                DataRecivedLPSString(124) = &H0
            Case 1
                DataRecivedLPSString(124) = &H1
            Case 2
                DataRecivedLPSString(124) = &H2
            Case 3
                DataRecivedLPSString(124) = &H4
            Case 4
                DataRecivedLPSString(124) = &H8
            Case 5
                DataRecivedLPSString(124) = &H10
            Case 6
                DataRecivedLPSString(124) = &H20
            Case 7
                DataRecivedLPSString(124) = &H40
            Case 8
                DataRecivedLPSString(124) = &H80
        End Select
    End Sub

    ''' <summary>
    ''' Shared by both activate boxes, with sender read late-bound for its Checked value. Checking
    ''' either box unlocks all settings groups and disables sending. Unchecking locks them only when
    ''' checkForm returns True; otherwise the groups stay editable although the box is unchecked.
    ''' </summary>
    Private Sub chkActivateForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkECOActivateForm.CheckedChanged, chkPTOActivateForm.CheckedChanged

        If sender.Checked = True Then

            grpMainSettings.Enabled = True
            grpInfo.Enabled = True

            grpAux1.Enabled = True
            grpAux2.Enabled = True
            grpStartup.Enabled = True
            grpPTO.Enabled = True

            SendDataToolStripMenuItem.Enabled = False

        Else

            If checkForm() = True Then

                grpMainSettings.Enabled = False
                grpInfo.Enabled = False

                grpAux1.Enabled = False
                grpAux2.Enabled = False
                grpStartup.Enabled = False
                grpPTO.Enabled = False

                ' Setting a box to False raises this handler again if that box was still checked,
                ' so checkForm runs a second time.
                chkECOActivateForm.Checked = False
                chkPTOActivateForm.Checked = False

                If allowProgramming() Then
                    SendDataToolStripMenuItem.Enabled = True
                End If

            End If


        End If
    End Sub

End Class
