Imports Xunit

Public Class StartTests
    Inherits FormDriver

    <Fact>
    Public Sub FirstStartWritesTheDefaultsAndShowsTheVersion()
        ' After the settings are cleared, the first start writes every default read below under
        ' Software\LP\ECEDSM.
        Dim frm As frmMain = StartForm()

        Assert.True(frm.Visible)
        Assert.Equal("Version 1.82 - Build 20012015", frm.VersionToolStripStatusLabel.Text)
        Assert.Equal("COM1", Setting("Com"))
        Assert.Equal("1", Setting("AutComDect"))
        Assert.Equal("9600", Setting("Settings"))
        Assert.Equal("System", Setting("Language"))
        Assert.Equal("c:/", Setting("LastDir"))
        Assert.Equal("Metric", Setting("Units"))
    End Sub

    <Fact>
    Public Sub UnitsConvertTheSpeedsAndBothSettingsSurviveARestart()
        Dim frm As frmMain = StartForm()
        frm.txtMaxKmh1.Text = "90"
        frm.txtCutOffSpeed.Text = "100"

        ' Imperial converts the shown speeds to mph, 90 to 56 and 100 to 62 after rounding, but
        ' byte 123 still holds 100, so the buffer keeps the metric value.
        frm.chkUnits.Checked = True
        Assert.Equal("56", frm.txtMaxKmh1.Text)
        Assert.Equal("62", frm.txtCutOffSpeed.Text)
        Assert.Equal("Main Max mph", frm.chkMaxKmh1.Text)
        Assert.Equal(100, frm.DataRecivedLPSString(123))
        Assert.Equal("Imperial", Setting("Units"))
        ' Unticking chkPCBVersion stores 2400 under Settings in place of the default 9600.
        frm.chkPCBVersion.Checked = False
        Assert.Equal("2400", Setting("Settings"))

        ' A restart that keeps the settings restores both choices, and returning to metric brings
        ' back the km/h labels.
        frm = StartForm(clearSettings:=False)
        Assert.True(frm.chkUnits.Checked)
        Assert.False(frm.chkPCBVersion.Checked)
        frm.chkUnits.Checked = False
        Assert.Equal("Metric", Setting("Units"))
        Assert.Equal("ECO cut-off speed (1- 255 km/h)", frm.lblCutOffSpeed.Text)
    End Sub
End Class
