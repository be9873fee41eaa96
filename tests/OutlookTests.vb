Imports Microsoft.Office.Interop

''' <summary>Folder tree, read, delete and start over on stores that the tests write.</summary>
Public Class OutlookTests

    ''' <summary>
    ''' Inbox: a pair, a triple and a single by the shipped keys, and a pair in a subfolder; folders with
    ''' blank names that the tree skips.
    ''' </summary>
    Private Shared ReadOnly Mailbox As XElement =
        <Folders>
            <Folder Name=" " Type="0"/>
            <Folder Name="Inbox" Type="0">
                <MailItem EntryID="ID01" Subject="O'Neil" SenderEmailAddress="pat@example.com" ReceivedTime="2026-11-03T09:00:00"/>
                <MailItem EntryID="ID02" Subject="O'Neil" SenderEmailAddress="pat@example.com" ReceivedTime="2026-11-03T09:00:00"/>
                <MailItem EntryID="ID03" Subject="Hello" SenderEmailAddress="ann@example.com" ReceivedTime="2026-11-02T10:00:00"/>
                <MailItem EntryID="ID04" Subject="Hello" SenderEmailAddress="ann@example.com" ReceivedTime="2026-11-02T10:00:00"/>
                <MailItem EntryID="ID05" Subject="Hello" SenderEmailAddress="ann@example.com" ReceivedTime="2026-11-02T10:00:00"/>
                <MailItem EntryID="ID06" Subject="Single" SenderEmailAddress="ann@example.com" ReceivedTime="2026-11-04T09:00:00"/>
                <Folder Name="" Type="0"/>
                <Folder Name="Sub" Type="0">
                    <MailItem EntryID="ID07" Subject="Plan" SenderEmailAddress="ann@example.com" ReceivedTime="2026-11-05T09:00:00"/>
                    <MailItem EntryID="ID08" Subject="Plan" SenderEmailAddress="ann@example.com" ReceivedTime="2026-11-05T09:00:00"/>
                    <Folder Name="Deeper" Type="0"/>
                </Folder>
            </Folder>
            <Folder Name="Calendar" Type="1">
                <AppointmentItem EntryID="ID11" Subject="Dentist" Start="2026-12-01T08:00:00" End="2026-12-01T09:00:00"/>
                <AppointmentItem EntryID="ID12" Subject="Dentist" Start="2026-12-01T08:00:00" End="2026-12-01T09:00:00"/>
                <AppointmentItem EntryID="ID13" Subject="Review" Start="2026-12-03T13:00:00" End="2026-12-03T14:00:00"/>
            </Folder>
            <Folder Name="Contacts" Type="2">
                <ContactItem EntryID="ID21" FirstName="Carl" LastName="Dahl" Email1Address="carl@example.com"/>
                <ContactItem EntryID="ID22" FirstName="Carl" LastName="Dahl" Email1Address="carl@example.com"/>
                <ContactItem EntryID="ID23" FirstName="Eva" LastName="Ek" Email1Address="eva@example.com"/>
            </Folder>
            <Folder Name="Tasks" Type="3"/>
            <Folder Name="Junk E-mail" Type="0"/>
        </Folders>

    ''' <summary>Selects the mailbox's folder at index in the permanent folder list and reads it.</summary>
    Private Shared Function ReadFromTree(ByVal frm As frm_DedupOLrecords, ByVal index As Integer) As List(Of String)
        ' With the permanent pick list checked, Read uses the tree selection; without it a folder
        ' dialog opens instead, as Read_FromTheFolderPickedInTheDialog shows.
        frm.chkUsePermPickList.Checked = True
        ' The index counts only the folders the tree shows, since blank-named folders take none:
        ' in Mailbox, 0 is Inbox, 2 is Contacts and 3 is Tasks.
        frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0).Nodes(index)
        frm.btnReadData.PerformClick()
        Return frm.lstOLrecords.Items.Cast(Of String).ToList()
    End Function

    Private Shared Function EntryIds(ByVal entries As List(Of String)) As String()
        ' Every entry starts with its EntryID, and all IDs in these stores are four characters
        ' long.
        Return entries.Select(Function(e) Left(e, 4)).ToArray()
    End Function

    <Fact>
    Public Sub FolderTree_ListsTheFoldersWithIconsByTypeAndShowsTheSelectedPath()
        FreshHome()
        UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            frm.chkUsePermPickList.Checked = True

            Dim mailboxNode As TreeNode = frm.TreeView1.Nodes(0)
            Assert.Equal("Mailbox - Test", mailboxNode.Text)
            ' The mailbox node expects icon 14, while Inbox and Junk E-mail share type 0 yet
            ' expect 10 and 5, so the icon does not follow the type alone.
            Assert.Equal(14, mailboxNode.ImageIndex)
            ' The top-level folder named with a single space is left out of the tree.
            Assert.Equal({"Inbox", "Calendar", "Contacts", "Tasks", "Junk E-mail"}, mailboxNode.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({10, 6, 7, 0, 5}, mailboxNode.Nodes.Cast(Of TreeNode).Select(Function(n) n.ImageIndex))
            ' Inbox's unnamed subfolder is skipped too, so Sub is Inbox's first child and Deeper
            ' sits below it.
            Assert.Equal("Deeper", mailboxNode.Nodes(0).Nodes(0).Nodes(0).Text)
            Assert.Equal("The folder list is complete.", frm.ToolStripStatusLabel1.Text)

            frm.TreeView1.SelectedNode = mailboxNode.Nodes(0).Nodes(0)
            ' Selecting a node puts its full path, joined with slashes, on the status bar.
            Assert.Equal("Mailbox - Test/Inbox/Sub", frm.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Read_ListsEachGroupOfTheChosenFolderOnly()
        FreshHome()
        UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ' Subfolders are switched on, yet the expected list holds Inbox records only, without
            ' the Sub pair ID07 and ID08.
            frm.chkIncludeSubFolder.Checked = True
            Dim entries As List(Of String) = ReadFromTree(frm, 0)

            ' ID06 matches nothing by the default keys and is not listed, while the pair and then
            ' the triple follow in store order.
            Assert.Equal({"ID01", "ID02", "ID03", "ID04", "ID05"}, EntryIds(entries))
            ' Key values are joined with ~|~ in header order, and the time uses Date's default
            ' ToString, so the expectation is built the same way for any culture.
            Assert.Equal("ID03~|~Hello~|~" & New Date(2026, 11, 2, 10, 0, 0).ToString() & "~|~ann@example.com", entries(2))
            Assert.Equal("KEYS: EntryId~|~Subject~|~ReceivedTime~|~SenderEmailAddress", frm.txtHeader.Text)
            Assert.Equal("The data records are processed.", frm.ToolStripStatusLabel1.Text)
            Assert.True(frm.btnDeleteData.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Read_FromTheFolderPickedInTheDialog()
        FreshHome()
        UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ' Without the permanent pick list, Read opens a dialog whose only list box holds the
            ' store's folders.
            WithDialogs(Sub() frm.btnReadData.PerformClick(),
                        Sub(dlg)
                            Dim lst As ListBox = dlg.Controls.OfType(Of ListBox).Single()
                            ' The dialog's folders carry backslash paths, unlike the slash paths
                            ' in the tree and on the status bar.
                            lst.SelectedItem = lst.Items.Cast(Of Outlook.MAPIFolder).Single(Function(f) f.FolderPath = "\\Mailbox - Test\Calendar")
                            dlg.AcceptButton.PerformClick()
                        End Sub)

            ' Calendar items group by Subject, Start and End, so the two Dentist items pair up and
            ' Review stands alone.
            Assert.Equal({"ID11", "ID12"}, EntryIds(frm.lstOLrecords.Items.Cast(Of String).ToList()))
            Assert.Equal("KEYS: EntryId~|~Subject~|~Start~|~End", frm.txtHeader.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Read_GroupsContactsAndLogsOnWhenTheProfileAsks()
        ' The Profile key UseMSXAutentication is turned on, and the read must still group as
        ' usual.
        FreshHome("Profile|UseMSXAutentication|True")
        UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ' Index 2 is Contacts, where Carl Dahl twice forms the only group.
            Assert.Equal({"ID21", "ID22"}, EntryIds(ReadFromTree(frm, 2)))
            Assert.Equal("KEYS: EntryId~|~Email1Address~|~FirstName~|~LastName", frm.txtHeader.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Read_OfAnUnsupportedFolderGivesItsMessageInTheChosenLanguage()
        FreshHome("General|Language|German")
        UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            Dim shown As New List(Of String)
            ' The status label is overwritten later in the read, so every text it takes is
            ' recorded to find the message afterwards.
            AddHandler frm.ToolStripStatusLabel1.TextChanged, Sub() shown.Add(frm.ToolStripStatusLabel1.Text)

            ' Index 3 is Tasks, a folder type Read does not support, so the list stays empty.
            Assert.Empty(ReadFromTree(frm, 3))
            Assert.Contains("Dieser Ordnertyp wird nicht unterstützt.", shown)
        End Using
    End Sub

    <Fact>
    Public Sub Read_MatchesTimesWithinAMinuteOnly()
        FreshHome()
        UseStore(<Folders>
                     <Folder Name="Inbox" Type="0">
                         <MailItem EntryID="ID01" Subject="Hi" SenderEmailAddress="a@example.com" ReceivedTime="2026-11-02T10:00:00"/>
                         <MailItem EntryID="ID02" Subject="Hi" SenderEmailAddress="a@example.com" ReceivedTime="2026-11-02T10:00:59"/>
                         <MailItem EntryID="ID03" Subject="Hi" SenderEmailAddress="a@example.com" ReceivedTime="2026-11-02T10:01:01"/>
                     </Folder>
                 </Folders>)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ' 10:00:59 matches ID01, while 10:01:01, 61 seconds after it, does not.
            Assert.Equal({"ID01", "ID02"}, EntryIds(ReadFromTree(frm, 0)))
        End Using
    End Sub

    <Fact>
    Public Sub Read_MatchesAValueWithAQuote()
        FreshHome()
        UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ' The apostrophe in O'Neil has to go through the search that finds the pair, so ID01
            ' still heads the list.
            Assert.StartsWith("ID01~|~O'Neil~|~", ReadFromTree(frm, 0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub Read_MatchesLongAttendeesByTheirFirst250CharactersOnly()
        ' Required attendees become a key only through this setting.
        FreshHome("Settings|CalendarRequiredAttendees|True")
        ' The list is 319 characters long: nine names of 8, twenty-one of 9, and 29 separators of
        ' 2.
        Dim attendees As String = String.Join("; ", Enumerable.Range(1, 30).Select(Function(i) "Person " & i))
        UseStore(<Folders>
                     <Folder Name="Calendar" Type="1">
                         <AppointmentItem EntryID="ID11" Subject="Board" RequiredAttendees=<%= attendees %> Start="2026-12-01T08:00:00" End="2026-12-01T09:00:00"/>
                         <AppointmentItem EntryID="ID12" Subject="Board" RequiredAttendees=<%= attendees %> Start="2026-12-01T08:00:00" End="2026-12-01T09:00:00"/>
                         <AppointmentItem EntryID="ID13" Subject="Board" RequiredAttendees=<%= "Zed; " & attendees %> Start="2026-12-01T08:00:00" End="2026-12-01T09:00:00"/>
                     </Folder>
                 </Folders>)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ' ID13 starts with Zed; so its first 250 characters differ, while ID11 and ID12 agree
            ' throughout and pair up.
            Assert.Equal({"ID11", "ID12"}, EntryIds(ReadFromTree(frm, 0)))
        End Using
    End Sub

    ''' <summary>
    ''' Trace over groups ID01-02 and ID03-05 plus the single ID06: First keeps ID01 and ID03, Last
    ''' keeps ID02 and ID05, and Any 2 keeps each second record; Any 3 finds no third in the pair so
    ''' both stay, and the triple keeps ID05.
    ''' </summary>
    <Theory>
    <InlineData("First", "", "ID01,ID03,ID06")>
    <InlineData("Last", "", "ID02,ID05,ID06")>
    <InlineData("Any", "2", "ID02,ID04,ID06")>
    <InlineData("Any", "3", "ID01,ID02,ID05,ID06")>
    Public Sub Delete_KeepsTheChosenRecordOfEachGroup(ByVal keep As String, ByVal position As String, ByVal kept As String)
        FreshHome()
        Dim store As String = UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ReadFromTree(frm, 0)
            ' The keep option is found by name, rdb plus First, Last or Any, among GroupBox1's
            ' controls.
            CType(frm.GroupBox1.Controls("rdb" & keep), RadioButton).Checked = True
            frm.txtAny.Text = position
            frm.btnDeleteData.PerformClick()

            ' Comparing the ID strings with ID10 drops the Calendar and Contacts items, and the
            ' unread Sub pair must survive.
            Assert.Equal(kept.Split(","c).Concat({"ID07", "ID08"}), StoredItems(store, "EntryID").Where(Function(id) id < "ID10"))
            Assert.Empty(frm.lstOLrecords.Items)
        End Using
    End Sub

    <Fact>
    Public Sub Delete_RemovesExactlyTheCheckedRecords()
        FreshHome()
        Dim store As String = UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ReadFromTree(frm, 0)
            frm.rdbUseCheckedDataRec.Checked = True
            ' Items 1 and 3 are ID02 and ID04, the only records expected to go.
            frm.lstOLrecords.SetItemChecked(1, True)
            frm.lstOLrecords.SetItemChecked(3, True)
            frm.btnDeleteData.PerformClick()

            Assert.Equal({"ID01", "ID03", "ID05", "ID06", "ID07", "ID08"}, StoredItems(store, "EntryID").Where(Function(id) id < "ID10"))
        End Using
    End Sub

    <Fact>
    Public Sub Delete_StopsAtTheFifthRecordWhenUnlicensed()
        FreshHome()
        ' Subject i \ 2 turns fourteen items into seven pairs, ID00 and ID01 through ID12 and
        ' ID13.
        Dim store As String = UseStore(<Folders>
                                           <Folder Name="Inbox" Type="0">
                                               <%= From i In Enumerable.Range(0, 14) Select <MailItem EntryID=<%= "ID" & i.ToString("00") %> Subject=<%= "Subject " & i \ 2 %> ReceivedTime="2026-11-02T10:00:00"/> %>
                                           </Folder>
                                       </Folders>)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ReadFromTree(frm, 0)
            Dim messages As List(Of String) = WithDialogs(Sub() frm.btnDeleteData.PerformClick())

            ' Seven deletions would be due, but only five happen, so 14 minus 5 leaves 9.
            Assert.Equal(9, StoredItems(store, "EntryID").Count)
            Assert.Equal({"Now you have reached the max. number for Shareware record deletion (5 records)."}, messages)
        End Using
    End Sub

    <Fact>
    Public Sub CountOLFolderNames_AddsEverySubfolderForTheLicensedRead()
        UseStore(Mailbox)
        Dim inbox As Outlook.MAPIFolder = New Outlook.Application().GetNamespace("MAPI").Folders("Mailbox - Test").Folders("Inbox")
        ' FolderNames(1) already holds the start folder and count points at it, and each subfolder
        ' found is appended after it.
        Dim count As Short = 1
        ReDim FolderNames(1)
        FolderNames(1) = "//Mailbox - Test/Inbox"

        CountOLFolderNames(FolderNames(1), count, inbox)

        ' Sub and Deeper follow depth-first, and the blank-named folder under Inbox is not added.
        Assert.Equal({"//Mailbox - Test/Inbox/Sub", "//Mailbox - Test/Inbox/Sub/Deeper"}, FolderNames.Skip(2))
    End Sub

    <Fact>
    Public Sub OpenFolder_RaisesForAMissingFolderAndCreatesNone()
        Dim store As String = UseStore(Mailbox)
        Dim folder As Object = Nothing

        ' A missing path must raise, and the store file is then checked to confirm no Archive
        ' folder was created.
        Assert.NotNull(Record.Exception(Sub() OpenFolder("//Mailbox - Test/Inbox/Archive", New Outlook.Application().GetNamespace("MAPI"), folder)))
        Assert.Empty(XDocument.Load(store).Descendants("Folder").Where(Function(f) f.@Name = "Archive"))
    End Sub

    <Fact>
    Public Sub StartOver_ClearsListHeaderAndStatus()
        FreshHome()
        UseStore(Mailbox)
        Using frm As frm_DedupOLrecords = OpenMainWindow()
            ReadFromTree(frm, 0)
            ' Start Over resets everything the read set up: list, header, status, progress bar and
            ' the Delete button.
            frm.btnStartOver.PerformClick()

            Assert.Empty(frm.lstOLrecords.Items)
            Assert.Equal("", frm.txtHeader.Text)
            Assert.Equal("Ready", frm.ToolStripStatusLabel1.Text)
            Assert.Equal(0, frm.ToolStripProgressBar1.Value)
            Assert.False(frm.btnDeleteData.Enabled)
        End Using
    End Sub

End Class
