Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' One accepted order whose acceptance is cancelled: the acceptance's values, kept in the
    ''' cancellation log, and the cancel type and reason.
    ''' </summary>
    Public Class RadiologyResultCancelDTO
        Inherits DTO

        Public Property BmcSlno As String
        Public Property ScanNo As Integer
        Public Property BmcCnt As String
        Public Property PdCode As String
        Public Property EntUsCode As String
        Public Property ChkUsCode As String
        Public Property Bmno As String
        Public Property ErrCode As String
        Public Property ErrRemarks As String
        Public Property ErrReason As String
        Public Property TestName As String
        Public Property PatNo As String
        Public Property ModuleName As String
        Public Property OsUser As String
        Public Property MachineName As String
        Public Property EntDate As Date
        Public Property ChkDate As Date
        Public Property BmDDate As Date
    End Class

End Namespace
