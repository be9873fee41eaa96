''' <summary>
''' Queries WMI through late-bound COM objects for hardware identifiers: the processor ID on a given
''' computer, defaulting to the local one, and a network adapter's MAC address. Both functions loop
''' over the query results and keep the last item; errors are skipped by On Error Resume Next or
''' logged through StoreDebugInfoFile.
''' </summary>
Public Class WMI
    Public Function GetCPUData(Optional strComputerName As String = ".") As String
        On Error Resume Next

        Dim strCPUID   As String = ""
        Dim colItems   As Object
        Dim objCPU     As Object

        Dim strQuery   = "Select * from Win32_Processor"
        Dim strWMIPath = "winmgmts:\\" & strComputerName & "\root\cimv2"

        colItems = GetObject(strWMIPath).ExecQuery(strQuery)
        For Each objCPU In colItems
            Debug.WriteLine("Prozessor   : " & objCPU.DeviceID)
            Debug.WriteLine("  Name      : " & objCPU.Name)
            Debug.WriteLine("  Takt (MHz): " & objCPU.MaxClockSpeed)
            Debug.WriteLine("  CPU ID    : " & objCPU.ProcessorId)
            ' Each processor overwrites strCPUID, so on a multi-processor machine the last one
            ' listed is returned.
            strCPUID = objCPU.ProcessorId
        Next

        Return strCPUID

    End Function

    Public Function MACAddress() As String
        Try
            Dim varArray(0)  As String
            Dim lngCurrent   As Short
            Dim objItem

            Dim objItems      = GetObject("winmgmts:").ExecQuery _
                                ("SELECT MACAddress FROM Win32_NetworkAdapter " & _
                                  "WHERE ((MACAddress Is Not NULL) AND (Manufacturer <> 'Microsoft'))")

            For Each objItem In objItems
                ' The array grows by one for each adapter not made by Microsoft, and lngCurrent
                ' tracks its top index; with no matches lngCurrent stays 0 and the unset first
                ' slot is returned.
                ReDim varArray(UBound(varArray) + 1)
                lngCurrent = UBound(varArray)
                varArray(lngCurrent) = objItem.MACAddress
            Next

            MACAddress = varArray(lngCurrent)
        Catch Exc As Exception
            StoreDebugInfoFile("Function: MACAddress - Message   : ", Exc.Message, "", "", "", "")
            StoreDebugInfoFile("Function: MACAddress - Source    : ", Exc.Source, "", "", "", "")
            StoreDebugInfoFile("Function: MACAddress - StackTrace: ", Exc.StackTrace, "", "", "", "")
            MACAddress = "Fehler! WMI ist nicht vorhanden"
        End Try
    End Function
End Class
