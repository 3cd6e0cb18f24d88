''' <summary>
''' Drives the main form through a language switch: it checks the English defaults and the stored
''' setting, applies German through the combo box and apply button, then starts a new form that
''' keeps the settings file and switches back to English. The second start shows German only because
''' the first form saved the choice, so the steps must run in this order.
''' </summary>
Public Class LanguageTests
    <Fact>
    Public Sub GermanIsAppliedSavedAndKeptForTheNextStart()
        Dim frm = StartForm()
        ' Joins the first top-level menu caption and its first two subitems into one string, so a
        ' single assertion covers all three captions.
        Dim menu = Function(f As Form) f.Menu.MenuItems(0).Text & "|" & f.Menu.MenuItems(0).MenuItems(0).Text & "|" & f.Menu.MenuItems(0).MenuItems(1).Text
        Assert.Equal({"English", "German (Deutsch)"}, frm.cmbLanguage.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        Assert.Equal(0, frm.cmbLanguage.SelectedIndex)
        Assert.Equal("Options|Check for Updates...|Automatic Update Check (ON/OFF)", menu(frm))
        Dim self As New cls_SelfmadeClass
        self.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, IniFileName)
        Assert.Equal("English", SuchKeyValue(1))

        frm.cmbLanguage.SelectedIndex = 1
        frm.btnApplyLanguage.PerformClick()
        Assert.Equal("Optionen|Nach Updates suchen...|Automatische Update-Prüfung (EIN/AUS)", menu(frm))
        Assert.Equal("Optionen", frm.grpOptions.Text)
        Assert.Equal("Unterordner extrahieren", frm.chkExtractSubFolder.Text)
        Assert.Equal("Dateien speichern in", frm.lblSaveFiles2Folder.Text)
        frm.Close()

        ' keepSettings leaves the ini file in place, so the language shown here is the one read
        ' back from disk.
        frm = StartForm(keepSettings:=True)
        Assert.Equal("German (Deutsch)", frm.cmbLanguage.Text)
        Assert.Equal("Feste Ordnerliste", frm.chkUsePermPickList.Text)
        Assert.EndsWith(" - [NICHT REGISTRIERTE VERSION]", frm.Text)

        frm.cmbLanguage.SelectedIndex = 0
        frm.btnApplyLanguage.PerformClick()
        Assert.Equal("Options", frm.grpOptions.Text)
        Assert.Equal("Use perm. Folder List", frm.chkUsePermPickList.Text)
        Assert.Equal("Options|Check for Updates...|Automatic Update Check (ON/OFF)", menu(frm))
        frm.Close()
    End Sub
End Class
