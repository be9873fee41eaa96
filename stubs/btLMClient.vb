' Stand-in for the maker's licence client btLMClient. Its key check can't be had: GenLicence refuses
' every licence, whatever the file holds.

Namespace btLMClient

    Public Class LMC

        Public GenericVolSerialNo As String
        Public Factor1 As Decimal
        Public Factor2 As Decimal
        Public LicenceFile As String
        Public ApplName As String
        Public ApplVersion As String
        Public strExpDate As String
        Public ExecLimit As String

        ''' <summary>Always 1: the licence is refused, with no message box.</summary>
        Public Function GenLicence(ByVal mode As Short, ByVal showMessages As Boolean) As Short
            Return 1
        End Function

        ''' <summary>
        ''' Writes the licence template LicenceFile with application name, version, expiry date,
        ''' execution limit and an empty key, unless the file is there already.
        ''' </summary>
        Public Sub CreateEmptyLicenceFile()
            If File.Exists(LicenceFile) Then Return
            File.WriteAllLines(LicenceFile, {"[Licence]", "ApplName=" & ApplName, "ApplVersion=" & ApplVersion, "ExpDate=" & strExpDate, "ExecLimit=" & ExecLimit, "Key="})
        End Sub

    End Class

End Namespace
