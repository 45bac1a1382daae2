Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Holds one accepted bill line. BmcSlno and BmcCnt pick the billdetl row, SerialNo becomes
    ''' bmc_ordno, FilimCode and NoOfFilims fill the film columns, and User becomes bmc_accuser.
    ''' </summary>
    Public Class RadiologyOrderAcceptanceDTO
        Public Property BmcSlno As Integer
        Public Property BmcCnt As Integer
        Public Property BMNo As String
        Public Property pdcode As String
        Public Property FilimCode As String
        Public Property NoOfFilims As Integer
        Public Property SerialNo As String
        Public Property PrefixChar As String
        Public Property User As String
    End Class
End Namespace
