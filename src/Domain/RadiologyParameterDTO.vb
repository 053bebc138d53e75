Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' The radiology parameters of one hospital and outlet.
    ''' </summary>
    Public Class RadiologyParameterDTO
        ''' <summary>How many days before today a search by date starts.</summary>
        Public Property QueryBackDays As Integer
        ''' <summary>"N" when orders are not accepted before result entry: the Order# column is hidden.</summary>
        Public Property orderAcceptenceRequResultEntry As String
    End Class

End Namespace
