''' <summary>
''' Reads the serial number of the volume holding the GetHOMEPath path and returns it as a decimal
''' string.
''' </summary>
Public Class VolInfo
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer

    Function VolSerialNo() As String
        Dim serial As Integer
        Dim strName As String

        strName = Space(256)
        Dim MaxName As Integer
        Dim SysFlag As Integer
        Dim flags As Integer
        Dim strSys As String

        strSys = Space(256)
        serial = GetVolumeInformation(Left(GetHOMEPath(), 3), strName, Len(strName), MaxName, SysFlag, flags, strSys, Len(strSys))
        ' MaxName sits in the serial-number slot of the call, so it receives the serial; the
        ' call's return is discarded and a negative value becomes positive.
        serial = Math.Abs(MaxName)
        VolSerialNo = serial
    End Function
End Class
