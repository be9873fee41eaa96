' Keeps a set of on/off flags for email, calendar and contact fields, plus the interface language,
' in an INI file. On load, each checkbox is filled from its key in the Settings section.
' LoadLanguageData then fills the language combo and picks the stored General/Language entry, and
' that selection drives the form's language switch and its title. The close button writes every
' checkbox back under the same keys and then closes the form. Both handlers use IniFileName and
' the SuchKeyValue buffer, and they log any exception to the debug file instead of rethrowing it.
Imports System.Globalization
Imports System.IO

Public Class frm_Settings

    ''' <summary>
    ''' All reads and the language setup sit in one Try, so the first exception skips every later
    ''' step. The remaining checkboxes keep their initial state and the title is not set.
    ''' </summary>
    Private Sub frm_Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim clsself = New btINIhelper.cls_SelfmadeClass

        Try
            Dim selectedCulture As cls_CultureInfoDisplayItem

            ' go for Email
            clsself.SucheKeyInSYSDirect("Settings", "EmailSenderEmailAddress", SuchKeyValue, IniFileName)
            ' SettingFlag converts SuchKeyValue(1) to Boolean, an empty value to False. The save
            ' path writes CStr(Boolean), so "True"/"False" reads back, but any other value that
            ' does not convert throws here.
            Me.chkEmailSenderEmailAddress.Checked = SettingFlag(SuchKeyValue(1))

            ' Each lookup refills SuchKeyValue, with the value in element 1. So each value is read
            ' right after its own call, before the next lookup overwrites it.
            clsself.SucheKeyInSYSDirect("Settings", "EmailTo", SuchKeyValue, IniFileName)
            Me.chkEmailTo.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "EmailReceivedByName", SuchKeyValue, IniFileName)
            Me.chkEmailReceivedByName.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "EmailCC", SuchKeyValue, IniFileName)
            Me.chkEmailCC.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "EmailSubject", SuchKeyValue, IniFileName)
            Me.chkEmailSubject.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "EmailSenderName", SuchKeyValue, IniFileName)
            Me.chkEmailSenderName.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "EmailReceivedTime", SuchKeyValue, IniFileName)
            Me.chkEmailReceivedTime.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "EmailCreationTime", SuchKeyValue, IniFileName)
            Me.chkEmailCreationTime.Checked = SettingFlag(SuchKeyValue(1))

            ' go for calendar entries
            clsself.SucheKeyInSYSDirect("Settings", "CalendarSubject", SuchKeyValue, IniFileName)
            Me.chkCalendarSubject.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarOrganizer", SuchKeyValue, IniFileName)
            Me.chkCalendarOrganizer.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarLocation", SuchKeyValue, IniFileName)
            Me.chkCalendarLocation.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarRequiredAttendees", SuchKeyValue, IniFileName)
            ' The key CalendarRequiredAttendees pairs with chkRequiredAttendees rather than a
            ' chkCalendar-prefixed control. The save handler uses the same pairing, so renaming
            ' either side means changing both handlers.
            Me.chkRequiredAttendees.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarOptionalAttendees", SuchKeyValue, IniFileName)
            Me.chkCalendarOptionalAttendees.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarBody", SuchKeyValue, IniFileName)
            Me.chkCalendarBody.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarStart", SuchKeyValue, IniFileName)
            Me.chkCalendarStart.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarEnd", SuchKeyValue, IniFileName)
            Me.chkCalendarEnd.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "CalendarCreationTime", SuchKeyValue, IniFileName)
            Me.chkCalendarCreationTime.Checked = SettingFlag(SuchKeyValue(1))

            ' go for contact entries
            clsself.SucheKeyInSYSDirect("Settings", "ContactFirstName", SuchKeyValue, IniFileName)
            Me.chkContactFirstName.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactEmail1Address", SuchKeyValue, IniFileName)
            Me.chkContactEmail1Address.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactBusinessTelephoneNumber", SuchKeyValue, IniFileName)
            Me.chkContactBusinessTelephoneNumber.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactBusinessHomePage", SuchKeyValue, IniFileName)
            Me.chkContactBusinessHomePage.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactBusinessAddressStreet", SuchKeyValue, IniFileName)
            Me.chkContactBusinessAddressStreet.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactBusinessAddressCountry", SuchKeyValue, IniFileName)
            Me.chkContactBusinessAddressCountry.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactBusinessAddressCity", SuchKeyValue, IniFileName)
            Me.chkContactBusinessAddressCity.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactMailingAddressStreet", SuchKeyValue, IniFileName)
            Me.chkContactMailingAddressStreet.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactMailingAddressCountry", SuchKeyValue, IniFileName)
            Me.chkContactMailingAddressCountry.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactMailingAddressCity", SuchKeyValue, IniFileName)
            Me.chkContactMailingAddressCity.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactLastName", SuchKeyValue, IniFileName)
            Me.chkContactLastName.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactJobTitle", SuchKeyValue, IniFileName)
            Me.chkContactJobTitle.Checked = SettingFlag(SuchKeyValue(1))

            clsself.SucheKeyInSYSDirect("Settings", "ContactCreationTime", SuchKeyValue, IniFileName)
            Me.chkContactCreationTime.Checked = SettingFlag(SuchKeyValue(1))

            ' read the language
            '------------------
            LoadLanguageData()

            ' LoadLanguageData has set the combo's text from the INI value. If that text matches
            ' no item, SelectedItem is Nothing, and reading CultureInfo on the next line throws,
            ' which ends the load in the Catch.
            selectedCulture = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)

            ' switch language accordingly
            cls_FormLanguageSwitchSingleton.Instance.ChangeLanguage(Me, selectedCulture.CultureInfo)

            ' -------------------
            ' read the language from language ini file (wie gehabt)

            selectedCulture = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
            ' The title comes from the "SettingsHeader" message for the selected culture. It is
            ' assigned after ChangeLanguage, so it is the last value put into Me.Text during load.
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "SettingsHeader", selectedCulture.CultureInfo)
            Me.Text = msg

        Catch ex As Exception
            ' The exception is logged as three separate entries (message, source, stack trace) and
            ' then swallowed. The form still opens with whatever was loaded before the failure.
            StoreDebugInfoFile("Sub: frm_Settings_Load - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_Settings_Load - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_Settings_Load - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Saves every checkbox under the key it was read from, then closes. The language is not
    ''' written here; General/Language is written only by LoadLanguageData, and only when the key is
    ''' empty.
    ''' </summary>
    Private Sub btnCloseSettings_Click(sender As Object, e As EventArgs) Handles btnCloseSettings.Click
        Dim clsself = New btINIhelper.cls_SelfmadeClass

        Try

            ' CStr on a Boolean gives "True" or "False", which the load path reads back. For
            ' example, a ticked chkEmailTo stores EmailTo=True, and the box reopens ticked.
            clsself.PutKeyInSYSDirect("Settings", "EmailSenderEmailAddress", CStr(Me.chkEmailSenderEmailAddress.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "EmailTo", CStr(Me.chkEmailTo.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "EmailReceivedByName", CStr(Me.chkEmailReceivedByName.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "EmailCC", CStr(Me.chkEmailCC.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "EmailSubject", CStr(Me.chkEmailSubject.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "EmailSenderName", CStr(Me.chkEmailSenderName.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "EmailReceivedTime", CStr(Me.chkEmailReceivedTime.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "EmailCreationTime", CStr(Me.chkEmailCreationTime.Checked), IniFileName)

            ' go for calendar entries
            clsself.PutKeyInSYSDirect("Settings", "CalendarSubject", CStr(Me.chkCalendarSubject.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarOrganizer", CStr(Me.chkCalendarOrganizer.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarLocation", CStr(Me.chkCalendarLocation.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarRequiredAttendees", CStr(Me.chkRequiredAttendees.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarOptionalAttendees", CStr(Me.chkCalendarOptionalAttendees.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarBody", CStr(Me.chkCalendarBody.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarStart", CStr(Me.chkCalendarStart.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarEnd", CStr(Me.chkCalendarEnd.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "CalendarCreationTime", CStr(Me.chkCalendarCreationTime.Checked), IniFileName)

            ' go for contact entries
            clsself.PutKeyInSYSDirect("Settings", "ContactFirstName", CStr(Me.chkContactFirstName.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactEmail1Address", CStr(Me.chkContactEmail1Address.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactBusinessTelephoneNumber", CStr(Me.chkContactBusinessTelephoneNumber.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactBusinessHomePage", CStr(Me.chkContactBusinessHomePage.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactBusinessAddressStreet", CStr(Me.chkContactBusinessAddressStreet.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactBusinessAddressCountry", CStr(Me.chkContactBusinessAddressCountry.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactBusinessAddressCity", CStr(Me.chkContactBusinessAddressCity.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactMailingAddressStreet", CStr(Me.chkContactMailingAddressStreet.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactMailingAddressCountry", CStr(Me.chkContactMailingAddressCountry.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactMailingAddressCity", CStr(Me.chkContactMailingAddressCity.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactLastName", CStr(Me.chkContactLastName.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactJobTitle", CStr(Me.chkContactJobTitle.Checked), IniFileName)
            clsself.PutKeyInSYSDirect("Settings", "ContactCreationTime", CStr(Me.chkContactCreationTime.Checked), IniFileName)
            ' Close is the last statement in the Try. If any write throws, the form stays open,
            ' later keys keep their old values, and the error is only logged.
            Me.Close()

        Catch ex As Exception
            ' Same three-entry logging as the load handler; the user is not shown any message.
            StoreDebugInfoFile("Sub: btnCloseSettings_Click - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: btnCloseSettings_Click - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: btnCloseSettings_Click - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbLanguage with English display names and selects the stored language. Items are
    ''' appended without clearing, so a second call on the same form would list every language
    ''' twice.
    ''' </summary>
    Public Sub LoadLanguageData()
        Dim clsself = New btINIhelper.cls_SelfmadeClass

        Dim lc As New cls_LanguageCollector()
        Dim index As Integer

        ' Sprachschlüssel holen:
        Dim displayItems As Object = lc.GetLanguages(cls_LanguageCollector.LanguageNameDisplay.EnglishDisplayname, index)

        ' Sprachen in ComboBox anzeigen:
        cmbLanguage.Items.AddRange(displayItems)


        ' now define the language to be shown

        clsself.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, IniFileName)

        ' An empty stored value means no language has been recorded yet. The first list entry's
        ' DisplayName is then written to General/Language and shown, so the next load takes the
        ' Else branch with that name.
        If SuchKeyValue(1).Length = 0 Then

            ' displayItems is typed Object, so the index and DisplayName are resolved late-bound
            ' at run time rather than checked at compile time.
            clsself.PutKeyInSYSDirect("General", "Language", displayItems(0).DisplayName, IniFileName)

            cmbLanguage.Text = displayItems(0).DisplayName

        Else
            ' seems we have something in the key ... 
            cmbLanguage.Text = SuchKeyValue(1)

        End If
    End Sub

End Class
