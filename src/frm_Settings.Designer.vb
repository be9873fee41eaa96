<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Settings
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frm_Settings))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkEmailCreationTime = New System.Windows.Forms.CheckBox()
        Me.chkEmailReceivedTime = New System.Windows.Forms.CheckBox()
        Me.chkEmailSenderEmailAddress = New System.Windows.Forms.CheckBox()
        Me.chkEmailTo = New System.Windows.Forms.CheckBox()
        Me.chkEmailReceivedByName = New System.Windows.Forms.CheckBox()
        Me.chkEmailCC = New System.Windows.Forms.CheckBox()
        Me.chkEmailSubject = New System.Windows.Forms.CheckBox()
        Me.chkEmailSenderName = New System.Windows.Forms.CheckBox()
        Me.btnCloseSettings = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkCalendarStart = New System.Windows.Forms.CheckBox()
        Me.chkCalendarEnd = New System.Windows.Forms.CheckBox()
        Me.chkCalendarCreationTime = New System.Windows.Forms.CheckBox()
        Me.chkCalendarSubject = New System.Windows.Forms.CheckBox()
        Me.chkCalendarOrganizer = New System.Windows.Forms.CheckBox()
        Me.chkCalendarLocation = New System.Windows.Forms.CheckBox()
        Me.chkRequiredAttendees = New System.Windows.Forms.CheckBox()
        Me.chkCalendarOptionalAttendees = New System.Windows.Forms.CheckBox()
        Me.chkCalendarBody = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkContactCreationTime = New System.Windows.Forms.CheckBox()
        Me.chkContactMailingAddressStreet = New System.Windows.Forms.CheckBox()
        Me.chkContactFirstName = New System.Windows.Forms.CheckBox()
        Me.chkContactMailingAddressCountry = New System.Windows.Forms.CheckBox()
        Me.chkContactEmail1Address = New System.Windows.Forms.CheckBox()
        Me.chkContactMailingAddressCity = New System.Windows.Forms.CheckBox()
        Me.chkContactLastName = New System.Windows.Forms.CheckBox()
        Me.chkContactBusinessTelephoneNumber = New System.Windows.Forms.CheckBox()
        Me.chkContactJobTitle = New System.Windows.Forms.CheckBox()
        Me.chkContactBusinessHomePage = New System.Windows.Forms.CheckBox()
        Me.chkContactBusinessAddressStreet = New System.Windows.Forms.CheckBox()
        Me.chkContactBusinessAddressCountry = New System.Windows.Forms.CheckBox()
        Me.chkContactBusinessAddressCity = New System.Windows.Forms.CheckBox()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkEmailCreationTime)
        Me.GroupBox2.Controls.Add(Me.chkEmailReceivedTime)
        Me.GroupBox2.Controls.Add(Me.chkEmailSenderEmailAddress)
        Me.GroupBox2.Controls.Add(Me.chkEmailTo)
        Me.GroupBox2.Controls.Add(Me.chkEmailReceivedByName)
        Me.GroupBox2.Controls.Add(Me.chkEmailCC)
        Me.GroupBox2.Controls.Add(Me.chkEmailSubject)
        Me.GroupBox2.Controls.Add(Me.chkEmailSenderName)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 334)
        Me.GroupBox2.TabIndex = 367
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Email"
        '
        'chkEmailCreationTime
        '
        Me.chkEmailCreationTime.AutoSize = True
        Me.chkEmailCreationTime.Location = New System.Drawing.Point(8, 188)
        Me.chkEmailCreationTime.Name = "chkEmailCreationTime"
        Me.chkEmailCreationTime.Size = New System.Drawing.Size(91, 17)
        Me.chkEmailCreationTime.TabIndex = 376
        Me.chkEmailCreationTime.Text = "Creation Time"
        Me.chkEmailCreationTime.UseVisualStyleBackColor = True
        '
        'chkEmailReceivedTime
        '
        Me.chkEmailReceivedTime.AutoSize = True
        Me.chkEmailReceivedTime.Location = New System.Drawing.Point(8, 164)
        Me.chkEmailReceivedTime.Name = "chkEmailReceivedTime"
        Me.chkEmailReceivedTime.Size = New System.Drawing.Size(98, 17)
        Me.chkEmailReceivedTime.TabIndex = 373
        Me.chkEmailReceivedTime.Text = "Received Time"
        Me.chkEmailReceivedTime.UseVisualStyleBackColor = True
        '
        'chkEmailSenderEmailAddress
        '
        Me.chkEmailSenderEmailAddress.AutoSize = True
        Me.chkEmailSenderEmailAddress.Location = New System.Drawing.Point(8, 140)
        Me.chkEmailSenderEmailAddress.Name = "chkEmailSenderEmailAddress"
        Me.chkEmailSenderEmailAddress.Size = New System.Drawing.Size(129, 17)
        Me.chkEmailSenderEmailAddress.TabIndex = 371
        Me.chkEmailSenderEmailAddress.Text = "Sender Email Address"
        Me.chkEmailSenderEmailAddress.UseVisualStyleBackColor = True
        '
        'chkEmailTo
        '
        Me.chkEmailTo.AutoSize = True
        Me.chkEmailTo.Location = New System.Drawing.Point(8, 68)
        Me.chkEmailTo.Name = "chkEmailTo"
        Me.chkEmailTo.Size = New System.Drawing.Size(39, 17)
        Me.chkEmailTo.TabIndex = 370
        Me.chkEmailTo.Text = "To"
        Me.chkEmailTo.UseVisualStyleBackColor = True
        '
        'chkEmailReceivedByName
        '
        Me.chkEmailReceivedByName.AutoSize = True
        Me.chkEmailReceivedByName.Location = New System.Drawing.Point(8, 116)
        Me.chkEmailReceivedByName.Name = "chkEmailReceivedByName"
        Me.chkEmailReceivedByName.Size = New System.Drawing.Size(118, 17)
        Me.chkEmailReceivedByName.TabIndex = 369
        Me.chkEmailReceivedByName.Text = "Received By Name"
        Me.chkEmailReceivedByName.UseVisualStyleBackColor = True
        '
        'chkEmailCC
        '
        Me.chkEmailCC.AutoSize = True
        Me.chkEmailCC.Location = New System.Drawing.Point(8, 92)
        Me.chkEmailCC.Name = "chkEmailCC"
        Me.chkEmailCC.Size = New System.Drawing.Size(40, 17)
        Me.chkEmailCC.TabIndex = 368
        Me.chkEmailCC.Text = "CC"
        Me.chkEmailCC.UseVisualStyleBackColor = True
        '
        'chkEmailSubject
        '
        Me.chkEmailSubject.AutoSize = True
        Me.chkEmailSubject.Location = New System.Drawing.Point(8, 44)
        Me.chkEmailSubject.Name = "chkEmailSubject"
        Me.chkEmailSubject.Size = New System.Drawing.Size(62, 17)
        Me.chkEmailSubject.TabIndex = 367
        Me.chkEmailSubject.Text = "Subject"
        Me.chkEmailSubject.UseVisualStyleBackColor = True
        '
        'chkEmailSenderName
        '
        Me.chkEmailSenderName.AutoSize = True
        Me.chkEmailSenderName.Location = New System.Drawing.Point(9, 20)
        Me.chkEmailSenderName.Name = "chkEmailSenderName"
        Me.chkEmailSenderName.Size = New System.Drawing.Size(91, 17)
        Me.chkEmailSenderName.TabIndex = 366
        Me.chkEmailSenderName.Text = "Sender Name"
        Me.chkEmailSenderName.UseVisualStyleBackColor = True
        '
        'btnCloseSettings
        '
        Me.btnCloseSettings.Location = New System.Drawing.Point(240, 344)
        Me.btnCloseSettings.Name = "btnCloseSettings"
        Me.btnCloseSettings.Size = New System.Drawing.Size(68, 25)
        Me.btnCloseSettings.TabIndex = 365
        Me.btnCloseSettings.Text = "Close"
        Me.btnCloseSettings.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkCalendarStart)
        Me.GroupBox1.Controls.Add(Me.chkCalendarEnd)
        Me.GroupBox1.Controls.Add(Me.chkCalendarCreationTime)
        Me.GroupBox1.Controls.Add(Me.chkCalendarSubject)
        Me.GroupBox1.Controls.Add(Me.chkCalendarOrganizer)
        Me.GroupBox1.Controls.Add(Me.chkCalendarLocation)
        Me.GroupBox1.Controls.Add(Me.chkRequiredAttendees)
        Me.GroupBox1.Controls.Add(Me.chkCalendarOptionalAttendees)
        Me.GroupBox1.Controls.Add(Me.chkCalendarBody)
        Me.GroupBox1.Location = New System.Drawing.Point(184, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 334)
        Me.GroupBox1.TabIndex = 374
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calendar"
        '
        'chkCalendarStart
        '
        Me.chkCalendarStart.AutoSize = True
        Me.chkCalendarStart.Location = New System.Drawing.Point(8, 187)
        Me.chkCalendarStart.Name = "chkCalendarStart"
        Me.chkCalendarStart.Size = New System.Drawing.Size(48, 17)
        Me.chkCalendarStart.TabIndex = 377
        Me.chkCalendarStart.Text = "Start"
        Me.chkCalendarStart.UseVisualStyleBackColor = True
        '
        'chkCalendarEnd
        '
        Me.chkCalendarEnd.AutoSize = True
        Me.chkCalendarEnd.Location = New System.Drawing.Point(8, 211)
        Me.chkCalendarEnd.Name = "chkCalendarEnd"
        Me.chkCalendarEnd.Size = New System.Drawing.Size(45, 17)
        Me.chkCalendarEnd.TabIndex = 376
        Me.chkCalendarEnd.Text = "End"
        Me.chkCalendarEnd.UseVisualStyleBackColor = True
        '
        'chkCalendarCreationTime
        '
        Me.chkCalendarCreationTime.AutoSize = True
        Me.chkCalendarCreationTime.Location = New System.Drawing.Point(8, 164)
        Me.chkCalendarCreationTime.Name = "chkCalendarCreationTime"
        Me.chkCalendarCreationTime.Size = New System.Drawing.Size(91, 17)
        Me.chkCalendarCreationTime.TabIndex = 374
        Me.chkCalendarCreationTime.Text = "Creation Time"
        Me.chkCalendarCreationTime.UseVisualStyleBackColor = True
        '
        'chkCalendarSubject
        '
        Me.chkCalendarSubject.AutoSize = True
        Me.chkCalendarSubject.Location = New System.Drawing.Point(8, 140)
        Me.chkCalendarSubject.Name = "chkCalendarSubject"
        Me.chkCalendarSubject.Size = New System.Drawing.Size(62, 17)
        Me.chkCalendarSubject.TabIndex = 373
        Me.chkCalendarSubject.Text = "Subject"
        Me.chkCalendarSubject.UseVisualStyleBackColor = True
        '
        'chkCalendarOrganizer
        '
        Me.chkCalendarOrganizer.AutoSize = True
        Me.chkCalendarOrganizer.Location = New System.Drawing.Point(8, 116)
        Me.chkCalendarOrganizer.Name = "chkCalendarOrganizer"
        Me.chkCalendarOrganizer.Size = New System.Drawing.Size(71, 17)
        Me.chkCalendarOrganizer.TabIndex = 371
        Me.chkCalendarOrganizer.Text = "Organizer"
        Me.chkCalendarOrganizer.UseVisualStyleBackColor = True
        '
        'chkCalendarLocation
        '
        Me.chkCalendarLocation.AutoSize = True
        Me.chkCalendarLocation.Location = New System.Drawing.Point(8, 92)
        Me.chkCalendarLocation.Name = "chkCalendarLocation"
        Me.chkCalendarLocation.Size = New System.Drawing.Size(67, 17)
        Me.chkCalendarLocation.TabIndex = 370
        Me.chkCalendarLocation.Text = "Location"
        Me.chkCalendarLocation.UseVisualStyleBackColor = True
        '
        'chkRequiredAttendees
        '
        Me.chkRequiredAttendees.AutoSize = True
        Me.chkRequiredAttendees.Location = New System.Drawing.Point(8, 68)
        Me.chkRequiredAttendees.Name = "chkRequiredAttendees"
        Me.chkRequiredAttendees.Size = New System.Drawing.Size(120, 17)
        Me.chkRequiredAttendees.TabIndex = 369
        Me.chkRequiredAttendees.Text = "Required Attendees"
        Me.chkRequiredAttendees.UseVisualStyleBackColor = True
        '
        'chkCalendarOptionalAttendees
        '
        Me.chkCalendarOptionalAttendees.AutoSize = True
        Me.chkCalendarOptionalAttendees.Location = New System.Drawing.Point(8, 44)
        Me.chkCalendarOptionalAttendees.Name = "chkCalendarOptionalAttendees"
        Me.chkCalendarOptionalAttendees.Size = New System.Drawing.Size(116, 17)
        Me.chkCalendarOptionalAttendees.TabIndex = 367
        Me.chkCalendarOptionalAttendees.Text = "Optional Attendees"
        Me.chkCalendarOptionalAttendees.UseVisualStyleBackColor = True
        '
        'chkCalendarBody
        '
        Me.chkCalendarBody.AutoSize = True
        Me.chkCalendarBody.Location = New System.Drawing.Point(8, 20)
        Me.chkCalendarBody.Name = "chkCalendarBody"
        Me.chkCalendarBody.Size = New System.Drawing.Size(50, 17)
        Me.chkCalendarBody.TabIndex = 366
        Me.chkCalendarBody.Text = "Body"
        Me.chkCalendarBody.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkContactCreationTime)
        Me.GroupBox3.Controls.Add(Me.chkContactMailingAddressStreet)
        Me.GroupBox3.Controls.Add(Me.chkContactFirstName)
        Me.GroupBox3.Controls.Add(Me.chkContactMailingAddressCountry)
        Me.GroupBox3.Controls.Add(Me.chkContactEmail1Address)
        Me.GroupBox3.Controls.Add(Me.chkContactMailingAddressCity)
        Me.GroupBox3.Controls.Add(Me.chkContactLastName)
        Me.GroupBox3.Controls.Add(Me.chkContactBusinessTelephoneNumber)
        Me.GroupBox3.Controls.Add(Me.chkContactJobTitle)
        Me.GroupBox3.Controls.Add(Me.chkContactBusinessHomePage)
        Me.GroupBox3.Controls.Add(Me.chkContactBusinessAddressStreet)
        Me.GroupBox3.Controls.Add(Me.chkContactBusinessAddressCountry)
        Me.GroupBox3.Controls.Add(Me.chkContactBusinessAddressCity)
        Me.GroupBox3.Location = New System.Drawing.Point(364, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 334)
        Me.GroupBox3.TabIndex = 375
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Contact"
        '
        'chkContactCreationTime
        '
        Me.chkContactCreationTime.AutoSize = True
        Me.chkContactCreationTime.Location = New System.Drawing.Point(8, 308)
        Me.chkContactCreationTime.Name = "chkContactCreationTime"
        Me.chkContactCreationTime.Size = New System.Drawing.Size(91, 17)
        Me.chkContactCreationTime.TabIndex = 381
        Me.chkContactCreationTime.Text = "Creation Time"
        Me.chkContactCreationTime.UseVisualStyleBackColor = True
        '
        'chkContactMailingAddressStreet
        '
        Me.chkContactMailingAddressStreet.AutoSize = True
        Me.chkContactMailingAddressStreet.Location = New System.Drawing.Point(8, 284)
        Me.chkContactMailingAddressStreet.Name = "chkContactMailingAddressStreet"
        Me.chkContactMailingAddressStreet.Size = New System.Drawing.Size(131, 17)
        Me.chkContactMailingAddressStreet.TabIndex = 380
        Me.chkContactMailingAddressStreet.Text = "Mailing Address Street"
        Me.chkContactMailingAddressStreet.UseVisualStyleBackColor = True
        '
        'chkContactFirstName
        '
        Me.chkContactFirstName.AutoSize = True
        Me.chkContactFirstName.Location = New System.Drawing.Point(8, 164)
        Me.chkContactFirstName.Name = "chkContactFirstName"
        Me.chkContactFirstName.Size = New System.Drawing.Size(76, 17)
        Me.chkContactFirstName.TabIndex = 373
        Me.chkContactFirstName.Text = "First Name"
        Me.chkContactFirstName.UseVisualStyleBackColor = True
        '
        'chkContactMailingAddressCountry
        '
        Me.chkContactMailingAddressCountry.AutoSize = True
        Me.chkContactMailingAddressCountry.Location = New System.Drawing.Point(8, 260)
        Me.chkContactMailingAddressCountry.Name = "chkContactMailingAddressCountry"
        Me.chkContactMailingAddressCountry.Size = New System.Drawing.Size(139, 17)
        Me.chkContactMailingAddressCountry.TabIndex = 379
        Me.chkContactMailingAddressCountry.Text = "Mailing Address Country"
        Me.chkContactMailingAddressCountry.UseVisualStyleBackColor = True
        '
        'chkContactEmail1Address
        '
        Me.chkContactEmail1Address.AutoSize = True
        Me.chkContactEmail1Address.Location = New System.Drawing.Point(8, 212)
        Me.chkContactEmail1Address.Name = "chkContactEmail1Address"
        Me.chkContactEmail1Address.Size = New System.Drawing.Size(98, 17)
        Me.chkContactEmail1Address.TabIndex = 372
        Me.chkContactEmail1Address.Text = "Email1 Address"
        Me.chkContactEmail1Address.UseVisualStyleBackColor = True
        '
        'chkContactMailingAddressCity
        '
        Me.chkContactMailingAddressCity.AutoSize = True
        Me.chkContactMailingAddressCity.Location = New System.Drawing.Point(8, 236)
        Me.chkContactMailingAddressCity.Name = "chkContactMailingAddressCity"
        Me.chkContactMailingAddressCity.Size = New System.Drawing.Size(120, 17)
        Me.chkContactMailingAddressCity.TabIndex = 378
        Me.chkContactMailingAddressCity.Text = "Mailing Address City"
        Me.chkContactMailingAddressCity.UseVisualStyleBackColor = True
        '
        'chkContactLastName
        '
        Me.chkContactLastName.AutoSize = True
        Me.chkContactLastName.Location = New System.Drawing.Point(8, 140)
        Me.chkContactLastName.Name = "chkContactLastName"
        Me.chkContactLastName.Size = New System.Drawing.Size(77, 17)
        Me.chkContactLastName.TabIndex = 377
        Me.chkContactLastName.Text = "Last Name"
        Me.chkContactLastName.UseVisualStyleBackColor = True
        '
        'chkContactBusinessTelephoneNumber
        '
        Me.chkContactBusinessTelephoneNumber.AutoSize = True
        Me.chkContactBusinessTelephoneNumber.Location = New System.Drawing.Point(8, 116)
        Me.chkContactBusinessTelephoneNumber.Name = "chkContactBusinessTelephoneNumber"
        Me.chkContactBusinessTelephoneNumber.Size = New System.Drawing.Size(162, 17)
        Me.chkContactBusinessTelephoneNumber.TabIndex = 370
        Me.chkContactBusinessTelephoneNumber.Text = "Business Telephone Number"
        Me.chkContactBusinessTelephoneNumber.UseVisualStyleBackColor = True
        '
        'chkContactJobTitle
        '
        Me.chkContactJobTitle.AutoSize = True
        Me.chkContactJobTitle.Location = New System.Drawing.Point(8, 188)
        Me.chkContactJobTitle.Name = "chkContactJobTitle"
        Me.chkContactJobTitle.Size = New System.Drawing.Size(66, 17)
        Me.chkContactJobTitle.TabIndex = 376
        Me.chkContactJobTitle.Text = "Job Title"
        Me.chkContactJobTitle.UseVisualStyleBackColor = True
        '
        'chkContactBusinessHomePage
        '
        Me.chkContactBusinessHomePage.AutoSize = True
        Me.chkContactBusinessHomePage.Location = New System.Drawing.Point(8, 92)
        Me.chkContactBusinessHomePage.Name = "chkContactBusinessHomePage"
        Me.chkContactBusinessHomePage.Size = New System.Drawing.Size(127, 17)
        Me.chkContactBusinessHomePage.TabIndex = 369
        Me.chkContactBusinessHomePage.Text = "Business Home Page"
        Me.chkContactBusinessHomePage.UseVisualStyleBackColor = True
        '
        'chkContactBusinessAddressStreet
        '
        Me.chkContactBusinessAddressStreet.AutoSize = True
        Me.chkContactBusinessAddressStreet.Location = New System.Drawing.Point(8, 68)
        Me.chkContactBusinessAddressStreet.Name = "chkContactBusinessAddressStreet"
        Me.chkContactBusinessAddressStreet.Size = New System.Drawing.Size(140, 17)
        Me.chkContactBusinessAddressStreet.TabIndex = 368
        Me.chkContactBusinessAddressStreet.Text = "Business Address Street"
        Me.chkContactBusinessAddressStreet.UseVisualStyleBackColor = True
        '
        'chkContactBusinessAddressCountry
        '
        Me.chkContactBusinessAddressCountry.AutoSize = True
        Me.chkContactBusinessAddressCountry.Location = New System.Drawing.Point(8, 44)
        Me.chkContactBusinessAddressCountry.Name = "chkContactBusinessAddressCountry"
        Me.chkContactBusinessAddressCountry.Size = New System.Drawing.Size(148, 17)
        Me.chkContactBusinessAddressCountry.TabIndex = 367
        Me.chkContactBusinessAddressCountry.Text = "Business Address Country"
        Me.chkContactBusinessAddressCountry.UseVisualStyleBackColor = True
        '
        'chkContactBusinessAddressCity
        '
        Me.chkContactBusinessAddressCity.AutoSize = True
        Me.chkContactBusinessAddressCity.Location = New System.Drawing.Point(8, 20)
        Me.chkContactBusinessAddressCity.Name = "chkContactBusinessAddressCity"
        Me.chkContactBusinessAddressCity.Size = New System.Drawing.Size(129, 17)
        Me.chkContactBusinessAddressCity.TabIndex = 366
        Me.chkContactBusinessAddressCity.Text = "Business Address City"
        Me.chkContactBusinessAddressCity.UseVisualStyleBackColor = True
        '
        'cmbLanguage
        '
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(60, 346)
        Me.cmbLanguage.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(108, 21)
        Me.cmbLanguage.TabIndex = 445
        Me.cmbLanguage.Visible = False
        '
        'frm_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 377)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCloseSettings)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Settings"
        Me.Text = "Settings"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chkEmailSenderEmailAddress As CheckBox
    Friend WithEvents chkEmailTo As CheckBox
    Friend WithEvents chkEmailReceivedByName As CheckBox
    Friend WithEvents chkEmailCC As CheckBox
    Friend WithEvents chkEmailSubject As CheckBox
    Friend WithEvents chkEmailSenderName As CheckBox
    Friend WithEvents btnCloseSettings As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkCalendarSubject As CheckBox
    Friend WithEvents chkCalendarOrganizer As CheckBox
    Friend WithEvents chkCalendarLocation As CheckBox
    Friend WithEvents chkRequiredAttendees As CheckBox
    Friend WithEvents chkCalendarOptionalAttendees As CheckBox
    Friend WithEvents chkCalendarBody As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents chkContactFirstName As CheckBox
    Friend WithEvents chkContactEmail1Address As CheckBox
    Friend WithEvents chkContactBusinessTelephoneNumber As CheckBox
    Friend WithEvents chkContactBusinessHomePage As CheckBox
    Friend WithEvents chkContactBusinessAddressStreet As CheckBox
    Friend WithEvents chkContactBusinessAddressCountry As CheckBox
    Friend WithEvents chkContactBusinessAddressCity As CheckBox
    Friend WithEvents chkContactMailingAddressStreet As CheckBox
    Friend WithEvents chkContactMailingAddressCountry As CheckBox
    Friend WithEvents chkContactMailingAddressCity As CheckBox
    Friend WithEvents chkContactLastName As CheckBox
    Friend WithEvents chkContactJobTitle As CheckBox
    Friend WithEvents chkCalendarStart As CheckBox
    Friend WithEvents chkCalendarEnd As CheckBox
    Friend WithEvents chkCalendarCreationTime As CheckBox
    Friend WithEvents chkContactCreationTime As CheckBox
    Friend WithEvents chkEmailReceivedTime As CheckBox
    Friend WithEvents chkEmailCreationTime As CheckBox
    Friend WithEvents cmbLanguage As ComboBox
End Class
