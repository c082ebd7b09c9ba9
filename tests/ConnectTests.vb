Imports System.IO
Imports Xunit

Public Class ConnectTests
    Inherits FormDriver

    ''' <summary>
    ''' Clicks Connect and pumps for up to 8 seconds until both receive timers have stopped and the
    ''' progress bar is hidden, which is how every connect ends, whether it succeeds, is refused or
    ''' times out; returns False if that state is never reached.
    ''' </summary>
    Private Function Connect(ByVal frm As frmMain) As Boolean
        frm.ConnectToolStripMenuItem.PerformClick()
        Return PumpUntil(Function() Not frm.TimerRX.Enabled AndAlso Not frm.TimerRXTX.Enabled AndAlso Not frm.ToolStripProgressBar.Visible, 8000)
    End Function

    <Fact>
    Public Sub ConnectReadsTheUnitIntoTheForm()
        ' The unit answers "ECO1" with "lppp" and "RX" with the 200 bytes of TestUnit.Memory();
        ' the labels asserted below are what the form reads from that memory, and no message box
        ' may appear.
        Using unit As New TestUnit(TestUnit.Memory())
            Dim frm As frmMain = StartForm()
            Assert.True(Connect(frm))

            Assert.Empty(Titles)
            TestUnit.AssertFormShowsMemory(frm)
            Assert.Equal("2", frm.lblUnitIDResult.Text)
            Assert.Equal("3", frm.lblSoftwareVersionResult.Text)
            Assert.Equal("1700200", frm.lblPartnumberResult.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SendWritesTheBlockThatTheNextConnectReads()
        Using unit As New TestUnit(TestUnit.Memory())
            Dim frm As frmMain = StartForm()
            Assert.True(Connect(frm))
            ' Send must write the form's first 200 buffer bytes, including this edit, as one
            ' block, which the unit copies into its image file.
            frm.txtRpm.Text = "1600"

            frm.SendDataToolStripMenuItem.PerformClick()
            Assert.True(PumpUntil(Function() frm.ConnectToolStripMenuItem.Enabled, 8000))

            Dim image() As Byte = File.ReadAllBytes(unit.Image)
            Assert.Equal(frm.DataRecivedLPSString.Take(200).ToArray(), image)
            ' Bytes 117 and 118 of the image are where the typed rpm ends up; clearing the text
            ' box before reconnecting proves that "1600" comes back from the unit and not from the
            ' field.
            Assert.Equal(New Byte() {&H19, 0}, image.Skip(117).Take(2).ToArray())
            frm.txtRpm.Text = ""
            Assert.True(Connect(frm))
            Assert.Empty(Titles)
            Assert.Equal("1600", frm.txtRpm.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EveryConnectOfASessionGetsItsFiveTicks()
        Using unit As New TestUnit(TestUnit.Memory())
            Dim frm As frmMain = StartForm()
            ' Each round refreshes the port list before connecting, so every connect in the same
            ' session must still finish without a message box.
            For i As Integer = 1 To 5
                frm.OpdaterComportListeToolStripMenuItem.PerformClick()
                Assert.True(Connect(frm))
                Assert.Empty(Titles)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AUnitWithNoParameterSetIsOnlyWarnedAbout()
        Using unit As New TestUnit(Nothing)
            Dim frm As frmMain = StartForm()
            Assert.True(Connect(frm))

            ' With Nothing as the image, the connect still ends, but with a single Warning box, no
            ' rpm shown, and both Send and the activate box left disabled.
            Assert.Equal({"Warning"}, Titles)
            Assert.Equal("", frm.txtRpm.Text)
            Assert.False(frm.SendDataToolStripMenuItem.Enabled)
            Assert.False(frm.chkECOActivateForm.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub WithNoUnitOnThePortTheHandshakeTimesOut()
        ' "cat > /dev/null" swallows every line and never answers, so the handshake can only end
        ' by its time-out, which the elapsed-time range of 4.5 to 7 seconds pins down.
        Using unit As New TestUnit(Nothing, "SYSTEM:""cat > /dev/null""")
            Dim frm As frmMain = StartForm()
            Dim watch As Stopwatch = Stopwatch.StartNew()
            Assert.True(Connect(frm))

            Assert.InRange(watch.ElapsedMilliseconds, 4500, 7000)
            Assert.Equal({"Warning"}, Titles)
            Assert.True(frm.ConnectToolStripMenuItem.Enabled)
            Assert.False(frm.SendDataToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ABlockOfTheWrongLengthIsRefused()
        ' The scripted peer answers the first line with "lppp" and the second with ten bytes
        ' instead of 200, so the form must raise Error, stay ready to reconnect and keep Send
        ' disabled.
        Using unit As New TestUnit(Nothing, "SYSTEM:""read a; printf lppp; read b; printf 0123456789; cat > /dev/null""")
            Dim frm As frmMain = StartForm()
            Assert.True(Connect(frm))

            Assert.Equal({"Error"}, Titles)
            Assert.True(frm.ConnectToolStripMenuItem.Enabled)
            Assert.False(frm.SendDataToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SendIsRefusedWithoutUnitData()
        Dim frm As frmMain = StartForm()
        ' Send is enabled by hand with no unit data loaded; it must stop at a Warning without
        ' starting TimerClose.
        frm.SendDataToolStripMenuItem.Enabled = True
        frm.SendDataToolStripMenuItem.PerformClick()
        Pump(300)

        Assert.Equal({"Warning"}, Titles)
        Assert.False(frm.TimerClose.Enabled)
    End Sub
End Class
