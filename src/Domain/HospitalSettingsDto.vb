Namespace Cylaza.Mediware.CAS.Domain
    Public Class HospitalSettingsDto
        ''' <summary>
        ''' SettingsBLL fills this from hospitalsettings.webimagepath.
        ''' </summary>
        Public Property WebImagePath As String
    End Class
End Namespace
