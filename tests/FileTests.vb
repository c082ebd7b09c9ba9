Imports System.IO
Imports Xunit

Public Class FileTests
    Inherits FormDriver

    <Fact>
    Public Sub OpeningA200ByteFileFillsTheFormAndThePartNumberComesFromItsName()
        Dim frm As frmMain = StartForm()
        ' Ticking chkPto1 first shows that loading the file overwrites the box from the file's
        ' data.
        frm.chkPto1.Checked = True
        ' The part number label is taken from the file name, 1700123, and byte 19 reads 0 after a
        ' load.
        frm.getConfigFile(TestUnit.WriteEco("1700123.eco", "x200ECO", 200))

        TestUnit.AssertFormShowsMemory(frm)
        Assert.False(frm.chkPto1.Checked)
        Assert.Equal("1700123", frm.lblPartnumberResult.Text)
        Assert.Equal(0, frm.DataRecivedLPSString(19))
        Assert.True(frm.SaveFileAsToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub A125ByteFileLoads125BytesAndAnotherTypeNothing()
        Dim frm As frmMain = StartForm()
        ' Markers at 124 and 125 show what a 125-byte file touches: byte 124 is replaced, while
        ' byte 125 keeps its value with 192 XORed in.
        frm.DataRecivedLPSString(124) = 99
        frm.DataRecivedLPSString(125) = 77
        frm.getConfigFile(TestUnit.WriteEco("a.eco", "x125ECO", 125))
        Assert.Equal(2, frm.DataRecivedLPSString(124))
        Assert.Equal(77 Xor 192, frm.DataRecivedLPSString(125))
        Assert.Equal("1500", frm.txtRpm.Text)

        frm.txtRpm.Text = "1234"
        Dim before() As Byte = frm.DataRecivedLPSString.ToArray()
        ' A file of type x300ECO is ignored: the buffer and the rpm text box both stay exactly as
        ' they were.
        frm.getConfigFile(TestUnit.WriteEco("b.eco", "x300ECO", 200))
        Assert.Equal(before, frm.DataRecivedLPSString)
        Assert.Equal("1234", frm.txtRpm.Text)
    End Sub

    <Fact>
    Public Sub SavedSettingsComeBackWhenOpenedAgain()
        Dim frm As frmMain = StartForm()
        frm.getConfigFile(TestUnit.WriteEco("1700123.eco", "x200ECO", 200))
        frm.txtRpm.Text = "1700"
        ' A fresh temporary file name keeps runs from reading each other's saved files.
        Dim saved As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".eco")
        frm.saveConfigFile(saved)
        Dim memory() As Byte = frm.DataRecivedLPSString.Take(200).ToArray()

        Dim lines() As String = File.ReadAllLines(saved)
        ' The saved file begins with the [type] section, then [ECruiseValues] starting at 0=1, and
        ' holds 204 key=value lines in all.
        Assert.Equal({"[type]", "type=x200ECO", "[ECruiseValues]", "0=1"}, lines.Take(4))
        Assert.Equal(204, lines.Count(Function(line) line.Contains("=")))

        frm = StartForm()
        frm.getConfigFile(saved)
        Assert.Equal("1700", frm.txtRpm.Text)
        Assert.Equal("80", frm.txtEngineLoadMax.Text)
        Assert.Equal("20", frm.txtEngineLoadMin.Text)
        ' Reopening matches the saved memory except for the same two changes a plain load makes:
        ' byte 19 becomes 0 and byte 125 gets 192 XORed in.
        memory(19) = 0
        memory(125) = memory(125) Xor 192
        Assert.Equal(memory, frm.DataRecivedLPSString.Take(200).ToArray())
    End Sub
End Class
