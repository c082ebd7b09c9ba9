Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class RulesTests
    Inherits FormDriver

    <Fact>
    Public Sub StoredPercentagesAndSpeedsReadBackAsTyped()
        Dim frm As frmMain = StartForm()
        ' Seeds bytes 13, 14, 17 and 64 with fixed values before any text is typed, so the
        ' encodings checked below start from a known buffer.
        For Each pair As Integer() In {({13, &HC}), ({14, &HCD}), ({17, 3}), ({64, &H33})}
            frm.DataRecivedLPSString(pair(0)) = pair(1)
        Next

        ' For each percentage, the bytes written at 119 and 133 must decode back through
        ' Data.ECOOutput to the same number, across 0, 35, 50 and 100.
        For Each percent As Integer In {0, 35, 50, 100}
            frm.txtMaxOutput.Text = CStr(percent)
            frm.txtECOSpeederAux2.Text = CStr(percent)
            Assert.Equal(percent, Data.ECOOutput(frm.DataRecivedLPSString(119)))
            Assert.Equal(percent, Data.ECOOutput(frm.DataRecivedLPSString(133)))
        Next
        ' Emptying both fields leaves 51 in byte 119 and 205 in byte 133.
        frm.txtMaxOutput.Text = ""
        frm.txtECOSpeederAux2.Text = ""
        Assert.Equal(51, frm.DataRecivedLPSString(119))
        Assert.Equal(205, frm.DataRecivedLPSString(133))

        ' The rpm is stored in bytes 130 and 131 and read back by Data.getRPM from their two-digit
        ' hex strings; 16384 is not stored, so the earlier 1234 remains.
        frm.txtRpmAux2.Text = "1234"
        Assert.Equal(1234, Data.getRPM(frm.DataRecivedLPSString(130).ToString("x2"), frm.DataRecivedLPSString(131).ToString("x2")))
        frm.txtRpmAux2.Text = "16384"
        Assert.Equal(1234, Data.getRPM(frm.DataRecivedLPSString(130).ToString("x2"), frm.DataRecivedLPSString(131).ToString("x2")))
    End Sub

    ''' <summary>
    ''' Raises KeyPress through the control's protected method and reports whether its handler set
    ''' Handled, which means the key was refused.
    ''' </summary>
    Private Shared Function Refused(ByVal control As Control, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        Raise(control, "OnKeyPress", e)
        Return e.Handled
    End Function

    <Fact>
    Public Sub TypedKeysAreFiltered()
        Dim frm As frmMain = StartForm()

        ' The rpm field accepts digits and backspace but not letters; txtDelay refuses '.', which
        ' txtECOSpeeder accepts, and cmb_0xB0 refuses even a digit.
        Assert.False(Refused(frm.txtRpm, "7"c))
        Assert.False(Refused(frm.txtRpm, ChrW(8)))
        Assert.True(Refused(frm.txtRpm, "a"c))
        Assert.True(Refused(frm.txtDelay, "."c))
        Assert.False(Refused(frm.txtECOSpeeder, "."c))
        Assert.True(Refused(frm.txtECOSpeeder, "x"c))
        Assert.True(Refused(frm.cmb_0xB0, "1"c))
    End Sub

    <Fact>
    Public Sub ValidatingMarksEmptyFieldsAndValuesOutOfRange()
        Dim frm As frmMain = StartForm()
        ' Max speed 1 is ticked at 100 and the load maximum set to 80 first, because some cases
        ' are judged against them: load minimum 80 fails while 79 passes, and Max speed 2 at 100
        ' fails while 99 passes.
        frm.chkMaxKmh1.Checked = True
        frm.txtEngineLoadMax.Text = "80"
        frm.txtMaxKmh1.Text = "100"
        Dim cases = {(frm.txtRpm, "", True), (frm.txtMaxOutput, "101", True), (frm.txtMaxOutput, "100", False),
                     (frm.txtCutOffSpeed, "0", True), (frm.txtCutOffSpeed, "255", False), (frm.txtCutOffSpeed, "256", True),
                     (frm.txtDelay, "21", True), (frm.txtDelay, "20", False), (frm.txtStartupAcc, "101", True),
                     (frm.txtStartupCancel, "255", False), (frm.txtEngineLoadMin, "80", True), (frm.txtEngineLoadMin, "79", False),
                     (frm.txtMaxKmh2, "100", True), (frm.txtMaxKmh2, "99", False), (frm.txtCutOffSpeed, "x", True),
                     (frm.txtStartupCancel, "x", True), (frm.txtStartupAcc, "x", True), (frm.txtPto1, "x", True), (frm.txtTPto1, "x", True)}

        ' Each case sets the text, validates it, and expects an error text exactly when its third
        ' item is True; a failure names the field and its value.
        For Each c In cases
            c.Item1.Text = c.Item2
            Raise(c.Item1, "OnValidating", New CancelEventArgs())
            Assert.True(c.Item3 = (frm.ErrorProvider1.GetError(c.Item1) <> ""), c.Item1.Name & " = " & c.Item2)
        Next
        Assert.Equal("You can not use empty fields", frm.ErrorProvider1.GetError(frm.txtRpm))
        ' txtMaxKmh1 was only assigned and never validated, so it must carry no error.
        Assert.Equal("", frm.ErrorProvider1.GetError(frm.txtMaxKmh1))

        ' In imperial units a cut-off speed of 159 is refused, although 255 passed in metric.
        frm.chkUnits.Checked = True
        frm.txtCutOffSpeed.Text = "159"
        Raise(frm.txtCutOffSpeed, "OnValidating", New CancelEventArgs())
        Assert.NotEqual("", frm.ErrorProvider1.GetError(frm.txtCutOffSpeed))
    End Sub

    ''' <summary>
    ''' A fresh temporary file does not exist yet, so the read falls back to its default.
    ''' </summary>
    <Fact>
    Public Sub IniFilesAreReadAndWrittenAsWindowsDoes()
        Dim name As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".eco")
        Dim ini As New ClassIni(name)
        Assert.Equal("none", ini.GetString("type", "type", "none"))

        ' Section and key names match regardless of case, and spaces around the key and value are
        ' trimmed; a key under another section, or a section that is absent, returns the default.
        File.WriteAllLines(name, {"[Type]", " TYPE = x200ECO", "[Other]", "k=1"})
        Assert.Equal("x200ECO", ini.GetString("type", "type", ""))
        Assert.Equal("d", ini.GetString("type", "k", "d"))
        Assert.Equal("d", ini.GetString("none", "k", "d"))

        ' Writing an existing key replaces its line in place as key=value, using the key as
        ' passed; a new key goes at the end of its section and a new section at the end of the
        ' file.
        ini.WriteString("TYPE", "type", "x125ECO")
        ini.WriteString("type", "new", "2")
        ini.WriteString("Third", "z", "3")
        Assert.Equal({"[Type]", "type=x125ECO", "new=2", "[Other]", "k=1", "[Third]", "z=3"}, File.ReadAllLines(name))
    End Sub
End Class
