Imports System.IO
Imports Xunit

Public Class FileTests
    Inherits FormDriver

    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName

    Private Function WriteEco(ByVal name As String, ByVal type As String, ByVal count As Integer) As String
        Dim memory() As Byte = TestUnit.Memory()
        Dim text As New Text.StringBuilder("[type]" & vbCrLf & "type=" & type & vbCrLf & "[ECruiseValues]" & vbCrLf)
        For i As Integer = 0 To count - 1
            text.Append(i & "=" & memory(i) & vbCrLf)
        Next
        text.Append("[EcoValues]" & vbCrLf & "EcoRpm=1500" & vbCrLf & "EcoLoadMax=80" & vbCrLf & "EcoLoadMin=20" & vbCrLf)
        File.WriteAllText(Path.Combine(folder, name), text.ToString())
        Return Path.Combine(folder, name)
    End Function

    <Fact>
    Public Sub OpeningA200ByteFileFillsTheFormAndThePartNumberComesFromItsName()
        Dim frm As frmMain = StartForm()
        frm.getConfigFile(WriteEco("1700123.eco", "x200ECO", 200))

        Assert.Equal("1500", frm.txtRpm.Text)
        Assert.Equal("50", frm.txtMaxOutput.Text)
        Assert.Equal("33", frm.txtECOSpeeder.Text)
        Assert.Equal("20", frm.txtEngineLoadMin.Text)
        Assert.Equal("80", frm.txtEngineLoadMax.Text)
        Assert.Equal("60", frm.txtCutOffSpeed.Text)
        Assert.Equal("90", frm.txtMaxKmh1.Text)
        Assert.Equal("60", frm.txtMaxKmh2.Text)
        Assert.True(frm.chkMaxKmh1.Checked)
        Assert.True(frm.chkMaxKmh2.Checked)
        Assert.True(frm.chkActivateAux1.Checked)
        Assert.False(frm.chkStartup.Checked)
        Assert.Equal("Input 3", frm.cmb_0xB0.Text)
        Assert.Equal("Input 2", frm.cmb_0xDE.Text)
        Assert.Equal("1700123", frm.lblPartnumberResult.Text)
        Assert.Equal(0, frm.DataRecivedLPSString(19))
        Assert.True(frm.SaveFileAsToolStripMenuItem.Enabled)
        Assert.True(frm.chkECOActivateForm.Enabled)
    End Sub

    <Fact>
    Public Sub A125ByteFileLoads125BytesAndAnotherTypeNothing()
        Dim frm As frmMain = StartForm()
        frm.DataRecivedLPSString(124) = 99
        frm.DataRecivedLPSString(125) = 77
        frm.getConfigFile(WriteEco("a.eco", "x125ECO", 125))
        Assert.Equal(2, frm.DataRecivedLPSString(124))
        Assert.Equal(77 Xor 192, frm.DataRecivedLPSString(125))
        Assert.Equal("1500", frm.txtRpm.Text)

        frm.txtRpm.Text = "1234"
        Dim before() As Byte = frm.DataRecivedLPSString.ToArray()
        frm.getConfigFile(WriteEco("b.eco", "x300ECO", 200))
        Assert.Equal(before, frm.DataRecivedLPSString)
        Assert.Equal("1234", frm.txtRpm.Text)
    End Sub

    <Fact>
    Public Sub SavedSettingsComeBackWhenOpenedAgain()
        Dim frm As frmMain = StartForm()
        frm.getConfigFile(WriteEco("1700123.eco", "x200ECO", 200))
        frm.txtRpm.Text = "1700"
        Dim saved As String = Path.Combine(folder, "saved.eco")
        frm.saveConfigFile(saved)
        Dim memory() As Byte = frm.DataRecivedLPSString.Take(200).ToArray()

        Dim lines() As String = File.ReadAllLines(saved)
        Assert.Equal({"[type]", "type=x200ECO", "[ECruiseValues]", "0=1"}, lines.Take(4))
        Assert.Equal(204, lines.Count(Function(line) line.Contains("=")))

        frm = StartForm()
        frm.getConfigFile(saved)
        Assert.Equal("1700", frm.txtRpm.Text)
        Assert.Equal("80", frm.txtEngineLoadMax.Text)
        Assert.Equal("20", frm.txtEngineLoadMin.Text)
        memory(19) = 0
        memory(125) = memory(125) Xor 192
        Assert.Equal(memory, frm.DataRecivedLPSString.Take(200).ToArray())
    End Sub
End Class
