Imports Xunit

''' <summary>
''' Each test drives the main form against a TestUnit serving TestUnit.Port; the searcher names any
''' port containing "USB" as "USB Serial Port (...)", so the first assertion also needs that port
''' name to contain "USB".
''' </summary>
Public Class ComPortTests
    Inherits FormDriver

    <Fact>
    Public Sub AutomaticDetectionChoosesTheUsbDeviceByItsWmiName()
        Using unit As New TestUnit(Nothing)
            Dim frm As frmMain = StartForm()

            ' With automatic detection on, the combo lists the device names from the searcher, and
            ' the USB device is the one selected.
            Assert.Equal("USB Serial Port (" & TestUnit.Port & ")", frm.ComPortToolStripComboBox.SelectedItem)
            Assert.True(frm.ConnectToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TheManualChoiceIsSavedAndRestored()
        Using unit As New TestUnit(Nothing)
            Dim frm As frmMain = StartForm()
            ' Turning detection off stores "0" under AutComDect and refills the combo with bare
            ' port names, so no item keeps a parenthesised device name.
            frm.AutomaticComPortDetectionToolStripMenuItem.PerformClick()
            Assert.Equal("0", Setting("AutComDect"))
            Assert.Contains(TestUnit.Port, frm.ComPortToolStripComboBox.Items.Cast(Of String)())
            Assert.DoesNotContain(frm.ComPortToolStripComboBox.Items.Cast(Of String)(), Function(item) item.Contains("("))

            frm.ComPortToolStripComboBox.SelectedItem = TestUnit.Port
            Raise(frm.ComPortToolStripComboBox, "OnDropDownClosed", EventArgs.Empty)
            Assert.Equal(TestUnit.Port, Setting("Com"))

            ' Closing the drop-down with nothing selected must not overwrite the saved port; a
            ' list refresh and then a restart that keeps the settings must both select it again.
            frm.ComPortToolStripComboBox.SelectedIndex = -1
            Raise(frm.ComPortToolStripComboBox, "OnDropDownClosed", EventArgs.Empty)
            Assert.Equal(TestUnit.Port, Setting("Com"))
            frm.OpdaterComportListeToolStripMenuItem.PerformClick()
            Assert.Equal(TestUnit.Port, frm.ComPortToolStripComboBox.SelectedItem)
            frm = StartForm(clearSettings:=False)
            Assert.Equal(Windows.Forms.CheckState.Unchecked, frm.AutomaticComPortDetectionToolStripMenuItem.CheckState)
            Assert.Equal(TestUnit.Port, frm.ComPortToolStripComboBox.SelectedItem)
        End Using
    End Sub
End Class
