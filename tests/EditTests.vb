Imports System.ComponentModel
Imports Xunit

Public Class EditTests
    Inherits FormDriver

    <Fact>
    Public Sub UntickingLocksTheGroupsOnlyWhenTheFormHasNoErrors()
        Dim frm As frmMain = StartForm()
        ' A 200-byte x200ECO file gives the form data to edit; ticking the activate box unlocks
        ' all three groups and disables Send while editing.
        frm.getConfigFile(TestUnit.WriteEco("a.eco", "x200ECO", 200))

        frm.chkECOActivateForm.Checked = True
        Assert.True(frm.grpMainSettings.Enabled AndAlso frm.grpAux1.Enabled AndAlso frm.grpStartup.Enabled)
        Assert.False(frm.SendDataToolStripMenuItem.Enabled)

        ' An engine-load minimum of 90 fails validation, so unticking must show Error and leave
        ' the groups unlocked instead of locking them.
        frm.txtEngineLoadMin.Text = "90"
        Raise(frm.txtEngineLoadMin, "OnValidating", New CancelEventArgs())
        frm.chkECOActivateForm.Checked = False
        Pump(200)
        Assert.Equal({"Error"}, Titles)
        Assert.True(frm.grpMainSettings.Enabled)
        Assert.False(frm.SendDataToolStripMenuItem.Enabled)

        ' After a valid minimum, a fresh tick and untick locks the groups and enables Send, and
        ' the value 10 is stored as 26 in byte 121.
        frm.txtEngineLoadMin.Text = "10"
        Raise(frm.txtEngineLoadMin, "OnValidating", New CancelEventArgs())
        frm.chkECOActivateForm.Checked = True
        frm.chkECOActivateForm.Checked = False
        Assert.False(frm.grpMainSettings.Enabled OrElse frm.grpAux1.Enabled OrElse frm.grpStartup.Enabled)
        Assert.True(frm.SendDataToolStripMenuItem.Enabled)
        Assert.Equal(26, frm.DataRecivedLPSString(121))
    End Sub
End Class
