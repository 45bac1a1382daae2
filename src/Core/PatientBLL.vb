Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL
        ' " p12 " -> "P000012", "12" -> "000012"
        Public Function PatientNumberConvert(ByVal text As String) As String
            Dim strNo As String = Trim(text).ToUpper()
            ' The text must be non-digits followed only by digits. Anything else, such as "P12A",
            ' comes back trimmed and upper-cased but otherwise unchanged.
            Dim objMatch = System.Text.RegularExpressions.Regex.Match(strNo, "^(\D*)(\d+)$")
            If Not objMatch.Success Then Return strNo
            ' Digits are padded to at least six, and longer runs such as "P1234567" are kept
            ' whole.
            Return objMatch.Groups(1).Value & objMatch.Groups(2).Value.PadLeft(6, "0"c)
        End Function
    End Class
End Namespace
