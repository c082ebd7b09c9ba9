Imports System.IO
Imports Xunit

''' <summary>
''' Joins a program to a pseudo-terminal at /dev/ttyUSB0 through socat, as stubs/start-unit.sh does:
''' by default the ECO unit stand-in with its memory in a temporary IMAGE file.
''' </summary>
Public Class TestUnit
    Implements IDisposable

    Public Const Port As String = "/dev/ttyUSB0"
    Public ReadOnly Image As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".img")
    Private ReadOnly socat As Process

    ''' <param name="memory">The unit's 200 bytes, or Nothing for a unit with no image.</param>
    ''' <param name="program">Another program to answer on the port instead of the unit.</param>
    Public Sub New(ByVal memory() As Byte, Optional ByVal program As String = Nothing)
        If memory IsNot Nothing Then
            File.WriteAllBytes(Image, memory)
        End If
        If program Is Nothing Then
            program = "EXEC:""mono " & Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/EcoUnit/bin/Debug/net48/EcoUnit.exe")) & " " & Image & """"
        End If
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & Port & " " & program)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not File.Exists(Port) AndAlso watch.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' A unit's memory: voltages max 4.00 and idle 1.00, unit ID 2 and software 3, 1500 rpm, 50 %
    ''' max output, engine load 20-80 %, cut-off 60, max speeds 90 and 60, Aux 1 on.
    ''' </summary>
    Public Shared Function Memory() As Byte()
        Dim bytes(199) As Byte
        For i As Integer = 0 To 4
            bytes(i) = i + 1
        Next
        For Each pair As Integer() In {({13, &HC}), ({14, &HCD}), ({17, 3}), ({64, &H33}), ({19, &H23}), ({31, &HC}), ({63, 8}),
                                       ({32, 90}), ({34, &H10}), ({79, 4}), ({88, &H40}), ({95, 170}), ({110, 60}), ({117, &H17}),
                                       ({118, &H70}), ({119, 128}), ({120, 102}), ({121, 51}), ({122, 204}), ({123, 60}), ({124, 2}),
                                       ({125, &HC1}), ({126, &HF}), ({127, &HA0}), ({128, 150}), ({129, 120}), ({134, 5}), ({137, 20}), ({138, 30})}
            bytes(pair(0)) = pair(1)
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' Writes the memory as an .eco file of the given type with its first count bytes.
    ''' </summary>
    Public Shared Function WriteEco(ByVal name As String, ByVal type As String, ByVal count As Integer) As String
        Dim eco As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName, name)
        Dim lines As New List(Of String) From {"[type]", "type=" & type, "[ECruiseValues]"}
        lines.AddRange(Memory().Take(count).Select(Function(value, i) i & "=" & value))
        lines.AddRange({"[EcoValues]", "EcoRpm=1500", "EcoLoadMax=80", "EcoLoadMin=20"})
        File.WriteAllLines(eco, lines)
        Return eco
    End Function

    ''' <summary>
    ''' The fields that the memory gives, as the form shows them.
    ''' </summary>
    Public Shared Sub AssertFormShowsMemory(ByVal frm As frmMain)
        Assert.Equal("1500", frm.txtRpm.Text)
        Assert.Equal("50", frm.txtMaxOutput.Text)
        Assert.Equal("33", frm.txtECOSpeeder.Text)
        Assert.Equal("20", frm.txtEngineLoadMin.Text)
        Assert.Equal("80", frm.txtEngineLoadMax.Text)
        Assert.Equal("60", frm.txtCutOffSpeed.Text)
        Assert.Equal("90", frm.txtMaxKmh1.Text)
        Assert.Equal("60", frm.txtMaxKmh2.Text)
        Assert.Equal("1000", frm.txtRpmAux1.Text)
        Assert.True(frm.chkMaxKmh1.Checked)
        Assert.True(frm.chkMaxKmh2.Checked)
        Assert.True(frm.chkActivateAux1.Checked)
        Assert.False(frm.chkStartup.Checked)
        Assert.Equal("Input 3", frm.cmb_0xB0.Text)
        Assert.Equal("Input 2", frm.cmb_0xDE.Text)
        Assert.True(frm.chkECOActivateForm.Enabled)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        socat.Kill()
        socat.WaitForExit()
        File.Delete(Port)
        File.Delete(Image)
    End Sub
End Class
