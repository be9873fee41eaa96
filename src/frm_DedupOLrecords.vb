' Drives a two-tab Windows Forms tool. One tab fills a tree from the Outlook folder hierarchy over
' COM and hands the form-level folder to ReadDataRecords and DeleteDataRecords. The other sorts a
' text file into "@domain" lines and address lines, removes duplicates or addresses covered by a
' listed domain, and writes the rest to a derived "_out" file. Load must run first: it fixes
' HOMEPath and the ini path, fills the language list, applies the culture and restores saved
' options, because every status text is looked up through the language selected in cmbLanguage.
' Options go back to the ini file as they change or on exit, and a row of marker images on each
' tab shows how far its workflow has got.
Imports System.Globalization
Imports btAbout
Imports btLMClient
Imports System.IO
Imports Microsoft.Office.Interop
Imports btLogging
Imports Microsoft.Win32

Imports System.Globalization.cls_LanguageCollector
Imports System.Globalization.cls_FormLanguageSwitchSingleton

''' <summary>
''' Main form with two tabs, one for listing and deleting duplicate Outlook items and one for
''' cleaning text lists of junk domains and addresses. Options and the language are kept in
''' zenveNo.ini in the home folder.
''' </summary>
Public Class frm_DedupOLrecords

    ''' <summary>
    ''' The Outlook folder passed to ReadDataRecords and DeleteDataRecords. In this file it is
    ''' assigned only inside OutlookFolderNames, where each top-level store overwrites it in turn,
    ''' so after a tree load it holds the last store enumerated.
    ''' </summary>
    Private objOutlookFolder As Outlook.MAPIFolder
    Dim cc As New cls_ControlCatcher

    ''' <summary>
    ''' STAThread is required for Windows Forms and for the COM calls into Outlook made by this
    ''' form; visual styles are enabled before the form is created so its controls pick them up.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.DoEvents()
        Application.Run(New frm_DedupOLrecords)
    End Sub

    ''' <summary>
    ''' Startup sequence whose order matters: paths first, then the debug flag, then the ini path,
    ''' because LoadLanguageData and the option reads need IniFileName and every later status text
    ''' needs a language already selected in cmbLanguage. Any exception ends the rest of the
    ''' sequence and is only written to the debug log.
    ''' </summary>
    Private Sub frm_DedupOLrecords_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim mySelfmadeClass As New cls_SelfmadeClass
            Dim InFolder, FoundTextTitle, FoundText As String

            DevEnviron = mySelfmadeClass.IsInIDE()

            BINPath = GetStartupPath()
            If DevEnviron = True Then
                ' In the IDE the home folder is the part of the startup path before "\SOURCE\":
                ' "C:\Dev\Tool\SOURCE\bin\Debug" gives "C:\Dev\Tool". If "\SOURCE\" is absent,
                ' InStr returns 0, Left receives -1 and throws, and the outer Catch ends Load.
                HOMEPath = Strings.Left(BINPath, InStr(BINPath, "\SOURCE\") - 1)
                FoundTextTitle = Me.Text & "_resx.csv"
                ' The CSV name has no folder, so it resolves against the current directory; an
                ' existing file is removed before FindAllControls is called with that name, here
                ' and again for frm_Settings.
                If File.Exists(FoundTextTitle) = True Then File.Delete(FoundTextTitle)
                InFolder = Application.ProductName & ".1.2.0"
                FoundText = "Form" & System.IO.Path.DirectorySeparatorChar & "frm_DedupOLrecords"

                cc.FindAllControls(Me, ToolTip1, FoundText, FoundTextTitle, InFolder)

                FoundTextTitle = frm_Settings.Text & "_resx.csv"
                If File.Exists(FoundTextTitle) = True Then File.Delete(FoundTextTitle)
                FoundText = "Form" & System.IO.Path.DirectorySeparatorChar & "frm_Settings"

                cc.FindAllControls(frm_Settings, ToolTip1, FoundText, FoundTextTitle, InFolder)
            Else
                HOMEPath = GetHOMEPath()
            End If

            ' Debug logging is on exactly when a file named by DebugOutputFile exists in the
            ' user's temp folder; the flag is set before the first StoreDebugInfoFile call so that
            ' call already follows it.
            If File.Exists(My.Computer.FileSystem.SpecialDirectories.Temp & System.IO.Path.DirectorySeparatorChar & DebugOutputFile) = True Then
                DebugOutputOn = True
                StoreDebugInfoFile("Debug Logging is switched on.", "", "", "", "", "")
            Else
                DebugOutputOn = False
                StoreDebugInfoFile("Debug Logging is switched off.", "", "", "", "", "")
            End If

            ' The splash screen is modal, so Load waits here until it closes; in the IDE it is
            ' skipped.
            If DevEnviron = False Then
                Dim SplForm As New frm_SplashScreen
                SplForm.ShowDialog()
            End If

            ' Must be set before LoadLanguageData and the option reads below, which all take
            ' IniFileName.
            IniFileName = HOMEPath & System.IO.Path.DirectorySeparatorChar & "zenveNo.ini"

            ' Checking rdbFirst fires rdbFirst_CheckedChanged, which disables txtAny and sets it
            ' to "0".
            rdbFirst.Checked = True
            pickFolderFlg = True
            LicCheck = True

            ' Calling the Apply handler directly puts the loaded culture on the controls and menus
            ' and writes the language back to the ini file before any message lookup below.
            LoadLanguageData()
            btnApplyLanguage_Click(sender, e)

            ' Delete stays disabled until btnReadData_Click has filled the list.
            btnDeleteData.Enabled = False

            Dim CultureInfoDisplayItem As cls_CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message10", CultureInfoDisplayItem.CultureInfo)

            ToolStripStatusLabel1.Text = msg
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = 100

            ' The folder tree panel starts collapsed; chkUsePermPickList opens it.
            SplitContainer1.Panel1Collapsed = True
            SplitContainer1.Panel1.Hide()
            picSpin.Visible = False

            ' Passing 0 hides all three step markers on each tab.
            MarkButtonsOL(0)
            MarkButtonsJunkFile(0)

            Try
                mySelfmadeClass.SucheKeyInSYSDirect("General", "UsePermPickList", SuchKeyValue, IniFileName)
                ' CType to Boolean throws on an empty or non-Boolean entry; the message box then
                ' shows the error and the keys after it keep their current values. Setting
                ' chkUsePermPickList.Checked to True fires its CheckedChanged handler, so the tree
                ' panel opens and the Outlook folders are read during Load.
                chkUsePermPickList.Checked = CType(SuchKeyValue(1), Boolean)
                mySelfmadeClass.SucheKeyInSYSDirect("General", "IncludeSubFolder", SuchKeyValue, IniFileName)
                chkIncludeSubFolder.Checked = CType(SuchKeyValue(1), Boolean)
                mySelfmadeClass.SucheKeyInSYSDirect("General", "AutoUpdateCheck", SuchKeyValue, IniFileName)
                mnuSetAutoUpdateCheck.Checked = CType(SuchKeyValue(1), Boolean)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' The form is shown before the optional update check, so that check runs with the
            ' window already visible.
            CheckVersion(Me)
            Me.Show()
            ' The automatic check is the quiet one: it tells only of a newer version.
            If mnuSetAutoUpdateCheck.Checked = True Then Call New cls_Check4Update().Check4Update(False)
        Catch ex As Exception
            StoreDebugInfoFile("Sub: frm_DedupOLrecords_Load - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_DedupOLrecords_Load - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_DedupOLrecords_Load - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds TreeView1 from the Outlook MAPI namespace: one root node per top-level store, its
    ''' direct subfolders added here, and deeper levels filled by the recursive
    ''' OutlookFolderNamesSub. Blank folder names are skipped. The status bar names each folder as
    ''' it is read, and DoEvents keeps the window responsive between the COM calls.
    ''' </summary>
    Sub OutlookFolderNames()
        ' With On Error GoTo ex and Resume Next, a failing statement is skipped and execution
        ' carries on with the one after it, so one unreadable store or folder does not end the
        ' scan.
        On Error GoTo ex
        Dim objOL As Outlook.Application
        Dim objNS As Outlook.NameSpace
        Dim SelImageIdx, UnselImageIdx As Int16
        Dim Indent, SubIndent, IndentCount As Short
        Dim List As String
        Dim newTreenode As TreeNode
        Dim newTreenodeSub As TreeNode

        TreeView1.BeginUpdate()                                    ' turn off redrawing 
        TreeView1.Nodes.Clear()

        objOL = CType(CreateObject("Outlook.Application"), Outlook.Application)
        objNS = objOL.GetNamespace("MAPI")

        Dim CultureInfoDisplayItem As cls_CultureInfoDisplayItem

        IndentCount = CShort(objNS.Folders.Count)
        For Indent = 1 To IndentCount
            ' Each store overwrites the form-level field, the same object the Read and Delete
            ' buttons later pass on.
            objOutlookFolder = objNS.Folders.Item(Indent)
            List = objNS.Folders.Item(Indent).Name

            ' At level 0 the icon comes from the store itself; the Indent argument is not read at
            ' that level.
            Call DetermineTreeViewIcon(0, SelImageIdx, UnselImageIdx, Indent, objOutlookFolder)
            Dim newTreenodeRoot As New TreeNode(List, SelImageIdx, UnselImageIdx)
            TreeView1.Nodes.Add(newTreenodeRoot)

            If objOutlookFolder.Folders.Count <> 0 Then
                Dim subIndentCount As Integer = objOutlookFolder.Folders.Count
                For SubIndent = 1 To subIndentCount
                    If Trim(objOutlookFolder.Folders.Item(SubIndent).Name) <> "" Then
                        List = objOutlookFolder.Folders.Item(SubIndent).Name

                        CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
                        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message1", CultureInfoDisplayItem.CultureInfo)

                        ToolStripStatusLabel1.Text = msg & List

                        DetermineTreeViewIcon(1, SelImageIdx, UnselImageIdx, SubIndent, objOutlookFolder)

                        Dim newTreenodeChild As New TreeNode(List, SelImageIdx, UnselImageIdx)
                        ' Indent - 1 converts Outlook's 1-based store index to the 0-based TreeNode
                        ' index. Skipped blank names leave no node, so the new child is the last.
                        TreeView1.Nodes(Indent - 1).Nodes.Add(newTreenodeChild)
                        Application.DoEvents()
                        ' The node just added is fetched back as LastNode and handed to
                        ' OutlookFolderNamesSub together with the store, which looks the child up
                        ' by name to recurse into it.
                        newTreenode = TreeView1.Nodes.Item(Indent - 1)

                        newTreenodeSub = newTreenode.LastNode
                        OutlookFolderNamesSub(List, newTreenodeSub, objOutlookFolder)
                    End If
                Next SubIndent
            End If
        Next Indent

        TreeView1.EndUpdate()
        CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message2", CultureInfoDisplayItem.CultureInfo)

        ToolStripStatusLabel1.Text = msg

        Exit Sub
ex:
        Resume Next
    End Sub

    ''' <summary>
    ''' Adds the subfolders of the folder named nodeName under node, recursing once per level of
    ''' folder depth. An exception stops only this level: it is logged, and the caller continues
    ''' with the next sibling.
    ''' </summary>
    Sub OutlookFolderNamesSub(ByVal nodeName As String, ByVal node As System.Windows.Forms.TreeNode, ByVal objOutlookFolder As Outlook.MAPIFolder)
        Try
            Dim SelImageIdx, UnselImageIdx As Int16
            Dim SubIndent As Short
            Dim List As String
            Dim newTreenodeSub As TreeNode

            ' The parameter shadows the form field of the same name; being ByVal, re-pointing it
            ' to the child folder here leaves the field unchanged.
            objOutlookFolder = CType(objOutlookFolder.Folders.Item(nodeName), Outlook.MAPIFolder)

            Dim CultureInfoDisplayItem As cls_CultureInfoDisplayItem

            Dim subIndentCount As Integer = objOutlookFolder.Folders.Count
            For SubIndent = 1 To subIndentCount
                If Trim(objOutlookFolder.Folders.Item(SubIndent).Name) <> "" Then
                    List = objOutlookFolder.Folders.Item(SubIndent).Name

                    CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message1", CultureInfoDisplayItem.CultureInfo)

                    ToolStripStatusLabel1.Text = msg & List

                    ' SubIndent indexes the same Folders collection that DetermineTreeViewIcon
                    ' reads with Item(i), so the icon belongs to this child.
                    Call DetermineTreeViewIcon(1, SelImageIdx, UnselImageIdx, SubIndent, objOutlookFolder)
                    node.Nodes.Add(New TreeNode(List, SelImageIdx, UnselImageIdx))
                    Application.DoEvents()
                    ' Each recursive call re-reads Folders.Count of its own folder.
                    newTreenodeSub = node.LastNode
                    Call OutlookFolderNamesSub(List, newTreenodeSub, objOutlookFolder)
                End If
            Next SubIndent

        Catch ex As Exception
            StoreDebugInfoFile("Sub: OutlookFolderNamesSub - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: OutlookFolderNamesSub - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: OutlookFolderNamesSub - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Chooses image-list indexes from the folder's DefaultItemType and, for mail folders, its
    ''' English or German default name; level 0 inspects the store passed in, deeper levels the
    ''' child objOutlookFolder.Folders.Item(i). The first out value becomes the TreeNode ImageIndex
    ''' and the second its SelectedImageIndex, and every branch sets the second to 13, so the type
    ''' image shows while a node is unselected and image 13 while it is selected. Example: a mail
    ''' child named "Inbox" gives 10 and 13.
    ''' </summary>
    Sub DetermineTreeViewIcon(ByVal level As Int16, ByRef SelImageIdx As Int16, ByRef UnselImageIdx As Int16, ByVal i As Int16, ByVal objOutlookFolder As Outlook.MAPIFolder)
        Try
            If level = 0 Then
                ' Names are compared exactly, so a store with another name falls to the later
                ' branches.
                If objOutlookFolder.DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Name = "Persönliche Ordner" Or objOutlookFolder.Name = "Personal Folder") Then
                    SelImageIdx = 14
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.DefaultItemType = Outlook.OlItemType.olMailItem And Strings.Left(objOutlookFolder.Name, 9) = "Mailbox -" Then
                    ' Stores whose name starts with "Mailbox -" get the same indexes as the
                    ' personal-folder store.
                    SelImageIdx = 14
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.DefaultItemType = Outlook.OlItemType.olPostItem Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                Else
                    SelImageIdx = 12
                    UnselImageIdx = 13
                End If
            Else
                ' Mail folders are told apart only by name; the non-mail types are matched by type
                ' alone, so the Drafts, Junk and Quarantine tests coming after them do not change
                ' any result.
                If objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Folders.Item(i).Name = "Gelöschte Objekte" Or objOutlookFolder.Folders.Item(i).Name = "Deleted Items") Then
                    SelImageIdx = 2
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Folders.Item(i).Name = "Posteingang" Or objOutlookFolder.Folders.Item(i).Name = "Inbox") Then
                    SelImageIdx = 10
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Folders.Item(i).Name = "Postausgang" Or objOutlookFolder.Folders.Item(i).Name = "Outbox") Then
                    SelImageIdx = 9
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Folders.Item(i).Name = "Gesendete Objekte" Or objOutlookFolder.Folders.Item(i).Name = "Sent Items") Then
                    SelImageIdx = 3
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olAppointmentItem Then
                    SelImageIdx = 6
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olContactItem Then
                    SelImageIdx = 7
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olJournalItem Then
                    SelImageIdx = 4
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olNoteItem Then
                    SelImageIdx = 8
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olTaskItem Then
                    SelImageIdx = 0
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Folders.Item(i).Name = "Entwürfe" Or objOutlookFolder.Folders.Item(i).Name = "Drafts") Then
                    SelImageIdx = 1
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Folders.Item(i).Name = "Junk-E-Mail" Or objOutlookFolder.Folders.Item(i).Name = "Junk E-mail") Then
                    SelImageIdx = 5
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olMailItem And (objOutlookFolder.Folders.Item(i).Name = "quarantine" Or objOutlookFolder.Folders.Item(i).Name = "Quarantine") Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olPostItem Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                ElseIf objOutlookFolder.Folders.Item(i).DefaultItemType = Outlook.OlItemType.olDistributionListItem Then
                    SelImageIdx = 12
                    UnselImageIdx = 13
                Else
                    ' Unmatched mail folders and any other type get the generic index 12.
                    SelImageIdx = 12
                    UnselImageIdx = 13
                End If
            End If

        Catch ex As Exception
            ' On a COM failure the error is logged and a fallback is returned: 15 for a store, 12
            ' for a subfolder, with 13 as the selected image as elsewhere.
            StoreDebugInfoFile("Sub: DetermineTreeViewIcon - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: DetermineTreeViewIcon - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: DetermineTreeViewIcon - StackTrace: ", ex.StackTrace, "", "", "", "")
            If level = 0 Then
                SelImageIdx = 15
                UnselImageIdx = 13
            Else
                SelImageIdx = 12
                UnselImageIdx = 13
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Clears the list and has ReadDataRecords fill it from the form-level folder, passing the
    ''' status label, progress bar, header box and subfolder option; only after that is Delete
    ''' enabled. The cursor set by SetHourglass is reset at the end.
    ''' </summary>
    Private Sub btnReadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadData.Click
        SetHourglass()

        MarkButtonsOL(1)
        picSpin.Visible = True

        If LicCheck = False Or DevEnviron = False Then
            lstOLrecords.Items.Clear()
        End If
        lstOLrecords.Items.Clear()
        ReadDataRecords(objOutlookFolder, Me.lstOLrecords, ToolStripStatusLabel1, ToolStripProgressBar1, txtHeader, Me.chkIncludeSubFolder.Checked, cmbLanguage)

        btnDeleteData.Enabled = True
        picSpin.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only the two checkbox options are saved here; the language is saved on Apply and the update
    ''' flag when its menu item is clicked.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Dim mySelfmadeClass As New cls_SelfmadeClass

        mySelfmadeClass.PutKeyInSYSDirect("General", "UsePermPickList", CStr(chkUsePermPickList.Checked), IniFileName)
        mySelfmadeClass.PutKeyInSYSDirect("General", "IncludeSubFolder", CStr(chkIncludeSubFolder.Checked), IniFileName)

        Application.Exit()
    End Sub

    ''' <summary>
    ''' Hands the selection mode (rdbFirst, rdbLast, the checked-records option and the txtAny text)
    ''' to DeleteDataRecords along with the list filled by the last read. Afterwards list and header
    ''' are cleared and Delete is disabled, so another read is needed before the next delete.
    ''' </summary>
    Private Sub btnDeleteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteData.Click
        SetHourglass()

        MarkButtonsOL(2)
        picSpin.Visible = True

        DeleteDataRecords(objOutlookFolder, lstOLrecords, ToolStripStatusLabel1, ToolStripProgressBar1, Me.rdbFirst.Checked, Me.rdbLast.Checked, Me.rdbUseCheckedDataRec.Checked, Me.txtAny.Text, Me.chkIncludeSubFolder.Checked, cmbLanguage)
        Me.lstOLrecords.Items.Clear()
        btnDeleteData.Enabled = False
        txtHeader.Text = String.Empty
        picSpin.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the About dialog from the assembly attributes and shows the text of Licence.INI in the
    ''' home folder, or a fixed notice when that file is missing. BtAboutBox is used as the shared
    ''' default instance, so its fields are set before it is shown.
    ''' </summary>
    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim mAssemblyInfo As New AssemblyInfo
        Dim ReadText As String
        Dim ReadFileName As String = String.Empty

        BtAboutBox.lblTitle.Text = mAssemblyInfo.Product
        BtAboutBox.lblJobDescr.Text = mAssemblyInfo.Description
        BtAboutBox.lblTitle2.Text = "for Windows 7, 8, 8.1, 10"
        BtAboutBox.lblVersion.Text = mAssemblyInfo.Version
        BtAboutBox.lblBT.Text = mAssemblyInfo.Copyright
        BtAboutBox.lblWWW.Text = "http://vendor.example"
        BtAboutBox.lblINIFileName.Text = HOMEPath & System.IO.Path.DirectorySeparatorChar & "Licence.INI"
        BtAboutBox.lblRegTitle.Text = "zenveNo"

        ReadFileName = HOMEPath & System.IO.Path.DirectorySeparatorChar & "Licence.INI"

        If File.Exists(ReadFileName) Then
            Using reader As New System.IO.StreamReader(ReadFileName)
                ReadText = reader.ReadToEnd()
                BtAboutBox.txtLicence.Text = ReadText
            End Using
        Else
            BtAboutBox.txtLicence.Text = "Licence file not found."
        End If

        BtAboutBox.Visible = True
        BtAboutBox.Show()
    End Sub

    ''' <summary>
    ''' Shows the selected node's full path, the node texts from the root down joined by the tree's
    ''' path separator.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ToolStripStatusLabel1.Text = TreeView1.SelectedNode.FullPath
    End Sub

    ''' <summary>
    ''' Resets the Outlook tab to its post-load state while keeping the tree and options; the
    ''' markers show step 3 as reached.
    ''' </summary>
    Private Sub btnStartOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartOver.Click
        MarkButtonsOL(3)

        lstOLrecords.Items.Clear()
        btnDeleteData.Enabled = False
        txtHeader.Text = String.Empty

        Dim CultureInfoDisplayItem As cls_CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message10", CultureInfoDisplayItem.CultureInfo)
        ToolStripStatusLabel1.Text = msg
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Maximum = 100
        ToolStripProgressBar1.Value = ToolStripProgressBar1.Minimum

        picSpin.Visible = False
    End Sub

    ''' <summary>
    ''' Checked shows the tree panel and reads every Outlook folder at once; unchecked hides the
    ''' panel and empties the tree. pickFolderFlg always holds the inverse of the box. This handler
    ''' also runs from Load when the saved option checks the box.
    ''' </summary>
    Private Sub chkUsePermPickList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUsePermPickList.CheckedChanged
        If chkUsePermPickList.Checked = True Then
            SplitContainer1.Panel1Collapsed = False
            SplitContainer1.Panel1.Show()
            pickFolderFlg = False
            OutlookFolderNames()
        Else
            SplitContainer1.Panel1Collapsed = True
            SplitContainer1.Panel1.Hide()
            pickFolderFlg = True
            TreeView1.BeginUpdate()                                    ' turn off redrawing 
            TreeView1.Nodes.Clear()
            TreeView1.EndUpdate()                                    ' turn on redrawing 
        End If
    End Sub

    ''' <summary>
    ''' Shows the first func of three step markers and hides the rest: 2 shows picReadData and
    ''' picDeleteData and hides picStartOver; 0 hides all, and 3 or more shows all.
    ''' </summary>
    Public Sub MarkButtonsOL(ByVal func As Int16)
        Dim setFlg As Boolean
        Dim i As Int16
        For i = 1 To 3
            If i <= func Then
                setFlg = True
            Else
                setFlg = False
            End If
            Select Case i
                Case 1
                    picReadData.Visible = setFlg
                Case 2
                    picDeleteData.Visible = setFlg
                Case 3
                    picStartOver.Visible = setFlg
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Same scheme for the text-file tab: 1 shows only picAddJunkFile.
    ''' </summary>
    Public Sub MarkButtonsJunkFile(ByVal func As Int16)
        Dim setFlg As Boolean
        Dim i As Int16
        For i = 1 To 3
            If i <= func Then
                setFlg = True
            Else
                setFlg = False
            End If
            Select Case i
                Case 1
                    Me.picAddJunkFile.Visible = setFlg
                Case 2
                    Me.picCheckJunkFile.Visible = setFlg
                Case 3
                    Me.picClearJunkFields.Visible = setFlg
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Fills cmbLanguage from cls_LanguageCollector and selects the language saved in the ini file.
    ''' When the key is empty, the first available language is stored and selected. Selection works
    ''' by setting Text, so it depends on the stored name matching an entry's display text.
    ''' </summary>
    Public Sub LoadLanguageData()
        Dim mySelfmadeClass As New cls_SelfmadeClass

        Dim mLanguageCollector As New cls_LanguageCollector
        Dim LanguageCount As Integer

        Dim LanguagesAvail As Object = mLanguageCollector.GetLanguages(cls_LanguageCollector.LanguageNameDisplay.EnglishDisplayname, LanguageCount)
        cmbLanguage.Items.AddRange(CType(LanguagesAvail, Object()))

        mySelfmadeClass.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, IniFileName)

        If SuchKeyValue(1).Length = 0 Then
            mySelfmadeClass.PutKeyInSYSDirect("General", "Language", LanguagesAvail(0).DisplayName, IniFileName)
            cmbLanguage.Text = LanguagesAvail(0).DisplayName
        Else
            cmbLanguage.Text = SuchKeyValue(1)
        End If
    End Sub

    ''' <summary>
    ''' Menu items are translated apart from the form controls, from the Menu1 to Menu3 message keys
    ''' of the selected culture.
    ''' </summary>
    Public Sub LoadMenuText()
        Dim CultureInfoDisplayItem As cls_CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)

        Me.mnuOptions.Text = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu1", CultureInfoDisplayItem.CultureInfo)

        Me.mnuCheck4Updates.Text = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu2", CultureInfoDisplayItem.CultureInfo)

        Me.mnuSetAutoUpdateCheck.Text = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu3", CultureInfoDisplayItem.CultureInfo)

    End Sub

    ''' <summary>
    ''' Applies the selected culture to the form, then the menu texts, and saves the combo text as
    ''' the language. Load calls this directly, so whatever Load selected is written straight back
    ''' to the ini file.
    ''' </summary>
    Private Sub btnApplyLanguage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyLanguage.Click
        Dim CultureInfoDisplayItem As cls_CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        cls_FormLanguageSwitchSingleton.Instance.ChangeLanguage(Me, CultureInfoDisplayItem.CultureInfo)

        LoadMenuText()

        Application.DoEvents()

        Dim mySelfmadeClass As New cls_SelfmadeClass
        With cmbLanguage
            mySelfmadeClass.PutKeyInSYSDirect("General", "Language", .Text, IniFileName)
        End With
    End Sub

    ''' <summary>
    ''' Shared by three radio buttons and run both when one becomes checked and when it becomes
    ''' unchecked, so txtAny is disabled and reset to "0" whenever any of them changes; only rdbAny
    ''' enables it.
    ''' </summary>
    Private Sub rdbFirst_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbFirst.CheckedChanged, rdbLast.CheckedChanged, rdbUseCheckedDataRec.CheckedChanged
        txtAny.Enabled = False
        txtAny.Text = "0"
    End Sub

    Private Sub rdbAny_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAny.CheckedChanged
        txtAny.Enabled = True
    End Sub

    ''' <summary>
    ''' A new frm_Settings instance is shown modally, not the default instance that Load passes to
    ''' FindAllControls.
    ''' </summary>
    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        Dim mySetting As New frm_Settings
        mySetting.ShowDialog()
    End Sub

    ''' <summary>
    ''' An empty result from GetFileName leaves both boxes unchanged. Setting txtJunkFileIn.Text
    ''' fires its TextChanged handler, which derives the same output name once more.
    ''' </summary>
    Private Sub btnAddJunkFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddJunkFile.Click
        Dim mySelfmadeClass As New cls_SelfmadeClass
        Dim fil2rd As String

        SetHourglass()
        MarkButtonsJunkFile(1)

        fil2rd = mySelfmadeClass.GetFileName("Text files (*.txt)|*.txt|All files (*.*)|*.*")

        If fil2rd.Length > 0 Then
            Me.txtJunkFileIn.Text = fil2rd
            ' "_out" goes before the extension, whatever its case. Example: "C:\lists\junk.txt"
            ' gives "C:\lists\junk_out.txt".
            Me.txtJunkFileOut.Text = System.IO.Path.ChangeExtension(fil2rd, Nothing) & "_out" & System.IO.Path.GetExtension(fil2rd)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the input file line by line, sorts each line into domains (starting with "@") or
    ''' addresses ("@" after the first character), filters both by the chosen mode and writes
    ''' domains, then addresses, to the output file. Lines without "@" are dropped, and the output
    ''' groups all domains before all addresses whatever the input order.
    ''' </summary>
    Private Sub btnCheckJunkFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckJunkFile.Click

        Dim fil2rd As String
        Dim filenumOut As Short
        ' Both arrays start with one slot and the counters at -1, so the first entry lands at
        ' index 0; with no matching lines the single Nothing slot stays and is skipped on output
        ' because its length is 0.
        Dim arrRecordDom(0) As String
        Dim arrRecordMailaddress(0) As String
        Dim counterDom As Integer = -1
        Dim counterMailaddress As Integer = -1

        Try
            SetHourglass()
            MarkButtonsJunkFile(2)

            Dim CultureInfoDisplayItem As cls_CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message3", CultureInfoDisplayItem.CultureInfo)

            ToolStripStatusLabel1.Text = msg
            Application.DoEvents()

            ' FreeFile gives the next unused file number for the FileOpen/LineInput calls, which
            ' read until EOF.
            filenumOut = CType(FreeFile(), Short)
            FileOpen(filenumOut, Me.txtJunkFileIn.Text, OpenMode.Input)
            Do While Not EOF(filenumOut)
                fil2rd = LineInput(filenumOut)
                ' Cleaning runs before the "@" test, so NUL characters or a leading "ÿþ" do not
                ' hide a line's first character.
                fil2rd = Replace(fil2rd, vbNullChar, "")
                fil2rd = Replace(fil2rd, "ÿþ", "")
                If fil2rd IsNot Nothing Then
                    If Strings.Left(fil2rd, 1) = "@" Then
                        counterDom = counterDom + 1
                        ReDim Preserve arrRecordDom(counterDom)
                        arrRecordDom(counterDom) = fil2rd
                    ElseIf InStr(fil2rd, "@") > 1 Then
                        counterMailaddress = counterMailaddress + 1
                        ReDim Preserve arrRecordMailaddress(counterMailaddress)
                        arrRecordMailaddress(counterMailaddress) = fil2rd
                    End If
                End If
            Loop
            FileClose(filenumOut)

            ' Duplicate mode removes exact duplicates within each list separately. For each
            ' non-empty entry i every other equal entry is blanked, so the copy with the lowest
            ' index survives: "@a", "@b", "@a" becomes "@a", "@b", "". The work grows with the
            ' square of the list length.
            If rdoJustDuplicateDomains.Checked = True Then
                Dim i, j As Integer

                For i = 0 To UBound(arrRecordDom)
                    CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message4", CultureInfoDisplayItem.CultureInfo)
                    ToolStripStatusLabel1.Text = msg & arrRecordDom(i)
                    Application.DoEvents()
                    For j = 0 To UBound(arrRecordDom)
                        If arrRecordDom(i) <> String.Empty AndAlso i <> j AndAlso arrRecordDom(i) = arrRecordDom(j) Then
                            arrRecordDom(j) = String.Empty
                        End If
                    Next
                Next
                For i = 0 To UBound(arrRecordMailaddress)
                    CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message5", CultureInfoDisplayItem.CultureInfo)

                    ToolStripStatusLabel1.Text = msg & arrRecordMailaddress(i)
                    Application.DoEvents()
                    For j = 0 To UBound(arrRecordMailaddress)
                        If arrRecordMailaddress(i) <> String.Empty AndAlso i <> j AndAlso arrRecordMailaddress(i) = arrRecordMailaddress(j) Then
                            arrRecordMailaddress(j) = String.Empty
                        End If
                    Next
                Next
            ElseIf rdoJustRelatedDomains.Checked = True Then
                Dim i, j As Integer

                For i = 0 To UBound(arrRecordDom)
                    CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message4", CultureInfoDisplayItem.CultureInfo)
                    ToolStripStatusLabel1.Text = msg & arrRecordDom(i)
                    Application.DoEvents()
                    For j = 0 To UBound(arrRecordDom)
                        If arrRecordDom(i) <> String.Empty AndAlso i <> j AndAlso arrRecordDom(i) = arrRecordDom(j) Then
                            arrRecordDom(j) = String.Empty
                        End If
                    Next
                    For j = 0 To UBound(arrRecordMailaddress)
                        If arrRecordMailaddress(j) <> String.Empty AndAlso arrRecordDom(i) <> String.Empty AndAlso InStr(arrRecordMailaddress(j), arrRecordDom(i)) > 0 Then
                            arrRecordMailaddress(j) = String.Empty
                        End If
                    Next
                Next
            End If

            ' Blanked entries are skipped. If neither mode button is checked, both lists are
            ' written unfiltered. OpenMode.Output replaces an existing output file.
            filenumOut = CType(FreeFile(), Short)
            FileOpen(filenumOut, Me.txtJunkFileOut.Text, OpenMode.Output)
            Dim idx As Integer
            For idx = 0 To UBound(arrRecordDom)
                If Len(arrRecordDom(idx)) > 0 Then
                    PrintLine(filenumOut, arrRecordDom(idx))
                End If
            Next
            For idx = 0 To UBound(arrRecordMailaddress)
                If Len(arrRecordMailaddress(idx)) > 0 Then
                    PrintLine(filenumOut, arrRecordMailaddress(idx))
                End If
            Next
            FileClose(filenumOut)

            CultureInfoDisplayItem = CType(Me.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message6", CultureInfoDisplayItem.CultureInfo)
            ToolStripStatusLabel1.Text = msg

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            ' Any failure, a missing input path for one, puts the exception text in the status bar
            ' and is logged; the cursor is reset on this path as well.
            ToolStripStatusLabel1.Text = ex.Message
            Cursor.Current = Cursors.Default
            StoreDebugInfoFile("Sub: btnCheckJunkFile_Click - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: btnCheckJunkFile_Click - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: btnCheckJunkFile_Click - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: clearing txtJunkFileIn fires its TextChanged handler, which sets the markers
    ''' back to step 1, so step 3 is marked only after the fields are cleared.
    ''' </summary>
    Private Sub btnClearJunkFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearJunkFields.Click
        txtJunkFileIn.Text = String.Empty
        txtJunkFileOut.Text = String.Empty
        rdoJustDuplicateDomains.Checked = True
        MarkButtonsJunkFile(3)
    End Sub

    ''' <summary>
    ''' Keeps the output path in step with the input: "C:\lists\junk.txt" gives
    ''' "C:\lists\junk_out.txt", and "C:\lists\junk" with no extension gives "C:\lists\junk_out". An
    ''' empty input leaves the output box as it is, while any edit resets the markers to step 1.
    ''' </summary>
    Private Sub txtJunkFileIn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJunkFileIn.TextChanged
        SetHourglass()
        MarkButtonsJunkFile(1)
        If txtJunkFileIn.Text.Length > 0 Then
            Me.txtJunkFileOut.Text = System.IO.Path.ChangeExtension(txtJunkFileIn.Text, Nothing) & "_out" & System.IO.Path.GetExtension(txtJunkFileIn.Text)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtJunkFileIn_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtJunkFileIn.DragDrop
        PlaceFilename(e, DirectCast(sender, TextBox))
    End Sub

    Private Sub txtJunkFileIn_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtJunkFileIn.DragEnter
        ControlEffects(e)
    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect; other data keeps the effect the event arrived with.
    ''' </summary>
    Public Sub ControlEffects(ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Only the first of several dropped files is used; writing it into txtJunkFileIn fires that
    ''' box's TextChanged handler, which derives the output path.
    ''' </summary>
    Public Sub PlaceFilename(ByVal e As System.Windows.Forms.DragEventArgs, ByVal txt As System.Windows.Forms.TextBox)
        Dim objFiles() As String
        objFiles = CType(e.Data.GetData(DataFormats.FileDrop), String())
        txt.Text = objFiles(0)
    End Sub

    ''' <summary>
    ''' Manual check from the menu, passing True where the automatic check at startup passes False.
    ''' </summary>
    Private Sub mnuCheck4Updates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCheck4Updates.Click
        Dim myChk4Upd As New cls_Check4Update
        myChk4Upd.Check4Update(True)
    End Sub

    ''' <summary>
    ''' The check state is flipped here in code and saved at once; Load reads the same
    ''' AutoUpdateCheck key at the next start.
    ''' </summary>
    Private Sub mnuSetAutoUpdateCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetAutoUpdateCheck.Click
        Dim mySelfmadeClass As New cls_SelfmadeClass

        Me.mnuSetAutoUpdateCheck.Checked = Not Me.mnuSetAutoUpdateCheck.Checked
        mySelfmadeClass.PutKeyInSYSDirect("General", "AutoUpdateCheck", CStr(Me.mnuSetAutoUpdateCheck.Checked), IniFileName)
    End Sub

End Class
