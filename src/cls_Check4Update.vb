Imports System.Net

''' <summary>
''' Compares the running version with the newest one, which the update address kept in zenveNo.ini
''' (General/UpdateURL) serves as plain text, and tells the user.
''' </summary>
Public Class cls_Check4Update

    ''' <summary>
    ''' Tells whether a newer version exists. With showAlways False only a newer version is told, and
    ''' an address that doesn't answer stays silent.
    ''' </summary>
    Public Sub Check4Update(ByVal showAlways As Boolean)
        Dim mySelfmadeClass As New cls_SelfmadeClass
        Dim running As New Version(New AssemblyInfo().Version)

        mySelfmadeClass.SucheKeyInSYSDirect("General", "UpdateURL", SuchKeyValue, IniFileName)
        Try
            Using wc As New WebClient
                Dim newest As New Version(wc.DownloadString(SuchKeyValue(1)).Trim())

                If newest > running Then
                    MsgBox("A newer version " & newest.ToString & " is available (this is " & running.ToString & ").", MsgBoxStyle.Information)
                ElseIf showAlways Then
                    MsgBox("Version " & running.ToString & " is up to date.", MsgBoxStyle.Information)
                End If
            End Using
        Catch ex As Exception
            StoreDebugInfoFile("Sub: Check4Update - Message   : ", ex.Message, "", "", "", "")
            If showAlways Then MsgBox("The update address " & SuchKeyValue(1) & " does not answer: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
