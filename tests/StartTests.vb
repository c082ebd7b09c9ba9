Imports Xunit

Public Class StartTests
    Inherits FormDriver

    <Fact>
    Public Sub FirstStartWritesTheDefaultsAndShowsTheVersion()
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
End Class
