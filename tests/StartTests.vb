''' <summary>
''' Checks what a start leaves in place given only the home INI and the licence file. A plain start
''' shows English tabs and status, offers English and German, takes IncludeSubFolder from the INI,
''' marks the title as unregistered and leaves a Key= line in Licence.INI. A licence key that is
''' refused keeps that mark, leaves LicCheck False and stays in the file. The debug log is written
''' only while its file exists beforehand and is not created otherwise. The control catcher writes
''' one CSV row per control, holding the passed label, form, name, text and tooltip.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_OpensTheUnregisteredMainWindowWithItsOptions()
        FreshHome("General|IncludeSubFolder|True")
        File.Delete(Path.Combine(Path.GetTempPath(), btLogging.DebugOutputFile))

        Using frm As frm_DedupOLrecords = OpenMainWindow()
            Assert.Equal({"Outlook Data", "Junk Data"}, frm.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Assert.Equal("Ready", frm.ToolStripStatusLabel1.Text)
            Assert.Equal({"English", "German"}, frm.cmbLanguage.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.True(frm.chkIncludeSubFolder.Checked)
            Assert.False(frm.chkUsePermPickList.Checked)
            Assert.Equal("zenveNo - [NICHT REGISTRIERTE VERSION]", frm.Text)
        End Using
        Assert.Contains("Key=", File.ReadAllLines(GetHOMEPath() & "/Licence.INI"))
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), btLogging.DebugOutputFile)))
    End Sub

    <Fact>
    Public Sub Licence_ARefusedLicenceKeepsTheSharewareMode()
        FreshHome()
        Dim licence As String = GetHOMEPath() & "/Licence.INI"
        File.WriteAllLines(licence, {"[Licence]", "ApplName=zenveNo", "Key=0123-4567-89AB"})

        Using frm As frm_DedupOLrecords = OpenMainWindow()
            Assert.EndsWith(" - [NICHT REGISTRIERTE VERSION]", frm.Text)
            Assert.False(LicCheck)
        End Using
        Assert.Contains("Key=0123-4567-89AB", File.ReadAllLines(licence))
    End Sub

    <Fact>
    Public Sub DebugLog_TakesTheErrorsWhileItsFileExists()
        FreshHome()
        UseStore(<Folders><Folder Name="Inbox" Type="0"><MailItem Subject="Hi"/></Folder></Folders>)
        Dim log As String = Path.Combine(Path.GetTempPath(), btLogging.DebugOutputFile)
        File.WriteAllText(log, "")
        Try
            Using frm As frm_DedupOLrecords = OpenMainWindow()
                WithDialogs(Sub() frm.btnReadData.PerformClick(), Sub(dlg) dlg.CancelButton.PerformClick())
                Dim lines() As String = File.ReadAllLines(log)
                Assert.EndsWith("Debug Logging is switched on.", lines(0))
                Assert.Contains(lines, Function(l) l.Contains("Sub: ReadDataRecords - Message   : "))

                ' Without a key the search of each record fails.
                FreshHome("Settings|EmailSenderEmailAddress|False", "Settings|EmailSubject|False", "Settings|EmailReceivedTime|False")
                frm.chkUsePermPickList.Checked = True
                frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0).Nodes(0)
                frm.btnReadData.PerformClick()
                Assert.Contains(File.ReadAllLines(log), Function(l) l.Contains("Sub: ReadDataRecords - Message   : Cannot parse condition."))
            End Using
        Finally
            File.Delete(log)
        End Try
    End Sub

    <Fact>
    Public Sub ControlCatcher_WritesEveryControlOfTheFormForTheTranslators()
        Dim csv As String = Path.GetTempFileName()
        Using frm As New frm_DedupOLrecords
            Call New cls_ControlCatcher().FindAllControls(frm, frm.ToolTip1, "Form/frm_DedupOLrecords", csv, "zenveNo.1.2.0")
        End Using

        Dim lines() As String = File.ReadAllLines(csv)
        Assert.Contains("""zenveNo.1.2.0"",""Form/frm_DedupOLrecords"",""btnAbout"","""",""About this application""", lines)
        Assert.Contains("""zenveNo.1.2.0"",""Form/frm_DedupOLrecords"",""rdbFirst"",""Keep first data record"",""""", lines)
    End Sub

End Class
