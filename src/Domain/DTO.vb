Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Base of the data transfer objects: the signed-in hospital and user that a record is saved for.
    ''' </summary>
    Public Class DTO
        Public Property MultiHospitalCode As String
        Public Property UserCode As String
    End Class

End Namespace
