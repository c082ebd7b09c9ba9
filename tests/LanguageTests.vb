Imports Xunit

Public Class LanguageTests
    Inherits FormDriver

    ''' <summary>
    ''' Checks that among the four language items only the given one is checked, naming any item
    ''' that fails.
    ''' </summary>
    Private Shared Sub AssertOnlyChecked(ByVal frm As frmMain, ByVal item As Windows.Forms.ToolStripMenuItem)
        For Each language In {frm.DanishToolStripMenuItem, frm.EnglishToolStripMenuItem, frm.DeutschToolStripMenuItem, frm.SystemToolStripMenuItem}
            Assert.True(language.Checked = (language Is item), language.Name)
        Next
    End Sub

    <Fact>
    Public Sub TheChosenLanguageRebuildsTheFormAndIsRestoredAtTheNextStart()
        Dim frm As frmMain = StartForm()
        Dim oldLabel As Windows.Forms.Label = frm.lblRpm
        ' Choosing Danish rebuilds the form, so the old label is disposed and every later check
        ' must read controls through frm again.
        frm.DanishToolStripMenuItem.PerformClick()
        Assert.True(oldLabel.IsDisposed)
        Assert.Equal("Filer", frm.FileToolStripMenuItem.Text)
        Assert.Equal("ECO motoromdrejninger (o/min)", frm.lblRpm.Text)
        Assert.Equal("ingen", frm.cmb_0xDE.Items(0))
        ' The choice is stored as the language's English name in the Language setting.
        Assert.Equal("Danish", Setting("Language"))
        AssertOnlyChecked(frm, frm.DanishToolStripMenuItem)

        ' A restart that keeps the settings must come up in Danish with Danish checked.
        frm = StartForm(clearSettings:=False)
        Assert.Equal("Filer", frm.FileToolStripMenuItem.Text)
        AssertOnlyChecked(frm, frm.DanishToolStripMenuItem)

        frm.DeutschToolStripMenuItem.PerformClick()
        Assert.Equal("Datei", frm.FileToolStripMenuItem.Text)
        Assert.Equal("Haupt V-max km/t", frm.chkMaxKmh1.Text)
        Assert.Equal("German", Setting("Language"))
        AssertOnlyChecked(frm, frm.DeutschToolStripMenuItem)

        ' Switching back to English restores the English texts and the English combo items.
        frm.EnglishToolStripMenuItem.PerformClick()
        Assert.Equal("File", frm.FileToolStripMenuItem.Text)
        Assert.Equal("none", frm.cmb_0xDE.Items(0))
        Assert.Equal("English", Setting("Language"))
        AssertOnlyChecked(frm, frm.EnglishToolStripMenuItem)

        ' For System only the stored setting and the check mark are asserted.
        frm.SystemToolStripMenuItem.PerformClick()
        Assert.Equal("System", Setting("Language"))
        AssertOnlyChecked(frm, frm.SystemToolStripMenuItem)
    End Sub
End Class
