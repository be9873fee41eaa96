' Stand-in for Microsoft.Office.Interop.Outlook. Outlook, a host program, can't run here: this small
' object model, with only the members that the program calls, works on a mail store read from the XML
' file that the environment variable OUTLOOK_STORE names.
'
' The file's root element holds the stores as <Folder Name="..." Type="n"> elements, n an OlItemType.
' Folders nest; a folder's items are <MailItem>, <AppointmentItem> or <ContactItem> elements whose
' attributes are the item's properties, dates written as yyyy-MM-ddTHH:mm:ss. An item without an
' EntryID gets a new one when the file is read.

Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
        olJournalItem = 4
        olNoteItem = 5
        olPostItem = 6
        olDistributionListItem = 7
    End Enum

    ''' <summary>
    ''' The one store of the process, shared by every Application. It is read when first needed, and
    ''' again when OUTLOOK_STORE names another file; Delete writes it back.
    ''' </summary>
    Friend Module Store

        Private m_FileName As String
        Private m_Document As XDocument

        Friend Function Root() As XElement
            Dim fileName As String = Environment.GetEnvironmentVariable("OUTLOOK_STORE")
            If m_Document Is Nothing OrElse fileName <> m_FileName Then
                m_Document = XDocument.Load(fileName)
                m_FileName = fileName
                For Each item As XElement In m_Document.Descendants().Where(Function(e) e.Name <> "Folder" AndAlso e.Attribute("EntryID") Is Nothing)
                    item.SetAttributeValue("EntryID", Guid.NewGuid().ToString("N").ToUpper())
                Next
            End If
            Return m_Document.Root
        End Function

        Friend Sub Save()
            m_Document.Save(m_FileName)
        End Sub

    End Module

    <ProgId("Outlook.Application")>
    Public Class Application

        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return New [NameSpace]
        End Function

    End Class

    Public Class [NameSpace]

        ''' <summary>The stores.</summary>
        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(Store.Root())
            End Get
        End Property

        ''' <summary>A modal dialog that lists every folder path: OK gives the folder, Cancel Nothing.</summary>
        Public Function PickFolder() As MAPIFolder
            Using dlg As New Form With {.Text = "Select Folder", .StartPosition = FormStartPosition.CenterScreen}
                Dim lstFolders As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "FolderPath"}
                Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
                Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}

                lstFolders.Items.AddRange(Store.Root().Descendants("Folder").Select(Function(f) New MAPIFolder(f)).ToArray())
                dlg.Controls.AddRange({lstFolders, btnOK, btnCancel})
                dlg.AcceptButton = btnOK
                dlg.CancelButton = btnCancel
                If dlg.ShowDialog() = DialogResult.OK Then Return lstFolders.SelectedItem
            End Using
            Return Nothing
        End Function

    End Class

    Public Class Folders

        Private ReadOnly m_Parent As XElement

        Friend Sub New(ByVal parent As XElement)
            m_Parent = parent
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_Parent.Elements("Folder").Count()
            End Get
        End Property

        ''' <summary>
        ''' By 1-based index or by name; one that isn't there raises a COMException with
        ''' MAPI_E_NOT_FOUND (-2147221233), as Outlook does.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As MAPIFolder
            Get
                Dim found As XElement
                If TypeOf Index Is String Then
                    found = m_Parent.Elements("Folder").FirstOrDefault(Function(f) String.Equals(f.@Name, Index, StringComparison.OrdinalIgnoreCase))
                Else
                    found = m_Parent.Elements("Folder").ElementAtOrDefault(CInt(Index) - 1)
                End If
                If found Is Nothing Then Throw New COMException("The attempted operation failed. An object could not be found.", -2147221233)
                Return New MAPIFolder(found)
            End Get
        End Property

    End Class

    Public Class MAPIFolder

        Private Shared ReadOnly MessageClasses() As String = {"IPM.Note", "IPM.Appointment", "IPM.Contact", "IPM.Task", "IPM.Activity", "IPM.StickyNote", "IPM.Post", "IPM.DistList"}
        Private ReadOnly m_Element As XElement

        Friend Sub New(ByVal element As XElement)
            m_Element = element
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_Element.@Name
            End Get
        End Property

        ''' <summary>"\\Store\Folder\Subfolder".</summary>
        Public ReadOnly Property FolderPath As String
            Get
                Return "\\" & String.Join("\", m_Element.AncestorsAndSelf("Folder").Reverse().Select(Function(f) f.@Name))
            End Get
        End Property

        Public ReadOnly Property StoreID As String
            Get
                Return m_Element.AncestorsAndSelf("Folder").Last().@Name
            End Get
        End Property

        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(m_Element)
            End Get
        End Property

        Public ReadOnly Property Items As Items
            Get
                Return New Items(m_Element.Elements().Where(Function(e) e.Name <> "Folder").Select(AddressOf ItemBase.FromElement).ToList())
            End Get
        End Property

        Public ReadOnly Property DefaultItemType As OlItemType
            Get
                Return CType(CInt(m_Element.@Type), OlItemType)
            End Get
        End Property

        Public ReadOnly Property DefaultMessageClass As String
            Get
                Return MessageClasses(DefaultItemType)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The items of a folder as they were when it was asked for: deleting one while For Each runs over
    ''' them leaves the walk as it is.
    ''' </summary>
    Public Class Items
        Implements IEnumerable

        Private ReadOnly m_Items As List(Of ItemBase)
        Private m_Filter As Match
        Private m_Position As Integer

        Friend Sub New(ByVal items As List(Of ItemBase))
            m_Items = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function

        ''' <summary>
        ''' The first item that meets every condition of Filter, Nothing when none does. Conditions are
        ''' "[Property] op 'value'" joined by " And ", op one of = &gt; &lt; &gt;=, '' for a quote
        ''' inside a value. Text is compared without case; dates as dates, the value read in the
        ''' current culture. An empty or malformed filter raises an error, as Outlook does.
        ''' </summary>
        Public Function Find(ByVal Filter As String) As Object
            m_Filter = Regex.Match(Filter, "^(?:\[(\w+)\] (>=|=|>|<) '((?:[^']|'')*)'(?: And |$))+$")
            If Not m_Filter.Success Then Throw New COMException("Cannot parse condition. Error at """ & Filter & """.")
            m_Position = -1
            Return FindNext()
        End Function

        ''' <summary>The next item after the last one found that meets the filter of Find.</summary>
        Public Function FindNext() As Object
            Do
                m_Position = m_Position + 1
            Loop Until m_Position >= m_Items.Count OrElse Meets(m_Items(m_Position))
            If m_Position < m_Items.Count Then Return m_Items(m_Position)
            Return Nothing
        End Function

        Private Function Meets(ByVal item As ItemBase) As Boolean
            For i As Integer = 0 To m_Filter.Groups(1).Captures.Count - 1
                Dim value As Object = CallByName(item, m_Filter.Groups(1).Captures(i).Value, CallType.Get)
                Dim literal As String = m_Filter.Groups(3).Captures(i).Value.Replace("''", "'")
                Dim order As Integer

                If TypeOf value Is Date Then
                    order = Date.Compare(CDate(value), Date.Parse(literal, CultureInfo.CurrentCulture))
                Else
                    order = StrComp(CStr(value), literal, CompareMethod.Text)
                End If
                Select Case m_Filter.Groups(2).Captures(i).Value
                    Case "="
                        If order <> 0 Then Return False
                    Case ">"
                        If order <= 0 Then Return False
                    Case "<"
                        If order >= 0 Then Return False
                    Case ">="
                        If order < 0 Then Return False
                End Select
            Next
            Return True
        End Function

    End Class

    ''' <summary>What every item has: EntryID, MessageClass, CreationTime and Delete.</summary>
    Public MustInherit Class ItemBase

        Private m_Element As XElement

        Public Property EntryID As String
        Public Property MessageClass As String
        Public Property CreationTime As Date

        ''' <summary>The item of the element's type, its properties set from the element's attributes.</summary>
        Friend Shared Function FromElement(ByVal element As XElement) As ItemBase
            Dim item As ItemBase = Activator.CreateInstance(Type.GetType(GetType(ItemBase).Namespace & "." & element.Name.LocalName))

            item.m_Element = element
            For Each attr As XAttribute In element.Attributes()
                Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(attr.Name.LocalName)
                prop.SetValue(item, Convert.ChangeType(attr.Value, prop.PropertyType, CultureInfo.InvariantCulture))
            Next
            Return item
        End Function

        ''' <summary>Takes the item out of its folder and writes the store back.</summary>
        Public Sub Delete()
            m_Element.Remove()
            Store.Save()
        End Sub

    End Class

    Public Class MailItem
        Inherits ItemBase

        Public Property SenderName As String
        Public Property SenderEmailAddress As String
        Public Property [To] As String
        Public Property CC As String
        Public Property ReceivedByName As String
        Public Property Subject As String
        Public Property ReceivedTime As Date

        Public Sub New()
            MessageClass = "IPM.Note"
        End Sub

    End Class

    Public Class AppointmentItem
        Inherits ItemBase

        Public Property Subject As String
        Public Property Organizer As String
        Public Property Location As String
        Public Property RequiredAttendees As String
        Public Property OptionalAttendees As String
        Public Property Body As String
        Public Property Start As Date
        Public Property [End] As Date

        Public Sub New()
            MessageClass = "IPM.Appointment"
        End Sub

    End Class

    Public Class ContactItem
        Inherits ItemBase

        Public Property FirstName As String
        Public Property LastName As String
        Public Property JobTitle As String
        Public Property Email1Address As String
        Public Property BusinessTelephoneNumber As String
        Public Property BusinessHomePage As String
        Public Property BusinessAddressStreet As String
        Public Property BusinessAddressCity As String
        Public Property BusinessAddressCountry As String
        Public Property MailingAddressStreet As String
        Public Property MailingAddressCity As String
        Public Property MailingAddressCountry As String

        Public Sub New()
            MessageClass = "IPM.Contact"
        End Sub

    End Class

End Namespace
