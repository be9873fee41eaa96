' Finds duplicate Outlook mail, appointment and contact items in a folder, and in its subfolders
' when licensed, then deletes them. ReadAnalysisVariables first loads the date formats, the
' culture and the per-field key flags from the ini file into module fields. ReadDataRecords walks
' each folder with OpenFolder, builds a Find filter from the enabled keys for every item, and adds
' each match as an "EntryId~|~value~|~..." line to a checked list box. DeleteDataRecords parses
' those lines back, groups them by their value part and deletes all but the kept one, or deletes
' just the checked lines. FolderNames, SuchKeyValue, m_MAPISession and LicCheck are shared module
' state; CheckVersion must set LicCheck, and Read must fill the list before Delete runs.
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.IO
Imports SmMAPI.SmMAPI


Module mdl_DedupOLrecords

#Region "Member"

    ' -- Nur für LizenzCheck --
    Private Const LicGenericVolSerialNo As String = "4969773161"
    ''' <summary>
    ''' Both factors go to the licence client in CheckLicence and in CreateLicenceTemplate, so the
    ''' template and the later check are built from the same values.
    ''' </summary>
    Private Const LicFactor1 As Decimal = 5.89
    Private Const LicFactor2 As Decimal = 1.125

    ''' <summary>
    ''' When True, Read and Delete stop in the debugger after choosing the folder, CheckVersion
    ''' forces LicCheck to True, and CheckLicence treats any result as 0.
    ''' </summary>
    Public DevEnviron As Boolean
    Public BINPath As String
    ''' <summary>
    ''' CheckVersion builds the licence file path by appending Licence.INI to this directory.
    ''' </summary>
    Public HOMEPath As String
    ''' <summary>
    ''' Every SucheKeyInSYSDirect lookup in this module reads from this file.
    ''' </summary>
    Public IniFileName As String
    Public LicFileName As String
    ''' <summary>
    ''' Set by CheckVersion. When True, subfolders can be included and deletions are not capped.
    ''' When False, only the chosen folder is used, at most five records are deleted per folder, and
    ''' the window title gets the unregistered suffix.
    ''' </summary>
    Public LicCheck As Boolean
    ''' <summary>
    ''' When True, ReadDataRecords asks for the folder with the Outlook picker. When False, it takes
    ''' the folder path from the status label text.
    ''' </summary>
    Public pickFolderFlg As Boolean
    ''' <summary>
    ''' Folder paths in the form "//Store/Folder/Sub", used from index 1 upward; index 0 is left
    ''' empty. Read and Delete reset the array, and CountOLFolderNames appends the subfolders.
    ''' </summary>
    Public FolderNames() As String
    ''' <summary>
    ''' Lookup result slot shared by all settings reads; only element 1 is used. Each lookup
    ''' overwrites it, so every caller copies the value out before the next lookup.
    ''' </summary>
    Public SuchKeyValue(1) As String
    ''' <summary>
    ''' Message text shared by the status label, licence messages and error boxes.
    ''' </summary>
    Public msg As String
    ''' <summary>
    ''' Filled by CheckOS_PlattForm with the version text.
    ''' </summary>
    Public PlatformType As String
#End Region

#Region "Importings"

    ''' <summary>
    ''' Registry type code for a string value, passed to RegSetValueEx in SetRegValue.
    ''' </summary>
    Private Const REG_SZ As Integer = 1

    Private Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure

    ''' <summary>
    ''' The "A" aliases are the ANSI entry points, so Declare marshals key and value names as ANSI
    ''' strings.
    ''' </summary>
    Private Declare Function RegCreateKeyEx Lib "advapi32.dll" Alias "RegCreateKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
    Private Declare Function RegSetValueEx Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpData As String, ByVal cbData As Integer) As Integer
    Private Declare Function RegDeleteValue Lib "advapi32.dll" Alias "RegDeleteValueA" (ByVal hKey As Integer, ByVal lpValueName As String) As Integer
    Private Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String) As Integer
    Private Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Returns the executing assembly's directory without a trailing backslash.
    ''' </summary>
    Public Function AppPath() As String
        Dim strFull As String

        strFull = System.Reflection.Assembly.GetExecutingAssembly().Location
        ' Keeps everything before the last backslash. Example: "C:\Tools\Bin\prog.exe" gives
        ' "C:\Tools\Bin".
        AppPath = Mid(strFull, 1, InStrRev(strFull, "\") - 1)
    End Function

    ''' <summary>
    ''' A Settings value as a key flag. An empty value, as for a missing key, counts as False; any
    ''' other value that is not a Boolean throws.
    ''' </summary>
    Public Function SettingFlag(ByVal value As String) As Boolean
        ' AndAlso stops CBool from seeing the empty string, so a missing key never reaches the
        ' conversion.
        Return value <> "" AndAlso CBool(value)
    End Function

#End Region

#Region "Member"

    ''' <summary>
    ''' Handle of the MAPI session opened by LogOn. Zero means no session: LogOn only logs on while
    ''' it is zero, and LogOff sets it back to zero.
    ''' </summary>
    Private m_MAPISession As Integer
    ''' <summary>
    ''' Format strings from the [General] section, used with UseCultureInfo to write the date bounds
    ''' into Find filters.
    ''' </summary>
    Dim DateTimeFormat_Start As String
    Dim DateTimeFormat_End As String
    Dim DateTimeFormat_CreationTime As String
    Dim DateTimeFormat_ReceivedTime As String
    ''' <summary>
    ''' Culture name read from [General]. ReadDataRecords builds a CultureInfo from it to format the
    ''' filter dates.
    ''' </summary>
    Dim UseCultureInfo As String

    ''' <summary>
    ''' Mail key flags. Each True flag adds that property both to the Find filter and to the value
    ''' part of every listed line.
    ''' </summary>
    Dim EmailSenderEmailAddress As Boolean
    Dim EmailTo As Boolean
    Dim EmailReceivedByName As Boolean
    Dim EmailCC As Boolean
    Dim EmailSubject As Boolean
    Dim EmailSenderName As Boolean
    Dim EmailReceivedTime As Boolean
    Dim EmailCreationTime As Boolean

    ''' <summary>
    ''' Appointment key flags, used like the mail flags for folders whose default class is
    ''' IPM.Appointment.
    ''' </summary>
    Dim CalendarSubject As Boolean
    Dim CalendarOrganizer As Boolean
    Dim CalendarLocation As Boolean
    Dim CalendarRequiredAttendees As Boolean
    Dim CalendarOptionalAttendees As Boolean
    Dim CalendarBody As Boolean
    Dim CalendarStart As Boolean
    Dim CalendarEnd As Boolean
    Dim CalendarCreationTime As Boolean

    ''' <summary>
    ''' Contact key flags, used like the mail flags for folders whose default class is IPM.Contact.
    ''' </summary>
    Dim ContactFirstName As Boolean
    Dim ContactEmail1Address As Boolean
    Dim ContactBusinessTelephoneNumber As Boolean
    Dim ContactBusinessHomePage As Boolean
    Dim ContactBusinessAddressStreet As Boolean
    Dim ContactBusinessAddressCountry As Boolean
    Dim ContactBusinessAddressCity As Boolean
    Dim ContactMailingAddressStreet As Boolean
    Dim ContactMailingAddressCountry As Boolean
    Dim ContactMailingAddressCity As Boolean
    Dim ContactLastName As Boolean
    Dim ContactJobTitle As Boolean
    Dim ContactCreationTime As Boolean

#End Region

#Region "Public Sub"

    ''' <summary>
    ''' Fills lb with groups of matching items. For every item in every folder, all items equal on
    ''' the enabled keys are found and listed, and a group already listed under one of its EntryIds
    ''' is skipped. tssl carries the folder path in when no picker is used and shows progress; tspb
    ''' counts items; hd shows which keys each line holds; cmbl's selected culture picks the status
    ''' texts. objOutlookFolder is ByRef and is left at the chosen top folder for DeleteDataRecords.
    ''' </summary>
    Public Sub ReadDataRecords(ByRef objOutlookFolder As Outlook.MAPIFolder, ByVal lb As CheckedListBox, ByVal tssl As ToolStripStatusLabel, ByVal tspb As ToolStripProgressBar, ByVal hd As TextBox, ByVal extrSubFolder As Boolean, ByVal cmbl As ComboBox)
        ' Liest die entsprechenden MAPI Records aus der MS-Outlook Datenbank aus.
        ' erst EntryId-Adressen, dann Detaildaten

        Dim row As Object

        Dim StoreId As String = String.Empty
        Dim EntryId As String = String.Empty
        Dim EntryIdSearch As String = String.Empty

        Dim zeile As Short = 0
        Dim lbZeile As Short = 0

        Dim ifld As Short = 0
        Dim SearchString As String
        Dim i As Short

        ' Resets the folder list to the single top slot at index 1, dropping subfolders from any
        ' earlier run.
        ReDim FolderNames(1)

        Dim olkFolder As String

        Dim myCls As New cls_SelfmadeClass

        Try

            ' Must run before any filter is built, because the key flags, date formats and culture
            ' all come from here.
            Call ReadAnalysisVariables()

            Dim selItem As cls_CultureInfoDisplayItem

            With myCls
                Call .SucheKeyInSYSDirect("Profile", "UseMSXAutentication", SuchKeyValue, IniFileName)
            End With

            ' The Profile value is converted with CBool, so a missing or non-Boolean value throws
            ' into the outer Catch and the read ends after logging.
            If CBool(SuchKeyValue(1)) Then
                LogOn()
                '  check for open session
                If m_MAPISession = 0 Then
                    ' Without a session the read ends here with the default cursor restored,
                    ' before Outlook is touched.
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If
            End If

            ' ####################################################################################################################
            ' MAPI Outlook Satz einlesen
            Dim oApp As Outlook.Application = New Outlook.Application
            ' The MAPI namespace gives access to the top-level stores that OpenFolder starts from.
            Dim NamespaceMAPI As Outlook.NameSpace = oApp.GetNamespace("MAPI")

            If pickFolderFlg Then
                ' If the picker is cancelled, PickFolder returns Nothing and reading FolderPath
                ' throws into the outer Catch.
                objOutlookFolder = NamespaceMAPI.PickFolder
                olkFolder = objOutlookFolder.FolderPath
            Else
                ' The status label must hold the path without leading slashes. "//" is prepended
                ' to match the FolderPath form, so "Mailbox/Inbox" becomes "//Mailbox/Inbox".
                olkFolder = "//" & tssl.Text
            End If
            ' Turns Outlook's "\\Mailbox\Inbox" into "//Mailbox/Inbox", so OpenFolder and
            ' CountOLFolderNames can split the path on "/".
            olkFolder = Replace(olkFolder, "\", "/")

            If DevEnviron Then Debugger.Break()

            ' Subfolders are added only with a licence. Unlicensed runs read just the chosen
            ' folder, whatever extrSubFolder says.
            If LicCheck Then
                ' -- schau ob Unterordner (SUBFOLDERS) auch miteinbezogen werden sollen
                lbZeile = 1
                FolderNames(lbZeile) = olkFolder
                ' Positions objOutlookFolder at the top folder, which CountOLFolderNames needs as
                ' the root of its walk.
                Call OpenFolder(FolderNames(lbZeile), NamespaceMAPI, objOutlookFolder)
                ' - bei Unterverzeichnis checken
                If extrSubFolder Then
                    ' Appends every subfolder path depth-first after index 1 and raises lbZeile to
                    ' the last index used, which then bounds the folder loop.
                    Call CountOLFolderNames(FolderNames(lbZeile), lbZeile, objOutlookFolder)
                End If
            Else
                lbZeile = 1
                FolderNames(lbZeile) = olkFolder
                Call OpenFolder(FolderNames(lbZeile), NamespaceMAPI, objOutlookFolder)
                FolderNames(lbZeile) = olkFolder
            End If
            ' ####################################################################################################################

            Dim CultureInfo = New System.Globalization.CultureInfo(UseCultureInfo)  ' --> "sv-se" | "en-us"

            ' --- Folders durchwandern (anhand der Anzahl der ermittellten Ordner aus CountData) ---
            For i = 1 To lbZeile
                ' Shows the folder being read; the per-item progress text below replaces it.
                tssl.Text = FolderNames(i)
                ' Lets the form repaint while the long COM loop holds the UI thread.
                Call Application.DoEvents()

                ' The folder object is reused for every path, so each one is opened again from the
                ' namespace.
                Call OpenFolder(FolderNames(i), NamespaceMAPI, objOutlookFolder)

                ' The folder's default message class chooses the key set. A folder of any other
                ' class only gets Message8 in the status label.
                If objOutlookFolder.DefaultMessageClass = "IPM.Note" Then
                    hd.Text = "KEYS: EntryId"

                    StoreId = objOutlookFolder.StoreID

                    ' --> eigentliche Daten auslesen - DEFAULT Ordner 'Inbox' <----------

                    Try
                        ' ifld counts the items visited in this folder and drives the progress
                        ' bar.
                        ifld = 0

                        ' --- jedes MAPI Outlook E-Mail Item durchwandern ---
                        For Each row In objOutlookFolder.Items
                            ' zeile counts the lines added for the current item's matches; it
                            ' starts at zero for every item.
                            zeile = 0

                            ifld = ifld + 1
                            ' Maximum is set before Value, so assigning the item number stays
                            ' within the bar's range.
                            tspb.Maximum = objOutlookFolder.Items.Count
                            tspb.Value = ifld
                            tssl.Text = FolderNames(i) & " - " & tspb.Value & "/" & tspb.Maximum
                            Call Application.DoEvents()

                            ' === gleichen Records finden ===
                            Dim FilterSearch As String = String.Empty
                            Dim lb_WithKeys As String = String.Empty
                            ' Each enabled key adds " And [Name] = 'value'" to the filter and its
                            ' name to the header. The keys are added in a fixed order that the
                            ' line built from each match follows too.
                            If EmailSenderName Then
                                FilterSearch = FilterSearch & " And [SenderName] = " & Quote(row.SenderName)
                                lb_WithKeys = lb_WithKeys & "~|~" & "SenderName"
                            End If
                            If EmailSubject Then
                                FilterSearch = FilterSearch & " And [Subject] = " & Quote(row.Subject)
                                lb_WithKeys = lb_WithKeys & "~|~" & "Subject"
                            End If
                            ' Times match within one minute either side, with strict bounds.
                            ' Example: received at 10:30:20 gives > 10:29:20 and < 10:31:20,
                            ' written in DateTimeFormat_ReceivedTime, so the format decides how
                            ' exact the bounds are.
                            If EmailReceivedTime Then
                                Dim myDate As Date = row.ReceivedTime
                                Dim myDate2 As Date

                                myDate2 = myDate.AddMinutes(-1)
                                ' Quote wraps the text in apostrophes and doubles any inside, as
                                ' the Find filter syntax needs.
                                FilterSearch = FilterSearch & " And [ReceivedTime] > " & Quote(myDate2.ToString(DateTimeFormat_ReceivedTime, CultureInfo))
                                myDate2 = myDate.AddMinutes(1)
                                FilterSearch = FilterSearch & " And [ReceivedTime] < " & Quote(myDate2.ToString(DateTimeFormat_ReceivedTime, CultureInfo))

                                lb_WithKeys = lb_WithKeys & "~|~" & "ReceivedTime"
                            End If
                            If EmailCreationTime Then
                                Dim myDate As Date = row.CreationTime
                                Dim myDate2 As Date

                                myDate2 = myDate.AddMinutes(-1)
                                FilterSearch = FilterSearch & " And [CreationTime] > " & Quote(myDate2.ToString(DateTimeFormat_CreationTime, CultureInfo))
                                myDate2 = myDate.AddMinutes(1)
                                FilterSearch = FilterSearch & " And [CreationTime] < " & Quote(myDate2.ToString(DateTimeFormat_CreationTime, CultureInfo))

                                lb_WithKeys = lb_WithKeys & "~|~" & "CreationTime"
                            End If
                            If EmailCC Then
                                FilterSearch = FilterSearch & " And [CC] = " & Quote(row.CC)
                                lb_WithKeys = lb_WithKeys & "~|~" & "CC"
                            End If
                            If EmailReceivedByName Then
                                FilterSearch = FilterSearch & " And [ReceivedByName] = " & Quote(row.ReceivedByName)
                                lb_WithKeys = lb_WithKeys & "~|~" & "ReceivedByName"
                            End If
                            If EmailTo Then
                                FilterSearch = FilterSearch & " And [To] = " & Quote(row.To)
                                lb_WithKeys = lb_WithKeys & "~|~" & "To"
                            End If
                            If EmailSenderEmailAddress Then
                                FilterSearch = FilterSearch & " And [SenderEmailAddress] = " & Quote(row.SenderEmailAddress)
                                lb_WithKeys = lb_WithKeys & "~|~" & "SenderEmailAddress"
                            End If

                            ' Drops the first " And " (five characters). Example: " And [Subject]
                            ' = 'Hi'" becomes "[Subject] = 'Hi'". With no key enabled the filter
                            ' stays empty.
                            FilterSearch = Mid(FilterSearch, 6)
                            ' The header names EntryId and then the keys, in the same order as the
                            ' values in each listed line.
                            hd.Text = "KEYS: EntryId" & lb_WithKeys

                            Call Application.DoEvents()

                            Try
                                Dim oItems As Outlook.Items = Nothing
                                Dim oFoundItem As Object = Nothing

                                ' The Items object is kept in a variable, because FindNext
                                ' continues the search of the same Items object that ran Find.
                                oItems = objOutlookFolder.Items
                                ' The current item meets its own filter, so it is normally among
                                ' the matches.
                                oFoundItem = oItems.Find(FilterSearch)

                                zeile = 0
                                ' Walks every match of the filter; FindNext returns Nothing after
                                ' the last one.
                                Do While Not IsNothing(oFoundItem)
                                    EntryId = oFoundItem.EntryId

                                    ' -- ReadData from lb to check if the EntryId is already in there
                                    For iLBZeile As Int16 = 0 To lb.Items.Count - 1
                                        lb.SelectedIndex = iLBZeile
                                        If InStr(lb.SelectedItem, EntryId) > 0 Then
                                            Exit Do
                                        End If
                                    Next

                                    ' -- add the EntryId to the lb --> generate a message with all keys
                                    SearchString = EntryId

                                    If EmailSenderName Then
                                        SearchString = SearchString & "~|~" & oFoundItem.SenderName
                                    End If
                                    If EmailSubject Then
                                        SearchString = SearchString & "~|~" & oFoundItem.Subject
                                    End If
                                    If EmailReceivedTime Then
                                        ' Dates in the listed line use VB's default date-to-string
                                        ' conversion, not the filter format.
                                        SearchString = SearchString & "~|~" & oFoundItem.ReceivedTime
                                    End If
                                    If EmailCC Then
                                        SearchString = SearchString & "~|~" & oFoundItem.CC
                                    End If
                                    If EmailReceivedByName Then
                                        SearchString = SearchString & "~|~" & oFoundItem.ReceivedByName
                                    End If
                                    If EmailTo Then
                                        SearchString = SearchString & "~|~" & oFoundItem.To
                                    End If
                                    If EmailSenderEmailAddress Then
                                        SearchString = SearchString & "~|~" & oFoundItem.SenderEmailAddress
                                    End If

                                    ' The next match is fetched before deciding, so the code can
                                    ' tell whether the current match is the only one.
                                    oFoundItem = oItems.FindNext

                                    ' A match is listed only if another follows or one was already
                                    ' listed, so single items never appear. Trace for matches A
                                    ' and B: at A, B follows, so A is added and zeile becomes 1;
                                    ' at B, nothing follows but zeile is 1, so B is added. For a
                                    ' lone A, nothing is added.
                                    If Not IsNothing(oFoundItem) Or zeile > 0 Then
                                        zeile = zeile + 1
                                        lb.Items.Add(SearchString)
                                        Call Application.DoEvents()
                                    End If

                                Loop

                            Catch ex As Exception
                                ' A failing search is logged and the loop goes on with the next
                                ' item.
                                Call StoreDebugInfoFile("Sub: ReadDataRecords - Message   : ", ex.Message, "", "", "", "")
                            End Try

                        Next

                    Catch ex As Exception
                        ' An error outside the per-item search ends this folder's item walk; the
                        ' next folder in the list is still read.
                        EntryId = "Error In reading EntryId"
                        EntryIdSearch = "Error In reading EntryIdSearch"
                    End Try

                ElseIf objOutlookFolder.DefaultMessageClass = "IPM.Appointment" Then
                    ' Appointment folders follow the mail pattern with the calendar key set.
                    hd.Text = "KEYS: EntryId"

                    StoreId = objOutlookFolder.StoreID

                    ' --> eigentliche Daten auslesen - DEFAULT Ordner 'Calendar' <----------

                    Try
                        ifld = 0

                        ' --- jedes MAPI Outlook Appointment Item durchwandern ---
                        For Each row In objOutlookFolder.Items
                            zeile = 0

                            ifld = ifld + 1
                            tspb.Maximum = objOutlookFolder.Items.Count
                            tspb.Value = ifld
                            tssl.Text = FolderNames(i) & " - " & tspb.Value & "/" & tspb.Maximum
                            Call Application.DoEvents()

                            ' === gleichen Records finden ===
                            Dim FilterSearch As String = String.Empty
                            Dim lb_WithKeys As String = String.Empty
                            If CalendarBody Then
                                FilterSearch = FilterSearch & " And [Body] = " & Quote(row.Body)
                                lb_WithKeys = lb_WithKeys & "~|~" & "Body"
                            End If
                            If CalendarOptionalAttendees Then
                                ' Values over 250 characters are matched by their first 250
                                ' characters: at or after that prefix and before it with its last
                                ' character raised by one, so only values that start with it. The
                                ' list entry still shows the full value.
                                If Len(row.OptionalAttendees) > 250 Then
                                    ' Example: if the 250th character is "m", the filter asks for
                                    ' values at or after the 250-character prefix and before the
                                    ' first 249 characters followed by "n".
                                    FilterSearch = FilterSearch & " And [OptionalAttendees] >= " & Quote(Left(row.OptionalAttendees, 250)) & " And [OptionalAttendees] < " & Quote(Left(row.OptionalAttendees, 249) & ChrW(AscW(Mid(row.OptionalAttendees, 250, 1)) + 1))
                                Else
                                    ' - because FIND methode has char Value Rules
                                    FilterSearch = FilterSearch & " And [OptionalAttendees] = " & Quote(row.OptionalAttendees)
                                End If
                                lb_WithKeys = lb_WithKeys & "~|~" & "OptionalAttendees"
                            End If
                            If CalendarRequiredAttendees Then
                                ' Required attendees follow the same 250-character prefix rule as
                                ' optional attendees.
                                If Len(row.RequiredAttendees) > 250 Then
                                    FilterSearch = FilterSearch & " And [RequiredAttendees] >= " & Quote(Left(row.RequiredAttendees, 250)) & " And [RequiredAttendees] < " & Quote(Left(row.RequiredAttendees, 249) & ChrW(AscW(Mid(row.RequiredAttendees, 250, 1)) + 1))
                                Else
                                    ' - because FIND methode has char Value Rules
                                    FilterSearch = FilterSearch & " And [RequiredAttendees] = " & Quote(row.RequiredAttendees)
                                End If
                                lb_WithKeys = lb_WithKeys & "~|~" & "RequiredAttendees"
                            End If
                            If CalendarLocation Then
                                FilterSearch = FilterSearch & " And [Location] = " & Quote(row.Location)
                                lb_WithKeys = lb_WithKeys & "~|~" & "Location"
                            End If
                            If CalendarOrganizer Then
                                FilterSearch = FilterSearch & " And [Organizer] = " & Quote(row.Organizer)
                                lb_WithKeys = lb_WithKeys & "~|~" & "Organizer"
                            End If
                            If CalendarSubject Then
                                FilterSearch = FilterSearch & " And [Subject] = " & Quote(row.Subject)
                                lb_WithKeys = lb_WithKeys & "~|~" & "Subject"
                            End If
                            ' Start, End and CreationTime each match within one minute either
                            ' side, written with their own format string.
                            If CalendarStart Then
                                Dim myDate As Date = row.Start
                                Dim myDate2 As Date

                                myDate2 = myDate.AddMinutes(-1)
                                FilterSearch = FilterSearch & " And [Start] > " & Quote(myDate2.ToString(DateTimeFormat_Start, CultureInfo))
                                myDate2 = myDate.AddMinutes(1)
                                FilterSearch = FilterSearch & " And [Start] < " & Quote(myDate2.ToString(DateTimeFormat_Start, CultureInfo))

                                lb_WithKeys = lb_WithKeys & "~|~" & "Start"
                            End If
                            If CalendarEnd Then
                                Dim myDate As Date = row.End
                                Dim myDate2 As Date

                                myDate2 = myDate.AddMinutes(-1)
                                FilterSearch = FilterSearch & " And [End] > " & Quote(myDate2.ToString(DateTimeFormat_End, CultureInfo))
                                myDate2 = myDate.AddMinutes(1)
                                FilterSearch = FilterSearch & " And [End] < " & Quote(myDate2.ToString(DateTimeFormat_End, CultureInfo))

                                lb_WithKeys = lb_WithKeys & "~|~" & "End"
                            End If
                            If CalendarCreationTime Then
                                Dim myDate As Date = row.CreationTime
                                Dim myDate2 As Date

                                myDate2 = myDate.AddMinutes(-1)
                                FilterSearch = FilterSearch & " And [CreationTime] > " & Quote(myDate2.ToString(DateTimeFormat_CreationTime, CultureInfo))
                                myDate2 = myDate.AddMinutes(1)
                                FilterSearch = FilterSearch & " And [CreationTime] < " & Quote(myDate2.ToString(DateTimeFormat_CreationTime, CultureInfo))

                                lb_WithKeys = lb_WithKeys & "~|~" & "CreationTime"
                            End If

                            FilterSearch = Mid(FilterSearch, 6)
                            ' The header follows the filter order: Body, attendees, Location,
                            ' Organizer, Subject, then the times.
                            hd.Text = "KEYS: EntryId" & lb_WithKeys

                            Call Application.DoEvents()

                            Try
                                Dim oItems As Outlook.Items = Nothing
                                Dim oFoundItem As Object = Nothing

                                oItems = objOutlookFolder.Items
                                oFoundItem = oItems.Find(FilterSearch)

                                zeile = 0
                                Do While Not IsNothing(oFoundItem)
                                    EntryId = oFoundItem.EntryId

                                    ' -- ReadData from lb to check if the EntryId is already in there
                                    For iLBZeile As Int16 = 0 To lb.Items.Count - 1
                                        lb.SelectedIndex = iLBZeile
                                        If InStr(lb.SelectedItem, EntryId) > 0 Then
                                            Exit Do
                                        End If
                                    Next

                                    ' -- add the EntryId to the lb --> generate a message with all keys
                                    SearchString = EntryId

                                    ' Values are appended in the same order as the filter keys, so
                                    ' lines from the same group have identical value parts.
                                    If CalendarBody Then
                                        SearchString = SearchString & "~|~" & oFoundItem.Body
                                    End If
                                    If CalendarOptionalAttendees Then
                                        SearchString = SearchString & "~|~" & oFoundItem.OptionalAttendees
                                    End If
                                    If CalendarRequiredAttendees Then
                                        SearchString = SearchString & "~|~" & oFoundItem.RequiredAttendees
                                    End If
                                    If CalendarLocation Then
                                        SearchString = SearchString & "~|~" & oFoundItem.Location
                                    End If
                                    If CalendarOrganizer Then
                                        SearchString = SearchString & "~|~" & oFoundItem.Organizer
                                    End If
                                    If CalendarSubject Then
                                        SearchString = SearchString & "~|~" & oFoundItem.Subject
                                    End If
                                    If CalendarStart Then
                                        SearchString = SearchString & "~|~" & oFoundItem.Start
                                    End If
                                    If CalendarEnd Then
                                        SearchString = SearchString & "~|~" & oFoundItem.End
                                    End If
                                    If CalendarCreationTime Then
                                        SearchString = SearchString & "~|~" & oFoundItem.CreationTime
                                    End If

                                    oFoundItem = oItems.FindNext

                                    If Not IsNothing(oFoundItem) Or zeile > 0 Then
                                        zeile = zeile + 1
                                        lb.Items.Add(SearchString)
                                        Call Application.DoEvents()
                                    End If

                                Loop

                            Catch ex As Exception
                                Call StoreDebugInfoFile("Sub: ReadDataRecords - Message   : ", ex.Message, "", "", "", "")
                            End Try

                        Next

                    Catch ex As Exception
                        EntryId = "Error in reading EntryId"
                        EntryIdSearch = "Error in reading EntryIdSearch"
                    End Try

                ElseIf objOutlookFolder.DefaultMessageClass = "IPM.Contact" Then
                    ' Contact folders follow the same pattern with the contact key set.
                    hd.Text = "KEYS: EntryId"

                    StoreId = objOutlookFolder.StoreID

                    ' --> eigentliche Daten auslesen - DEFAULT Ordner 'Contacts' <----------

                    Try
                        ifld = 0

                        ' --- jedes MAPI Outlook Contact Item durchwandern ---
                        For Each row In objOutlookFolder.Items
                            zeile = 0

                            ifld = ifld + 1
                            tspb.Maximum = objOutlookFolder.Items.Count
                            tspb.Value = ifld
                            tssl.Text = FolderNames(i) & " - " & tspb.Value & "/" & tspb.Maximum
                            Call Application.DoEvents()

                            ' === gleichen Records finden ===
                            Dim FilterSearch As String = String.Empty
                            Dim lb_WithKeys As String = String.Empty
                            ' Contact keys are added in this order, and the listed line below uses
                            ' the same order.
                            If ContactBusinessAddressCity Then
                                FilterSearch = FilterSearch & " And [BusinessAddressCity] = " & Quote(row.BusinessAddressCity)
                                lb_WithKeys = lb_WithKeys & "~|~" & "BusinessAddressCity"
                            End If
                            If ContactBusinessAddressCountry Then
                                FilterSearch = FilterSearch & " And [BusinessAddressCountry] = " & Quote(row.BusinessAddressCountry)
                                lb_WithKeys = lb_WithKeys & "~|~" & "BusinessAddressCountry"
                            End If
                            If ContactBusinessAddressStreet Then
                                FilterSearch = FilterSearch & " And [BusinessAddressStreet] = " & Quote(row.BusinessAddressStreet)
                                lb_WithKeys = lb_WithKeys & "~|~" & "BusinessAddressStreet"
                            End If
                            If ContactBusinessHomePage Then
                                FilterSearch = FilterSearch & " And [BusinessHomePage] = " & Quote(row.BusinessHomePage)
                                lb_WithKeys = lb_WithKeys & "~|~" & "BusinessHomePage"
                            End If
                            If ContactBusinessTelephoneNumber Then
                                FilterSearch = FilterSearch & " And [BusinessTelephoneNumber] = " & Quote(row.BusinessTelephoneNumber)
                                lb_WithKeys = lb_WithKeys & "~|~" & "BusinessTelephoneNumber"
                            End If
                            If ContactEmail1Address Then
                                FilterSearch = FilterSearch & " And [Email1Address] = " & Quote(row.Email1Address)
                                lb_WithKeys = lb_WithKeys & "~|~" & "Email1Address"
                            End If
                            If ContactFirstName Then
                                FilterSearch = FilterSearch & " And [FirstName] = " & Quote(row.FirstName)
                                lb_WithKeys = lb_WithKeys & "~|~" & "FirstName"
                            End If
                            If ContactJobTitle Then
                                FilterSearch = FilterSearch & " And [JobTitle] = " & Quote(row.JobTitle)
                                lb_WithKeys = lb_WithKeys & "~|~" & "JobTitle"
                            End If
                            If ContactLastName Then
                                FilterSearch = FilterSearch & " And [LastName] = " & Quote(row.LastName)
                                lb_WithKeys = lb_WithKeys & "~|~" & "LastName"
                            End If
                            If ContactMailingAddressCity Then
                                FilterSearch = FilterSearch & " And [MailingAddressCity] = " & Quote(row.MailingAddressCity)
                                lb_WithKeys = lb_WithKeys & "~|~" & "MailingAddressCity"
                            End If
                            If ContactMailingAddressCountry Then
                                FilterSearch = FilterSearch & " And [MailingAddressCountry] = " & Quote(row.MailingAddressCountry)
                                lb_WithKeys = lb_WithKeys & "~|~" & "MailingAddressCountry"
                            End If
                            If ContactMailingAddressStreet Then
                                FilterSearch = FilterSearch & " And [MailingAddressStreet] = " & Quote(row.MailingAddressStreet)
                                lb_WithKeys = lb_WithKeys & "~|~" & "MailingAddressStreet"
                            End If
                            If ContactCreationTime Then
                                Dim myDate As Date = row.CreationTime
                                Dim myDate2 As Date

                                myDate2 = myDate.AddMinutes(-1)
                                FilterSearch = FilterSearch & " And [CreationTime] > " & Quote(myDate2.ToString(DateTimeFormat_CreationTime, CultureInfo))
                                myDate2 = myDate.AddMinutes(1)
                                FilterSearch = FilterSearch & " And [CreationTime] < " & Quote(myDate2.ToString(DateTimeFormat_CreationTime, CultureInfo))

                                lb_WithKeys = lb_WithKeys & "~|~" & "CreationTime"
                            End If

                            ' Removes the leading " And " in the same way as for mail.
                            FilterSearch = Mid(FilterSearch, 6)
                            hd.Text = "KEYS: EntryId" & lb_WithKeys

                            Call Application.DoEvents()

                            ' === gleichen Records finden ===
                            Try
                                Dim oItems As Outlook.Items = Nothing
                                Dim oFoundItem As Object = Nothing

                                oItems = objOutlookFolder.Items
                                oFoundItem = oItems.Find(FilterSearch)

                                zeile = 0
                                ' The matches are walked only when the first one found is a
                                ' contact, because a contacts folder can also hold items of other
                                ' classes.
                                If Not IsNothing(oFoundItem) Then
                                    If oFoundItem.MessageClass = "IPM.Contact" Then
                                        Do While Not IsNothing(oFoundItem)
                                            EntryId = oFoundItem.EntryId

                                            ' -- ReadData from lb to check if the EntryId is already in there
                                            For iLBZeile As Int16 = 0 To lb.Items.Count - 1
                                                lb.SelectedIndex = iLBZeile
                                                ' The same duplicate-EntryId check as for mail ends
                                                ' the walk when this group is already listed.
                                                If InStr(lb.SelectedItem, EntryId) > 0 Then
                                                    Exit Do
                                                End If
                                            Next

                                            ' -- add the EntryId to the lb --> generate a message with all keys
                                            SearchString = EntryId

                                            If ContactBusinessAddressCity Then
                                                SearchString = SearchString & "~|~" & oFoundItem.BusinessAddressCity
                                            End If
                                            If ContactBusinessAddressCountry Then
                                                SearchString = SearchString & "~|~" & oFoundItem.BusinessAddressCountry
                                            End If
                                            If ContactBusinessAddressStreet Then
                                                SearchString = SearchString & "~|~" & oFoundItem.BusinessAddressStreet
                                            End If
                                            If ContactBusinessHomePage Then
                                                SearchString = SearchString & "~|~" & oFoundItem.BusinessHomePage
                                            End If
                                            If ContactBusinessTelephoneNumber Then
                                                SearchString = SearchString & "~|~" & oFoundItem.BusinessTelephoneNumber
                                            End If
                                            If ContactEmail1Address Then
                                                SearchString = SearchString & "~|~" & oFoundItem.Email1Address
                                            End If
                                            If ContactFirstName Then
                                                SearchString = SearchString & "~|~" & oFoundItem.FirstName
                                            End If
                                            If ContactJobTitle Then
                                                SearchString = SearchString & "~|~" & oFoundItem.JobTitle
                                            End If
                                            If ContactLastName Then
                                                SearchString = SearchString & "~|~" & oFoundItem.LastName
                                            End If
                                            If ContactMailingAddressCity Then
                                                SearchString = SearchString & "~|~" & oFoundItem.MailingAddressCity
                                            End If
                                            If ContactMailingAddressCountry Then
                                                SearchString = SearchString & "~|~" & oFoundItem.MailingAddressCountry
                                            End If
                                            If ContactMailingAddressStreet Then
                                                SearchString = SearchString & "~|~" & oFoundItem.MailingAddressStreet
                                            End If
                                            If ContactCreationTime Then
                                                SearchString = SearchString & "~|~" & oFoundItem.CreationTime
                                            End If

                                            oFoundItem = oItems.FindNext

                                            ' As for mail, a single contact match adds no line.
                                            If Not IsNothing(oFoundItem) Or zeile > 0 Then
                                                zeile = zeile + 1
                                                lb.Items.Add(SearchString)
                                                Call Application.DoEvents()
                                            End If

                                        Loop
                                    End If
                                End If

                            Catch ex As Exception
                                ' Contact search errors are logged per item, and the walk goes on
                                ' with the next item.
                                Call StoreDebugInfoFile("Sub: ReadDataRecords - Message   : ", ex.Message, "", "", "", "")
                            End Try

                        Next

                    Catch ex As Exception
                        EntryId = "Error in reading EntryId"
                        EntryIdSearch = "Error in reading EntryIdSearch"
                    End Try

                Else
                    ' The message text is looked up in the culture chosen in cmbl.
                    selItem = CType(cmbl.SelectedItem, cls_CultureInfoDisplayItem)
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(My.Forms.frm_DedupOLrecords, "Message8", selItem.CultureInfo)
                    tssl.Text = msg
                End If

                Call Application.DoEvents()

            Next
            ' Delete starts from objOutlookFolder, so it is left at the chosen folder, not at the
            ' last subfolder read.
            Call OpenFolder(FolderNames(1), NamespaceMAPI, objOutlookFolder)

            ' ####################################################################################################################
            ' MAPI Outlook logoff
            Call LogOff()
            ' After all folders are done, the status label shows Message7 in the chosen culture.
            selItem = CType(cmbl.SelectedItem, cls_CultureInfoDisplayItem)
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(My.Forms.frm_DedupOLrecords, "Message7", selItem.CultureInfo)
            tssl.Text = msg
            ' ####################################################################################################################

        Catch ex As Exception
            ' Any other error ends the read; its message, source and stack trace are logged.
            Call StoreDebugInfoFile("Sub: ReadDataRecords - Message   : ", ex.Message, "", "", "", "")
            Call StoreDebugInfoFile("Sub: ReadDataRecords - Source    : ", ex.Source, "", "", "", "")
            Call StoreDebugInfoFile("Sub: ReadDataRecords - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes items listed by ReadDataRecords. With useCheckedLB, the EntryIds of the checked
    ''' lines are deleted. Otherwise the lines are grouped by value part, and per group one record
    ''' is kept: the first (KeepFirst), the last (KeepLast) or the 1-based position in KeepAny,
    ''' checked in that order. objOutlookFolder must still hold the folder Read left it at.
    ''' </summary>
    Public Sub DeleteDataRecords(ByRef objOutlookFolder As Outlook.MAPIFolder,
                                 ByVal lb As CheckedListBox,
                                 ByVal tssl As ToolStripStatusLabel,
                                 ByVal tspb As ToolStripProgressBar,
                                 ByVal KeepFirst As Boolean, ByVal KeepLast As Boolean,
                                 ByVal useCheckedLB As Boolean, ByVal KeepAny As String,
                                 ByVal extrSubFolder As Boolean,
                                 ByVal cmbl As ComboBox)

        Dim row As Object

        Dim StoreId As String = String.Empty
        Dim EntryId As String = String.Empty
        Dim EntryIdSearch As String = String.Empty

        Dim zeile As Short = 0
        Dim lbZeile As Short = 0

        Dim ifld As Short = 0
        Dim iGroup As Short
        Dim i As Short

        ' Resets the folder list so it is rebuilt from the top folder for this run.
        ReDim FolderNames(1)

        Dim olkFolder As String

        Dim myCls As New cls_SelfmadeClass

        ' MyPrimKey and MyPrimValue hold the EntryIds and value parts of the group being handled.
        Dim MyPrimKey(0) As String
        Dim MyPrimValue(0) As String
        ' MyPrimSearchKey holds the list lines; MyPrimSearchKey3 receives the lines moved out by
        ' the grouping passes, starting at index 1.
        Dim MyPrimSearchKey(0) As String
        Dim MyPrimSearchKey3(0) As String

        Try

            Dim selItem As cls_CultureInfoDisplayItem

            With myCls
                Call .SucheKeyInSYSDirect("Profile", "UseMSXAutentication", SuchKeyValue, IniFileName)
            End With

            ' Same rule as in Read: the Profile value must be Boolean text, and a missing session
            ' ends the run before Outlook is used.
            If CBool(SuchKeyValue(1)) Then
                LogOn()
                '  check for open session
                If m_MAPISession = 0 Then
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If
            End If

            ' ####################################################################################################################
            ' MAPI Outlook Satz einlesen
            Dim oApp As Outlook.Application = New Outlook.Application
            Dim NamespaceMAPI As Outlook.NameSpace = oApp.GetNamespace("MAPI")

            If pickFolderFlg Then
                ' The folder left by Read is reused; the picker opens only when no folder is set
                ' yet.
                If IsNothing(objOutlookFolder) Then objOutlookFolder = NamespaceMAPI.PickFolder
                olkFolder = objOutlookFolder.FolderPath
            Else
                ' The status label holds Read's message now, so the folder that was read is used.
                olkFolder = objOutlookFolder.FolderPath
            End If
            ' Converts to the slash form that OpenFolder splits on.
            olkFolder = Replace(olkFolder, "\", "/")

            If DevEnviron Then Debugger.Break()

            ' The subfolder list is built in the same way as in Read, so Delete visits the same
            ' folders.
            If LicCheck Then
                ' -- schau ob Unterordner (SUBFOLDERS) auch miteinbezogen werden sollen
                lbZeile = 1
                FolderNames(lbZeile) = olkFolder
                Call OpenFolder(FolderNames(lbZeile), NamespaceMAPI, objOutlookFolder)
                ' - bei Unterverzeichnis checken
                If extrSubFolder Then
                    Call CountOLFolderNames(FolderNames(lbZeile), lbZeile, objOutlookFolder)
                End If
            Else
                lbZeile = 1
                FolderNames(lbZeile) = olkFolder
                Call OpenFolder(FolderNames(lbZeile), NamespaceMAPI, objOutlookFolder)
                FolderNames(lbZeile) = olkFolder
            End If
            ' ####################################################################################################################

            ' --- Folders durchwandern (anhand der Anzahl der ermittellten Ordner aus CountData) ---
            For i = 1 To lbZeile
                ' Each folder is opened again by path, because the same object is reused for all
                ' of them.
                Call OpenFolder(FolderNames(i), NamespaceMAPI, objOutlookFolder)

                ' Only mail, appointment and contact folders are processed; other folders get
                ' Message8.
                If objOutlookFolder.DefaultMessageClass = "IPM.Note" Or
                        objOutlookFolder.DefaultMessageClass = "IPM.Appointment" Or
                        objOutlookFolder.DefaultMessageClass = "IPM.Contact" Then

                    StoreId = objOutlookFolder.StoreID

                    Try
                        ' ifld counts the deletions in this folder; the shareware cap below tests
                        ' it.
                        ifld = 0

                        If useCheckedLB Then
                            ' === geprüfte Daten löschen ===
                            For Each rrow As Object In lb.CheckedItems
                                ' Text before the first "~|~" is the EntryId, and the rest is the
                                ' value part. Example: "AB12~|~Smith~|~Hi" gives "AB12" and
                                ' "Smith~|~Hi".
                                MyPrimKey(0) = Left(rrow.ToString, InStr(rrow.ToString, "~|~") - 1)
                                MyPrimValue(0) = Mid(rrow.ToString, InStr(rrow.ToString, "~|~") + 3)

                                ' --- jedes MAPI Outlook Item durchwandern und gleiche löschen ---
                                For Each row In objOutlookFolder.Items
                                    ' Every item in the folder is compared by EntryId for each
                                    ' checked line.
                                    If row.EntryId = MyPrimKey(0) Then
                                        row.Delete()

                                        ifld = ifld + 1
                                        ' Without a licence, the fifth deletion in a folder shows
                                        ' a message, and Exit Try ends the work on that folder.
                                        If Not LicCheck And ifld = 5 Then
                                            MsgBox("Now you have reached the max. number for Shareware record deletion (" & ifld.ToString & " records).", MsgBoxStyle.Information)
                                            Exit Try
                                        End If
                                    End If
                                Next
                            Next
                        Else
                            ' -- read data from lb to array
                            Dim lbRecordIdx As Short = 0

                            Dim MyPrimSearchKeyNr As Short = 0
                            Dim MyPrimKeyNum As Short

                            Dim compareKeyData As String, Keydata As String
                            Dim bolBreak As Boolean, bolBreakInit As Boolean

                            ' Copies the list lines. Growing to index + 1 leaves one empty slot
                            ' after the last line, so the passes below run to UBound - 1.
                            For lbRecordIdx = 0 To lb.Items.Count - 1
                                ReDim Preserve MyPrimSearchKey(lbRecordIdx + 1)
                                MyPrimSearchKey(lbRecordIdx) = lb.Items(lbRecordIdx)
                            Next

                            '-- first cleanup of the array --> delete equal entryId keys
                            compareKeyData = String.Empty
                            Keydata = String.Empty
                            bolBreak = False
                            bolBreakInit = True
                            For lbRecordIdx = 0 To UBound(MyPrimSearchKey) - 1
                                ' Lines blanked by an earlier pass are skipped.
                                If MyPrimSearchKey(lbRecordIdx).Length > 0 Then
                                    Keydata = Left(MyPrimSearchKey(lbRecordIdx), InStr(MyPrimSearchKey(lbRecordIdx), "~|~") - 1)
                                    compareKeyData = Mid(MyPrimSearchKey(lbRecordIdx), InStr(MyPrimSearchKey(lbRecordIdx), "~|~") + 3)

                                    ' At index 0 of a pass, the write position into
                                    ' MyPrimSearchKey3 is set to 1.
                                    If lbRecordIdx = 0 Then
                                        MyPrimSearchKeyNr = 1
                                    End If
                                    ' -- find first cmp char 
                                    If bolBreakInit Or InStr(MyPrimSearchKey3(MyPrimSearchKeyNr - 1), compareKeyData) > 0 Then

                                        ' The array grows to one past the write position, so a
                                        ' spare empty slot always follows the last moved line.
                                        ReDim Preserve MyPrimSearchKey3(MyPrimSearchKeyNr + 1)

                                        MyPrimSearchKey3(MyPrimSearchKeyNr) = MyPrimSearchKey(lbRecordIdx)
                                        MyPrimSearchKey(lbRecordIdx) = String.Empty
                                        MyPrimSearchKeyNr = MyPrimSearchKeyNr + 1
                                        bolBreak = True
                                        bolBreakInit = False
                                    End If
                                End If

                                ' At the last index, a pass that moved nothing ends the grouping.
                                If lbRecordIdx = UBound(MyPrimSearchKey) - 1 And Not bolBreak Then
                                    Exit For
                                Else
                                    ' Otherwise the index is set to -1, so the Next step restarts
                                    ' the pass at 0 with bolBreakInit set again.
                                    If lbRecordIdx = UBound(MyPrimSearchKey) - 1 Then
                                        ' --> reset --> loop through array again and lcheck if searchkey is in here
                                        lbRecordIdx = -1
                                        bolBreakInit = True
                                        bolBreak = False
                                    End If
                                End If
                            Next

                            '-- overwrite the original dataarray from listbox
                            '   because we only want to delete equal records
                            ReDim MyPrimSearchKey(MyPrimSearchKeyNr - 1)
                            ' Example: with the write position at 4, MyPrimSearchKey3 indexes 1 to
                            ' 3 hold lines; they are copied to indexes 0 to 2, and index 3 stays
                            ' empty.
                            For lbRecordIdx = 1 To UBound(MyPrimSearchKey3) - 1
                                MyPrimSearchKey(lbRecordIdx - 1) = MyPrimSearchKey3(lbRecordIdx)
                            Next

                            ' lbRecordIdx carries across groups, and starting at -1 makes the
                            ' first Do step read index 0.
                            lbRecordIdx = -1
                            For iGroup = 0 To UBound(MyPrimSearchKey) - 1
                                ReDim MyPrimKey(0)
                                ReDim MyPrimValue(0)

                                MyPrimSearchKeyNr = -1
                                ' Collects consecutive lines with equal value parts. The loop
                                ' stops when the next line's value part differs, and the empty
                                ' last slot (Mid of an empty string gives "") ends the final
                                ' group.
                                Do
                                    lbRecordIdx = lbRecordIdx + 1
                                    MyPrimSearchKeyNr = MyPrimSearchKeyNr + 1
                                    ReDim Preserve MyPrimKey(MyPrimSearchKeyNr)
                                    ReDim Preserve MyPrimValue(MyPrimSearchKeyNr)

                                    MyPrimKey(MyPrimSearchKeyNr) = Left(MyPrimSearchKey(lbRecordIdx), InStr(MyPrimSearchKey(lbRecordIdx), "~|~") - 1)
                                    MyPrimValue(MyPrimSearchKeyNr) = Mid(MyPrimSearchKey(lbRecordIdx), InStr(MyPrimSearchKey(lbRecordIdx), "~|~") + 3)
                                Loop Until MyPrimValue(MyPrimSearchKeyNr) <> Mid(MyPrimSearchKey(lbRecordIdx + 1), InStr(MyPrimSearchKey(lbRecordIdx + 1), "~|~") + 3)

                                ' iGroup jumps to the group's last line, and the Next step moves
                                ' it to the first line of the next group. Example: lines A~|~x,
                                ' B~|~x, C~|~y give the groups [A,B] and [C].
                                iGroup = lbRecordIdx
                                For MyPrimKeyNum = 0 To MyPrimKey.Length - 1
                                    ' KeepFirst skips position 0 and deletes the rest. Example:
                                    ' the group [A,B,C] keeps A and deletes B and C.
                                    If KeepFirst Then
                                        If MyPrimKeyNum = 0 Then
                                            MyPrimKeyNum = 1
                                        End If
                                        ' Nothing is left to delete once the kept record was the group's last.
                                        If MyPrimKeyNum > UBound(MyPrimKey) Then Exit For

                                        ' --- jedes MAPI Outlook Item durchwandern und gleiche löschen ---
                                        For Each row In objOutlookFolder.Items
                                            ' Each item in the folder is compared with the EntryId
                                            ' at this group position.
                                            If row.EntryId = MyPrimKey(MyPrimKeyNum) Then
                                                row.Delete()

                                                ifld = ifld + 1
                                                If Not LicCheck And ifld = 5 Then
                                                    MsgBox("Now you have reached the max. number for Shareware record deletion (" & ifld.ToString & " records).", MsgBoxStyle.Information)
                                                    Exit Try
                                                End If
                                            End If
                                        Next
                                    ElseIf KeepLast Then
                                        ' --- jedes MAPI Outlook Item durchwandern und gleiche löschen ---
                                        For Each row In objOutlookFolder.Items
                                            ' KeepLast deletes positions 0 to UBound - 1 and
                                            ' leaves the last. Example: the group [A,B,C] loses A
                                            ' and B.
                                            If MyPrimKeyNum <= UBound(MyPrimKey) - 1 Then
                                                If row.EntryId = MyPrimKey(MyPrimKeyNum) Then
                                                    row.Delete()

                                                    ifld = ifld + 1
                                                    If Not LicCheck And ifld = 5 Then
                                                        MsgBox("Now you have reached the max. number for Shareware record deletion (" & ifld.ToString & " records).", MsgBoxStyle.Information)
                                                        Exit Try
                                                    End If
                                                End If
                                            End If
                                        Next
                                    ElseIf KeepAny > 0 Then
                                        ' KeepAny is text converted to a number. When the loop
                                        ' reaches the kept position, it steps past it. Example:
                                        ' KeepAny "2" on [A,B,C] deletes A, then skips B and
                                        ' deletes C.
                                        If MyPrimKeyNum = KeepAny - 1 Then
                                            MyPrimKeyNum = MyPrimKeyNum + 1
                                        End If
                                        ' A group without the kept position loses nothing.
                                        If MyPrimKeyNum > UBound(MyPrimKey) Or KeepAny > MyPrimKey.Length Then Exit For

                                        ' --- jedes MAPI Outlook Item durchwandern und gleiche löschen ---
                                        For Each row In objOutlookFolder.Items
                                            If row.EntryId = MyPrimKey(MyPrimKeyNum) Then
                                                row.Delete()

                                                ifld = ifld + 1
                                                If Not LicCheck And ifld = 5 Then
                                                    MsgBox("Now you have reached the max. number for Shareware record deletion (" & ifld.ToString & " records).", MsgBoxStyle.Information)
                                                    Exit Try
                                                End If
                                            End If
                                        Next
                                    Else
                                        ' Reached when no keep option is set and KeepAny is not
                                        ' above zero; nothing is deleted for this group position.
                                        MsgBox("You are using an unsupported KEEP option. Please correct it.", MsgBoxStyle.Exclamation)
                                    End If
                                Next
                            Next
                        End If

                    Catch ex As Exception
                        ' An error while deleting ends the work on this folder, and the next
                        ' folder is still processed.
                        EntryId = "Error in reading EntryId"
                        EntryIdSearch = "Error in reading EntryIdSearch"
                    End Try

                Else
                    selItem = CType(cmbl.SelectedItem, cls_CultureInfoDisplayItem)
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(My.Forms.frm_DedupOLrecords, "Message8", selItem.CultureInfo)
                    tssl.Text = msg
                End If

            Next

            ' ####################################################################################################################
            ' MAPI Outlook logoff
            Call LogOff()
            ' After all folders are done, the status label shows Message7 in the chosen culture.
            selItem = CType(cmbl.SelectedItem, cls_CultureInfoDisplayItem)
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(My.Forms.frm_DedupOLrecords, "Message7", selItem.CultureInfo)
            tssl.Text = msg
            ' ####################################################################################################################

        Catch ex As Exception
            ' Any other error ends the deletion; its message, source and stack trace are logged.
            Call StoreDebugInfoFile("Sub: DeleteDataRecords - Message   : ", ex.Message, "", "", "", "")
            Call StoreDebugInfoFile("Sub: DeleteDataRecords - Source    : ", ex.Source, "", "", "", "")
            Call StoreDebugInfoFile("Sub: DeleteDataRecords - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Walks a "//Store/Folder/Sub" path from the namespace's top-level folders down to the last
    ''' segment and returns that folder in objFolder. Example: "//Mailbox/Inbox/Old" resolves as
    ''' Folders("Mailbox"), then its "Inbox", then its "Old". Objects are late-bound, so any
    ''' namespace or folder-like object can be passed.
    ''' </summary>
    Public Sub OpenFolder(ByVal sSpecFolder As String, ByVal objNS As Object, ByRef objFolder As Object) ' in deinem Fall: NameSpace bzw. Folders
        Dim sFolder As String
        Dim lFID As String = ""

        On Error GoTo ErrHandler

        Dim init As Boolean = True
        ' Strips every leading slash, so "//Mailbox" and "Mailbox" are read alike.
        While InStr(sSpecFolder, "/") = 1
            sSpecFolder = Mid(sSpecFolder, 2)
        End While

        ' Each pass takes the text up to the next "/" as one segment; the last segment takes what
        ' remains and ends the loop.
        While sSpecFolder <> ""
            If InStr(sSpecFolder, "/") > 0 Then
                sFolder = Mid(sSpecFolder, 1, InStr(sSpecFolder, "/") - 1)
                sSpecFolder = Mid(sSpecFolder, InStr(sSpecFolder, "/") + 1)
            Else
                sFolder = sSpecFolder    ' entspricht strFolder & "" noch schneller
                sSpecFolder = ""
            End If

            If init Then
                init = False
                ' In the first segment, the text after "|" goes into lFID, and only the part
                ' before it names the store. Example: "Store|X" looks up "Store".
                If InStr(sFolder, "|") > 0 Then
                    lFID = Mid(sFolder, InStr(sFolder, "|") + 1)
                    sFolder = Left(sFolder, InStr(sFolder, "|") - 1)
                End If

                ' The first segment is looked up among the namespace's top-level folders; each
                ' later segment is looked up inside the previous folder.
                objFolder = objNS.Folders(sFolder)  ' --> erster Ordner

            Else
                ' --> für Unterordner
                objFolder = objFolder.Folders(sFolder)
            End If


        End While
        ' Leaves before the handler label, so a successful walk does not run the error code.
        Exit Sub

ErrHandler:
        ' Error 424 is passed over and the walk goes on. Any other error, a folder that is not
        ' there included, goes to the caller, so no folder is created and none other is used.
        If Err.Number = 424 Then
            Resume Next
        End If
        ' Raises the same error number, source and text again, so the caller's Try/Catch receives
        ' it.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Reads UserName and Password from [Profile], each copied out of SuchKeyValue before the next
    ''' lookup overwrites it. A MAPI logon with UI and a new session is opened only while no session
    ''' handle is held. Callers test m_MAPISession afterwards, not ReturnValue.
    ''' </summary>
    Private Sub LogOn()
        ' logon to MAPI session (only once)
        Dim sUsername As String
        Dim sPassword As String
        Dim ReturnValue As Integer
        Dim myCls As New cls_SelfmadeClass

        With myCls
            Call .SucheKeyInSYSDirect("Profile", "UserName", SuchKeyValue, IniFileName)
        End With
        sUsername = SuchKeyValue(1)

        With myCls
            Call .SucheKeyInSYSDirect("Profile", "Password", SuchKeyValue, IniFileName)
        End With
        sPassword = SuchKeyValue(1)

        If m_MAPISession = 0 Then
            ReturnValue = MAPILogon(0, sUsername, sPassword, MAPI_LOGON_UI Or MAPI_NEW_SESSION, 0, m_MAPISession)
        End If
    End Sub

    ''' <summary>
    ''' Logs off only a positive handle and then clears it, so a later LogOn opens a fresh session.
    ''' </summary>
    Private Sub LogOff()
        Dim ReturnValue As Integer
        ' logoff MAPI Session
        If m_MAPISession > 0 Then
            ReturnValue = MAPILogoff(m_MAPISession, 0, 0, 0)
            m_MAPISession = 0
        End If
    End Sub

    ''' <summary>
    ''' Cuts the text to about what fits in the status label's width. If anything fails, including a
    ''' Nothing argument, the result is the text "0".
    ''' </summary>
    Public Function AlignString(ByVal tssl As ToolStripStatusLabel, ByVal myString As String) As String
        Try
            Dim stringLength As Int16 = myString.Length
            Dim charsThatFit As Int16 = 0

            ' A 1x1 bitmap gives a Graphics object to measure with. The font uses the label's
            ' family and size in regular style, and Using disposes all three objects.
            Using f As New System.Drawing.Font(tssl.Font.FontFamily, tssl.Font.Size), bmp As New Bitmap(1, 1), g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                Dim sizef As Drawing.SizeF = g.MeasureString(myString, f)

                ' Estimates how many characters fit from the average character width. Example: 100
                ' characters measuring 500 px in a 300 px label give 100 / 500 * 300 * 0.99 =
                ' 59.4, so 59 characters are kept. An empty string measures 0 px and stays empty.
                charsThatFit = If(stringLength = 0, 0, (stringLength / sizef.Width) * tssl.Width * 0.99)
                ' Left returns the whole string when charsThatFit is at least its length.
                myString = Microsoft.VisualBasic.Left(myString, charsThatFit)
            End Using

        Catch ex As Exception
            myString = 0
        End Try

        Return myString
    End Function

    Public Sub SetHourglass()
        ' Pending events are handled before the wait cursor is set, so the form repaints first.
        Call Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Returns the upper-cased startup path up to the "\BIN" folder.
    ''' </summary>
    Public Function GetHOMEPath() As String
        Dim mypath As String = ""

        ' please change this start path if necessary for the specific project
        mypath = Left(GetStartupPath, InStr(GetStartupPath, System.IO.Path.DirectorySeparatorChar & "BIN") - 1)

        Return mypath
    End Function

    ''' <summary>
    ''' Adds every subfolder below nodeName to FolderNames depth-first, with Count as the shared
    ''' ByRef last index. Example: Inbox with subfolders A (holding A1) and B gives Inbox, Inbox/A,
    ''' Inbox/A/A1, Inbox/B at indexes 1 to 4. On error, the paths added so far stay in the list.
    ''' </summary>
    Sub CountOLFolderNames(ByVal nodeName As String, ByRef Count As Short, ByVal objOutlookFolder As Outlook.MAPIFolder)
        Try
            Dim i As Short

            ' At the top (Count 1), the given folder is the node itself. In a recursive call, the
            ' parent is passed, so the node is its child named by the last path segment.
            If Count > 1 Then
                objOutlookFolder = objOutlookFolder.Folders(Mid(nodeName, InStrRev(nodeName, "/") + 1))
            End If

            ' Outlook folder collections are indexed from 1.
            For i = 1 To objOutlookFolder.Folders.Count
                ' Subfolders with blank names are neither listed nor walked.
                If Trim(objOutlookFolder.Folders.Item(i).Name) <> "" Then
                    Count = Count + 1

                    ' The array grows by one slot per subfolder, keeping the slots already filled.
                    ReDim Preserve FolderNames(Count)
                    FolderNames(Count) = nodeName & "/" & objOutlookFolder.Folders.Item(i).Name

                    ' Recurses before moving on to the next sibling, which gives the depth-first
                    ' order.
                    Call CountOLFolderNames(FolderNames(Count), Count, objOutlookFolder)
                End If
            Next
        Catch ex As Exception
            Call StoreDebugInfoFile("Sub: CountOLFolderNames - Message   : ", ex.Message, "", "", "", "")
            Call StoreDebugInfoFile("Sub: CountOLFolderNames - Source    : ", ex.Source, "", "", "", "")
            Call StoreDebugInfoFile("Sub: CountOLFolderNames - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    Public Function GetStartupPath() As String
        Dim mypath As String = ""

        ' Upper-cased, so GetHOMEPath can search for "\BIN" in one case.
        mypath = UCase(Application.StartupPath)

        Return mypath
    End Function

    Public Sub CheckOS_PlattForm()
        Dim major As Short
        Dim minor As Short
        Dim Version As String = ""
        Dim Sys As New Systeem

        Try
            Call Sys.WinVer(major, minor, Version)
            ' PlatformType takes the text that Version holds after WinVer returns; an error is
            ' shown in a message box instead.
            PlatformType = Version
        Catch ex As Exception
            msg = ex.Message & vbNewLine
            msg = msg & ex.StackTrace
            MsgBox(msg, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Registry helper chosen by func. 1 creates or opens SrcRegPath &amp; NewRegPath; 2 and 3 also
    ''' write RegKey as a string value; 4 deletes the value RegKey; 5 deletes the subkey NewRegPath
    ''' under SrcRegPath. Any other func does nothing before the close. Example: "Software\X\" plus
    ''' "App" opens "Software\X\App\".
    ''' </summary>
    Public Sub SetRegValue(ByRef func As Short, ByRef hKey As Int32, ByRef SrcRegPath As String, ByRef NewRegPath As String, ByRef RegKey As String, ByRef RegValue As String)
        Dim retVal As Short
        Dim phkResult As Integer
        Dim lpdwDisposition As Integer

        Dim security_attributes As SECURITY_ATTRIBUTES
        ' Definitions:
        '   For the Delete... actions either the key or the value could not be deleted because it does not exist. In the
        '   last case it returns OK if the key deleted.

        Try
            Select Case func
                Case 1
                    ' RegCreateKeyEx opens the key if it exists and creates it otherwise,
                    ' returning its handle in phkResult.
                    retVal = RegCreateKeyEx(hKey, SrcRegPath & NewRegPath & "\", 0, "", 0, 63, security_attributes, phkResult, lpdwDisposition)

                Case 2
                    ' --> Create and Modify Key-Value
                    RegCreateKeyEx(hKey, SrcRegPath & NewRegPath & "\", 0, "", 0, 63, security_attributes, phkResult, lpdwDisposition)
                    ' The byte count is the length plus one, which covers the terminating null of
                    ' the ANSI string.
                    retVal = RegSetValueEx(phkResult, RegKey, 0, REG_SZ, RegValue, Len(RegValue) + 1)

                Case 3
                    ' -- Create and Modify the already created Key-Value
                    RegCreateKeyEx(hKey, SrcRegPath & NewRegPath & "\", 0, "", 0, 63, security_attributes, phkResult, lpdwDisposition)
                    retVal = RegSetValueEx(phkResult, RegKey, 0, REG_SZ, RegValue, Len(RegValue) + 1)

                Case 4
                    ' -- Delete Key-Value
                    RegCreateKeyEx(hKey, SrcRegPath & NewRegPath & "\", 0, "", 0, 63, security_attributes, phkResult, lpdwDisposition)
                    ' The key is opened or created first, so phkResult is valid for deleting the
                    ' value inside it.
                    retVal = RegDeleteValue(phkResult, RegKey)

                Case 5
                    ' -- Delete the whole KEY from the SrcRegPath-NewRegPath Key/SUBKEY
                    RegCreateKeyEx(hKey, SrcRegPath, 0, "", 0, 63, security_attributes, phkResult, lpdwDisposition)
                    ' The parent key is opened, and the subkey named by NewRegPath is deleted
                    ' beneath it.
                    retVal = RegDeleteKey(phkResult, NewRegPath)

            End Select

            ' Closes the handle opened by whichever case ran.
            RegCloseKey(phkResult)
        Catch ex As Exception
            Call StoreDebugInfoFile("Sub: SetRegValue - Message   : ", ex.Message, "", "", "", "")
            Call StoreDebugInfoFile("Sub: SetRegValue - Source    : ", ex.Source, "", "", "", "")
            Call StoreDebugInfoFile("Sub: SetRegValue - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    '* quote
    Public Function Quote(ByVal MyText) As String
        ' Example: O'Brien becomes 'O''Brien', which the Find filter reads back as O'Brien.
        Quote = "'" & Replace(CStr(MyText), "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Loads the filter formats, the culture and all key flags into module fields. An error, such
    ''' as non-Boolean text in a flag, stops the reads that follow, and those fields keep their
    ''' earlier values; the error is logged.
    ''' </summary>
    Public Sub ReadAnalysisVariables()
        Dim myCls As New cls_SelfmadeClass

        Try
            With myCls
                ' Each lookup overwrites SuchKeyValue, so its element 1 is copied right after the
                ' call.
                Call .SucheKeyInSYSDirect("General", "DateTimeFormat_Start", SuchKeyValue, IniFileName)
                DateTimeFormat_Start = SuchKeyValue(1)
                Call .SucheKeyInSYSDirect("General", "DateTimeFormat_End", SuchKeyValue, IniFileName)
                DateTimeFormat_End = SuchKeyValue(1)
                Call .SucheKeyInSYSDirect("General", "DateTimeFormat_CreationTime", SuchKeyValue, IniFileName)
                DateTimeFormat_CreationTime = SuchKeyValue(1)
                Call .SucheKeyInSYSDirect("General", "DateTimeFormat_ReceivedTime", SuchKeyValue, IniFileName)
                DateTimeFormat_ReceivedTime = SuchKeyValue(1)
                Call .SucheKeyInSYSDirect("General", "UseCultureInfo", SuchKeyValue, IniFileName)
                UseCultureInfo = SuchKeyValue(1)

                ' Flags go through SettingFlag, so a missing key switches that field off.
                Call .SucheKeyInSYSDirect("Settings", "EmailSenderEmailAddress", SuchKeyValue, IniFileName)
                EmailSenderEmailAddress = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "EmailTo", SuchKeyValue, IniFileName)
                EmailTo = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "EmailReceivedByName", SuchKeyValue, IniFileName)
                EmailReceivedByName = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "EmailCC", SuchKeyValue, IniFileName)
                EmailCC = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "EmailSubject", SuchKeyValue, IniFileName)
                EmailSubject = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "EmailSenderName", SuchKeyValue, IniFileName)
                EmailSenderName = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "EmailReceivedTime", SuchKeyValue, IniFileName)
                EmailReceivedTime = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "EmailCreationTime", SuchKeyValue, IniFileName)
                EmailCreationTime = SettingFlag(SuchKeyValue(1))

                Call .SucheKeyInSYSDirect("Settings", "CalendarSubject", SuchKeyValue, IniFileName)
                CalendarSubject = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarOrganizer", SuchKeyValue, IniFileName)
                CalendarOrganizer = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarLocation", SuchKeyValue, IniFileName)
                CalendarLocation = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarRequiredAttendees", SuchKeyValue, IniFileName)
                CalendarRequiredAttendees = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarOptionalAttendees", SuchKeyValue, IniFileName)
                CalendarOptionalAttendees = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarBody", SuchKeyValue, IniFileName)
                CalendarBody = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarStart", SuchKeyValue, IniFileName)
                CalendarStart = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarEnd", SuchKeyValue, IniFileName)
                CalendarEnd = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "CalendarCreationTime", SuchKeyValue, IniFileName)
                CalendarCreationTime = SettingFlag(SuchKeyValue(1))

                Call .SucheKeyInSYSDirect("Settings", "ContactFirstName", SuchKeyValue, IniFileName)
                ContactFirstName = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactEmail1Address", SuchKeyValue, IniFileName)
                ContactEmail1Address = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactBusinessTelephoneNumber", SuchKeyValue, IniFileName)
                ContactBusinessTelephoneNumber = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactBusinessHomePage", SuchKeyValue, IniFileName)
                ContactBusinessHomePage = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactBusinessAddressStreet", SuchKeyValue, IniFileName)
                ContactBusinessAddressStreet = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactBusinessAddressCountry", SuchKeyValue, IniFileName)
                ContactBusinessAddressCountry = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactBusinessAddressCity", SuchKeyValue, IniFileName)
                ContactBusinessAddressCity = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactMailingAddressStreet", SuchKeyValue, IniFileName)
                ContactMailingAddressStreet = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactMailingAddressCountry", SuchKeyValue, IniFileName)
                ContactMailingAddressCountry = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactMailingAddressCity", SuchKeyValue, IniFileName)
                ContactMailingAddressCity = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactLastName", SuchKeyValue, IniFileName)
                ContactLastName = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactJobTitle", SuchKeyValue, IniFileName)
                ContactJobTitle = SettingFlag(SuchKeyValue(1))
                Call .SucheKeyInSYSDirect("Settings", "ContactCreationTime", SuchKeyValue, IniFileName)
                ContactCreationTime = SettingFlag(SuchKeyValue(1))
            End With

        Catch ex As Exception
            Call StoreDebugInfoFile("Sub: ReadAnalysisVariables - Message   : ", ex.Message, "", "", "", "")
            Call StoreDebugInfoFile("Sub: ReadAnalysisVariables - Source    : ", ex.Source, "", "", "", "")
            Call StoreDebugInfoFile("Sub: ReadAnalysisVariables - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets LicCheck before the rest of the program uses it and sets the form title. Without a
    ''' valid licence, the title gets the unregistered suffix and a licence template is written.
    ''' </summary>
    Public Sub CheckVersion(ByRef frm As Form)
        Dim ai As New AssemblyInfo
        Dim strTitle As String = ai.Product

        ' ####################################################################################################################
        ' check filename and create one
        LicFileName = HOMEPath & Path.DirectorySeparatorChar & "Licence.INI"

        ' With no licence file, the licence check is not called and the program runs unlicensed.
        If File.Exists(LicFileName) Then
            LicCheck = CheckLicence()
        Else
            LicCheck = False
        End If
        If DevEnviron Then LicCheck = True

        If Not LicCheck Then
            ' -- Add the Shareware to the parameters
            ' --> cls_FormLanguageSwitchSingleton - file
            strTitle = AddTitle(ai.Product)
            Call CreateLicenceTemplate()
        End If
        ' ####################################################################################################################

        frm.Text = strTitle
    End Sub

    ''' <summary>
    ''' Adds the upper-cased unregistered suffix only while LicCheck is False.
    ''' </summary>
    Public Function AddTitle(ByRef Title As String) As String
        If Not LicCheck Then
            Return Title & UCase(" - [Nicht registrierte Version]")
        Else
            Return Title
        End If
    End Function

    ''' <summary>
    ''' Runs the licence client in check mode. Result 0 gives True; 1 gives False without a message;
    ''' 2 and 3 show a message and give False. Any other result reaches the end without a Return and
    ''' gives the Boolean default, False.
    ''' </summary>
    Public Function CheckLicence() As Boolean
        Dim LC As btLMClient.LMC = New btLMClient.LMC
        Dim rVal As Short
        Dim mode As Short

        mode = 1

        LC.GenericVolSerialNo = LicGenericVolSerialNo
        LC.Factor1 = LicFactor1
        LC.Factor2 = LicFactor2
        LC.LicenceFile = LicFileName
        LC.ApplName = "zenveNo"

        rVal = LC.GenLicence(mode, False)
        ' The client is still called in the development setup, but its result is then treated as
        ' 0.
        If DevEnviron Then rVal = 0

        If rVal = 0 Then
            ' ### Alles ok! (kein Fehler)
            Return True
        ElseIf rVal = 1 Then
            ' ### Parameterfehler, Anwendungsname nicht korrekt!
            ' ### Interner Programmfehler!
            Return False
        ElseIf rVal = 2 Then
            ' ### Das Ablaufdatum wurde überstiegen (Zeitspanne für das Benutzen des SW Produktes, Gültigkeitsdatum)
            msg = "Das Gültigkeitsdatum wurde überschritten (Lizenz ist ungültig)." & vbNewLine
            msg = msg & "Schade eigentlich, somit wird die SHAREWARE-Version initialisiert."
            MsgBox(msg, MsgBoxStyle.Exclamation)

            Return False

        ElseIf rVal = 3 Then
            ' ### Die maximale Anzahl an Ausführungen wurde überstiegen!
            msg = "Die max. Anzahl an Ausführungen der Anwendung wurde erreicht." & vbNewLine
            msg = msg & "Schade eigentlich, somit wird die SHAREWARE-Version initialisiert."
            MsgBox(msg, MsgBoxStyle.Exclamation)

            Return False

        End If
    End Function

    ''' <summary>
    ''' Fills the licence client with the same factors and file as the check, plus the product name,
    ''' version, today's date and the execution limit, then has it create an empty licence file.
    ''' </summary>
    Public Sub CreateLicenceTemplate()
        Dim LC As btLMClient.LMC = New btLMClient.LMC

        Dim mode As Short

        mode = 2

        LC.GenericVolSerialNo = LicGenericVolSerialNo
        LC.Factor1 = LicFactor1
        LC.Factor2 = LicFactor2

        LC.LicenceFile = LicFileName

        LC.ApplName = Application.ProductName
        ' Major and minor versions are padded to two digits each. Example: 3 and 7 give "03.07";
        ' Right keeps only the last two digits of a longer number.
        LC.ApplVersion = Right("00" & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileMajorPart, 2) & "." & Right("00" & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileMinorPart, 2)

        ' The date is written day first, e.g. "05.03.2024" for 5 March 2024.
        LC.strExpDate = Format(Date.Now, "dd.MM.yyyy")
        LC.ExecLimit = "999"

        LC.CreateEmptyLicenceFile()
    End Sub

#End Region

End Module
