Imports System.Reflection
Imports Microsoft.Office.Interop

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: a fresh home folder, a store, the main window and the dialogs.</summary>
Friend Module Helpers

    ''' <summary>
    ''' Gives the program's home folder a fresh copy of the shipped zenveNo.ini, changed by entries
    ''' "Section|Key|Value", and no licence file.
    ''' </summary>
    Sub FreshHome(ParamArray changes() As String)
        Dim ini As String = GetHOMEPath() & Path.DirectorySeparatorChar & "zenveNo.ini"

        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "zenveNo.ini"), ini, True)
        File.Delete(GetHOMEPath() & Path.DirectorySeparatorChar & "Licence.INI")
        For Each change As String In changes
            Dim parts() As String = change.Split("|"c)
            Call New cls_SelfmadeClass().PutKeyInSYSDirect(parts(0), parts(1), parts(2), ini)
        Next
    End Sub

    Function IniValue(ByVal section As String, ByVal key As String) As String
        Dim values(1) As String
        Call New cls_SelfmadeClass().SucheKeyInSYSDirect(section, key, values, GetHOMEPath() & Path.DirectorySeparatorChar & "zenveNo.ini")
        Return values(1)
    End Function

    ''' <summary>Writes a store with these folders for the Outlook stand-in and points it there.</summary>
    Function UseStore(ByVal folders As XElement) As String
        Dim file As String = Path.GetTempFileName()
        Call New XDocument(<Outlook><Folder Name="Mailbox - Test" Type="0"><%= folders.Elements() %></Folder></Outlook>).Save(file)
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", file)
        Return file
    End Function

    ''' <summary>EntryIDs of the store's items, in store order.</summary>
    Function StoredItems(ByVal file As String, ByVal attribute As String) As List(Of String)
        Return XDocument.Load(file).Descendants().Where(Function(e) e.Name <> "Folder" AndAlso e.Name <> "Outlook").Select(Function(e) e.Attribute(attribute).Value).ToList()
    End Function

    Function OpenMainWindow() As frm_DedupOLrecords
        Dim frm As New frm_DedupOLrecords
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Runs action; each modal dialog that opens meanwhile is handed to answer, or closed when answer
    ''' is Nothing. Gives the texts of the dialogs, a message box's message for a message box.
    ''' </summary>
    Function WithDialogs(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim handled As New List(Of Form)

        Using tmr As New Timer With {.Interval = 300}
            AddHandler tmr.Tick, Sub()
                                     For Each dlg As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not handled.Contains(f)).ToList()
                                         handled.Add(dlg)
                                         Dim field As FieldInfo = dlg.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                         texts.Add(If(field Is Nothing, dlg.Text, field.GetValue(dlg)))
                                         If answer Is Nothing OrElse field IsNot Nothing Then dlg.Close() Else answer(dlg)
                                     Next
                                 End Sub
            tmr.Start()
            action()
        End Using
        Return texts
    End Function

End Module
