' Stand-in for the maker's library btLogging: the debug log in the temp folder.

''' <summary>
''' While DebugOutputOn is set, StoreDebugInfoFile appends one line to the file DebugOutputFile in
''' the temp folder. The program sets DebugOutputOn when that file exists.
''' </summary>
Public Module btLogging

    Public Const DebugOutputFile As String = "zenveNo_DebugOutput.log"
    Public DebugOutputOn As Boolean

    Public Sub StoreDebugInfoFile(ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Text4 As String, ByVal Text5 As String, ByVal Text6 As String)
        If DebugOutputOn Then
            File.AppendAllText(Path.Combine(Path.GetTempPath(), DebugOutputFile), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Text1 & Text2 & Text3 & Text4 & Text5 & Text6 & vbNewLine)
        End If
    End Sub

End Module
