''' <summary>The language switch and the Settings dialog.</summary>
Public Class LanguageTests

    ''' <summary>
    ''' The chosen language has to survive the window closing, because the second window below is
    ''' expected to open in German without anything being applied.
    ''' </summary>
    <Fact>
    Public Sub Language_SwitchesTextsMenusAndMessagesAndIsKeptForTheNextStart()
        FreshHome()
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            frm.cmbLanguage.Text = "German"
            frm.btnApplyLanguage.PerformClick()
            ' Start Over runs before the assertion so the status label, checked next, is expected
            ' to read Bereit, the ready text in the applied language.
            frm.btnStartOver.PerformClick()

            Assert.Equal({"Outlook-Daten", "Optionen", "Nach Updates suchen...", "Bereit"}, {frm.TabPage2.Text, frm.grpOptions.Text, frm.mnuCheck4Updates.Text, frm.ToolStripStatusLabel1.Text})
        End Using
        ' The window is disposed by now, so the stored choice is read from the home INI rather
        ' than from the form.
        Assert.Equal("German", IniValue("General", "Language"))

        Using frm As frm_DedupOLrecords = OpenMainWindow()
            Assert.Equal({"Outlook-Daten", "Bereit"}, {frm.TabPage2.Text, frm.ToolStripStatusLabel1.Text})

            ' The switch back is checked without Start Over, so only the tab, group and menu texts
            ' are asserted here.
            frm.cmbLanguage.Text = "English"
            frm.btnApplyLanguage.PerformClick()
            Assert.Equal({"Outlook Data", "Options", "Check for Updates..."}, {frm.TabPage2.Text, frm.grpOptions.Text, frm.mnuCheck4Updates.Text})
        End Using
    End Sub

    <Fact>
    Public Sub Settings_OpensInTheChosenLanguageAndCloseWritesTheKeysThatReadUses()
        ' With German stored, the dialog caption and the checkbox label are expected in German,
        ' with Subject on and To off at first.
        FreshHome("General|Language|German")
        UseStore(<Folders><Folder Name="Inbox" Type="0"><MailItem Subject="Hi" ReceivedTime="2026-11-02T10:00:00"/></Folder></Folders>)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            Dim shown As New List(Of Object)
            Dim captions As List(Of String) = WithDialogs(Sub() frm.btnSettings.PerformClick(),
                                                          Sub(dlg)
                                                              Dim settings As frm_Settings = dlg
                                                              shown.AddRange({settings.chkEmailSubject.Text, settings.chkEmailSubject.Checked, settings.chkEmailTo.Checked})
                                                              ' Both values are flipped before Close, so the INI
                                                              ' assertions below show that Close writes them and
                                                              ' opening does not.
                                                              settings.chkEmailSubject.Checked = False
                                                              settings.chkEmailTo.Checked = True
                                                              settings.btnCloseSettings.PerformClick()
                                                          End Sub)

            Assert.Equal({"Einstellungen"}, captions)
            Assert.Equal({"Betreff", True, False}, shown)
            ' The checkbox states are stored as the strings False and True.
            Assert.Equal({"False", "True"}, {IniValue("Settings", "EmailSubject"), IniValue("Settings", "EmailTo")})

            frm.chkUsePermPickList.Checked = True
            frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0).Nodes(0)
            frm.btnReadData.PerformClick()
            ' Trace: Subject drops out and To appears after ReceivedTime, so the read takes its
            ' keys from what Close just wrote.
            Assert.Equal("KEYS: EntryId~|~ReceivedTime~|~To~|~SenderEmailAddress", frm.txtHeader.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Settings_AnEmptyValueCountsAsFalseForReadAndDialog_AndTheOtherKeysAreKept()
        ' EmailTo is present with an empty value, while EmailCC is explicitly switched on.
        FreshHome("General|Language|German", "Settings|EmailTo|", "Settings|EmailCC|True")
        UseStore(<Folders><Folder Name="Inbox" Type="0"><MailItem Subject="Hi" ReceivedTime="2026-11-02T10:00:00"/></Folder></Folders>)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            frm.chkUsePermPickList.Checked = True
            frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0).Nodes(0)
            frm.btnReadData.PerformClick()
            ' Trace: the empty EmailTo leaves To out, Subject stays on by default, and CC joins
            ' after ReceivedTime.
            Assert.Equal("KEYS: EntryId~|~Subject~|~ReceivedTime~|~CC~|~SenderEmailAddress", frm.txtHeader.Text)

            Dim shown As New List(Of Object)
            Dim captions As List(Of String) = WithDialogs(Sub() frm.btnSettings.PerformClick(),
                                                          Sub(dlg)
                                                              Dim settings As frm_Settings = dlg
                                                              shown.AddRange({settings.chkEmailTo.Checked, settings.chkEmailSubject.Checked})
                                                              settings.btnCloseSettings.PerformClick()
                                                          End Sub)

            Assert.Equal({"Einstellungen"}, captions)
            ' The dialog shows the empty EmailTo as unchecked, just as the read treated it.
            Assert.Equal(New Object() {False, True}, shown)
            ' Closing without changes rewrites the empty EmailTo as False.
            Assert.Equal({"False", "True"}, {IniValue("Settings", "EmailTo"), IniValue("Settings", "EmailSubject")})
        End Using
    End Sub

End Class
