Namespace Cylaza.Sysatro.CAS.Core

    Public Class PatientBLL

        ''' <summary>
        ''' The stored form of a typed patient number: zero-padded to 6 digits.
        ''' </summary>
        Public Function PatientNumberConvert(ByVal patientNumber As String) As String
            Return patientNumber.Trim.PadLeft(6, "0"c)
        End Function

    End Class

End Namespace
