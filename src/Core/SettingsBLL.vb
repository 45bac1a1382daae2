Namespace Cylaza.Mediware.CAS.Core
    Public Class SettingsBLL
        Public Function GetHospitalSettings() As Domain.HospitalSettingsDto
            Dim objDto As New Domain.HospitalSettingsDto
            ' Uses the first row of hospitalsettings, so an empty table makes Rows(0) throw.
            objDto.WebImagePath = DataAccess.GetTable("SELECT webimagepath FROM hospitalsettings").Rows(0)("webimagepath")
            Return objDto
        End Function
    End Class
End Namespace
