Imports System.Net
Imports System.Reflection
Imports System.Threading.Tasks

''' <summary>About box, update check, menu toggle, junk list tab and Exit.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' The box is one instance held by the main window, so the same object is checked after Close
    ''' and again after the second About.
    ''' </summary>
    <Fact>
    Public Sub About_ShowsProductVersionAndLicenceFileAndClosesAgain()
        FreshHome()
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            frm.btnAbout.PerformClick()

            Dim box As btAbout.btAboutBox = frm.BtAboutBox
            Assert.True(box.Visible)
            Assert.Equal({"zenveNo", "Finds and deletes duplicate Outlook records and cleans junk address lists.", "1.2.0.0", "Copyright © 2026 zenveNo", "http://vendor.example", GetHOMEPath() & "/Licence.INI"},
                         {box.lblTitle.Text, box.lblJobDescr.Text, box.lblVersion.Text, box.lblBT.Text, box.lblWWW.Text, box.lblINIFileName.Text})
            ' The licence text box is expected to hold the whole file content, unchanged.
            Assert.Equal(File.ReadAllText(GetHOMEPath() & "/Licence.INI"), box.txtLicence.Text)

            box.btnClose.PerformClick()
            Assert.False(box.Visible)

            ' Once the licence file is deleted, a second About shows a fixed message in place of
            ' its text.
            File.Delete(GetHOMEPath() & "/Licence.INI")
            frm.btnAbout.PerformClick()
            Assert.Equal("Licence file not found.", box.txtLicence.Text)
        End Using
    End Sub

    ''' <summary>Serves text once at a free address of this machine, which General/UpdateURL names.</summary>
    Private Shared Function ServeVersion(ByVal text As String) As HttpListener
        ' Binding to port 0 lets the operating system pick a free loopback port, and the probe
        ' stops at once so HttpListener can take that port.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()

        Dim server As New HttpListener
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.Start()
        ' The home is prepared here with UpdateURL pointing at the chosen port, which is why the
        ' callers do not call FreshHome themselves.
        FreshHome("General|UpdateURL|http://127.0.0.1:" & port & "/zenveNo.version")
        ' GetContext blocks on a pool thread until the first request, and only one response is
        ' written, so a second request to this address gets no answer.
        Task.Run(Sub()
                     Dim ctx As HttpListenerContext = server.GetContext()
                     Dim body() As Byte = System.Text.Encoding.ASCII.GetBytes(text)
                     ' The content length is set before any body bytes are written to the output
                     ' stream.
                     ctx.Response.ContentLength64 = body.Length
                     ctx.Response.OutputStream.Write(body, 0, body.Length)
                     ctx.Response.Close()
                 End Sub)
        Return server
    End Function

    <Theory>
    <InlineData("1.3.0", "A newer version 1.3.0 is available (this is 1.2.0.0).")>
    <InlineData("1.2.0.0", "Version 1.2.0.0 is up to date.")>
    Public Sub CheckForUpdates_TellsWhetherANewerVersionIsServed(ByVal served As String, ByVal told As String)
        ' The server comes first in the Using, so its home and UpdateURL exist before the main
        ' window starts.
        Using server As HttpListener = ServeVersion(served), frm As frm_DedupOLrecords = OpenMainWindow()
            Assert.Equal(told, WithDialogs(Sub() frm.mnuCheck4Updates.PerformClick()).Single())
        End Using
    End Sub

    <Fact>
    Public Sub CheckForUpdates_TellsWhenTheAddressDoesNotAnswer()
        ' Port 1 on loopback serves as an address where nothing is listening.
        FreshHome("General|UpdateURL|http://127.0.0.1:1/zenveNo.version")
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            Assert.StartsWith("The update address http://127.0.0.1:1/zenveNo.version does not answer", WithDialogs(Sub() frm.mnuCheck4Updates.PerformClick()).Single())
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticUpdateCheck_TogglesItsMarkAndStoresIt_AndTheNextStartChecksQuietly()
        Dim frm As frm_DedupOLrecords = Nothing
        ' A single served request is enough: the first start does not check, and only the second
        ' start fetches the version.
        Using server As HttpListener = ServeVersion("1.3.0")
            ' The shipped choice is off: the start asks nothing, so only the splash screen shows.
            Assert.Equal({""}, WithDialogs(Sub() frm = OpenMainWindow()))
            ' frm is assigned inside the lambda that WithDialogs runs, so this Using takes
            ' ownership only after that call returns.
            Using frm
                frm.mnuSetAutoUpdateCheck.PerformClick()
                ' One click changes both the menu mark and the stored INI value.
                Assert.Equal({"True", "True"}, {frm.mnuSetAutoUpdateCheck.Checked.ToString(), IniValue("General", "AutoUpdateCheck")})
            End Using

            ' With AutoUpdateCheck now True, the second start shows the splash screen and then the
            ' newer-version message without any menu click.
            Assert.Equal({"", "A newer version 1.3.0 is available (this is 1.2.0.0)."}, WithDialogs(Sub() frm = OpenMainWindow()))
            Using frm
                Assert.True(frm.mnuSetAutoUpdateCheck.Checked)
                frm.mnuSetAutoUpdateCheck.PerformClick()
                Assert.Equal({"False", "False"}, {frm.mnuSetAutoUpdateCheck.Checked.ToString(), IniValue("General", "AutoUpdateCheck")})
            End Using
        End Using
    End Sub

    ''' <summary>A junk list: a repeated domain and address, an address under a listed domain, lines without "@".</summary>
    Private Shared Function JunkFile(ByVal name As String, ByVal outName As String) As String
        ' The input goes in the temp folder, and the output is expected beside it.
        Dim file As String = Path.Combine(Path.GetTempPath(), name)
        IO.File.WriteAllLines(file, {"@a.example", "x@c.example", "@b.example", "no address", "", "@a.example", "y@a.example", "x@c.example"})
        ' Any output left from an earlier run is deleted so it cannot satisfy the file assertions.
        IO.File.Delete(Path.Combine(Path.GetTempPath(), outName))
        Return file
    End Function

    <Fact>
    Public Sub JunkList_AddedFileIsCheckedForDuplicatesAndClearEmptiesTheFields()
        FreshHome()
        Dim input As String = JunkFile("list.TXT", "list_out.TXT")
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            frm.TabControl1.SelectedTab = frm.TabPage1
            WithDialogs(Sub() frm.btnAddJunkFile.PerformClick(),
                        Sub(dlg)
                            ' The file dialog's controls are flattened one level: each top-level
                            ' control plus its direct children.
                            Dim controls As IEnumerable(Of Control) = dlg.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c}))
                            ' The file-name box is picked as the only unnamed editable combo box.
                            controls.OfType(Of ComboBox).Single(Function(c) c.Name = "" AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = input
                            dlg.AcceptButton.PerformClick()
                        End Sub)
            ' The output path is derived from the input, with _out inserted before the extension
            ' in the same folder, so list.TXT becomes list_out.TXT.
            Assert.Equal({input, Path.Combine(Path.GetTempPath(), "list_out.TXT")}, {frm.txtJunkFileIn.Text, frm.txtJunkFileOut.Text})

            frm.btnCheckJunkFile.PerformClick()
            Assert.Equal({"@a.example", "@b.example", "x@c.example", "y@a.example"}, File.ReadAllLines(frm.txtJunkFileOut.Text))
            Assert.Equal("The junk file is cleaned.", frm.ToolStripStatusLabel1.Text)

            frm.btnClearJunkFields.PerformClick()
            Assert.Equal({"", ""}, {frm.txtJunkFileIn.Text, frm.txtJunkFileOut.Text})

            frm.btnCheckJunkFile.PerformClick()
            ' With both fields empty, checking reports a path error on the status bar instead of
            ' writing a file.
            Assert.Equal("Path/File access error.", frm.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub JunkList_DroppedFileIsCheckedForAddressesUnderAListedDomain()
        FreshHome()
        Dim input As String = JunkFile("junk.lst", "junk_out.lst")
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            frm.TabControl1.SelectedTab = frm.TabPage1
            Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {input}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
            ' OnDragEnter and OnDragDrop are non-public on Control, so reflection raises them on
            ' the text box with the same event arguments.
            GetType(Control).GetMethod("OnDragEnter", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtJunkFileIn, {drop})
            GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtJunkFileIn, {drop})
            ' Handling drag enter must have set the effect to Copy for a file drop.
            Assert.Equal(DragDropEffects.Copy, drop.Effect)
            Assert.Equal(Path.Combine(Path.GetTempPath(), "junk_out.lst"), frm.txtJunkFileOut.Text)

            frm.rdoJustRelatedDomains.Checked = True
            frm.btnCheckJunkFile.PerformClick()
            Assert.Equal({"@a.example", "@b.example", "x@c.example", "x@c.example"}, File.ReadAllLines(frm.txtJunkFileOut.Text))
        End Using
    End Sub

    <Fact>
    Public Sub Exit_StoresTheFolderOptionsForTheNextStart()
        FreshHome()
        UseStore(<Folders><Folder Name="Inbox" Type="0"/></Folders>)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            frm.chkUsePermPickList.Checked = True
            frm.chkIncludeSubFolder.Checked = True
            ' Exit is pressed while the window is open, and the INI is read only after it has been
            ' disposed.
            frm.btnExit.PerformClick()
        End Using
        Assert.Equal({"True", "True"}, {IniValue("General", "UsePermPickList"), IniValue("General", "IncludeSubFolder")})

        Using frm As frm_DedupOLrecords = OpenMainWindow()
            Assert.True(frm.chkUsePermPickList.Checked And frm.chkIncludeSubFolder.Checked)
            ' On the next start the restored pick-list option comes with a filled folder tree.
            Assert.Equal("Mailbox - Test", frm.TreeView1.Nodes(0).Text)
        End Using
    End Sub

End Class
