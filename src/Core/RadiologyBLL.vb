Imports System.Data.Common
Imports Cylaza.Sysatro.CAS.Domain
Imports MySqlConnector

Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Radiology orders: the module's parameters, the accepted orders that can be cancelled, the
    ''' cancel types, and the cancellation of acceptances.
    ''' </summary>
    Public Class RadiologyBLL

        ''' <summary>
        ''' The parameters of a hospital and outlet; without a row for them, the defaults.
        ''' </summary>
        Public Function GetRadiologyParaMeterSettings(ByVal hoCode As String, ByVal outletCode As String) As RadiologyParameterDTO
            Dim settings As New RadiologyParameterDTO
            Dim table As DataTable = GetDataTable("SELECT QUERY_BACK_DAYS, ORDER_ACCEPT_REQ_RESULT_ENTRY FROM RAD_PARAMETER WHERE HO_CODE = @HoCode AND OUTLET_CODE = @OutletCode", "@HoCode", hoCode, "@OutletCode", outletCode)
            If table.Rows.Count > 0 Then
                settings.QueryBackDays = CInt(table.Rows(0)("QUERY_BACK_DAYS"))
                settings.orderAcceptenceRequResultEntry = Convert.ToString(table.Rows(0)("ORDER_ACCEPT_REQ_RESULT_ENTRY"))
            End If
            Return settings
        End Function

        ''' <summary>
        ''' The accepted orders of a hospital and outlet whose acceptance can be cancelled
        ''' ("OrderCancel"). searchType: "B" bill number, "P" patient number, "0" order number, each
        ''' equal to searchText; "D" bills from fromDate to toDate, both days included.
        ''' </summary>
        Public Function GetDataForResultCancellation(ByVal hoCode As String, ByVal outletCode As String, ByVal userCode As String, ByVal searchText As String, ByVal searchType As String, ByVal fromDate As Date, ByVal toDate As Date, ByVal screen As String) As DataTable
            Return GetDataTable("SELECT s.SCAN_NO, d.BMC_SLNO, d.BMC_CNT, b.BM_NO, b.BMD_DATE, d.PD_CODE, s.SCAN_ENTDATE, s.SCAN_ENTUSCODE," &
                " s.SCAN_CHECKEDDATE, s.SCAN_CHECKUSCODE, b.PT_NO, t.PDC_DESC, s.SRC_RADORDERNO, p.PTC_PTNAME" &
                " FROM RAD_SCAN s JOIN BILL_DETAIL d ON d.BM_NO = s.BM_NO AND d.BMC_SLNO = s.BMC_SLNO" &
                " JOIN BILL_MASTER b ON b.BM_NO = d.BM_NO JOIN PROCEDURE_MASTER t ON t.PD_CODE = d.PD_CODE JOIN PATIENT p ON p.PT_NO = b.PT_NO" &
                " WHERE b.HO_CODE = @HoCode AND b.OUTLET_CODE = @OutletCode AND ((@Type = 'B' AND b.BM_NO = @Text) OR (@Type = 'P' AND b.PT_NO = @Text)" &
                " OR (@Type = '0' AND s.SRC_RADORDERNO = @Text) OR (@Type = 'D' AND b.BMD_DATE >= @FromDate AND b.BMD_DATE < @ToDate))" &
                " ORDER BY b.BM_NO, d.BMC_SLNO",
                "@HoCode", hoCode, "@OutletCode", outletCode, "@Type", searchType, "@Text", searchText,
                "@FromDate", fromDate.Date, "@ToDate", toDate.Date.AddDays(1))
        End Function

        ''' <summary>
        ''' The cancel types: RS_CODE, RSC_DESC.
        ''' </summary>
        Public Function GetErrorTypes() As DataTable
            Return GetDataTable("SELECT RS_CODE, RSC_DESC FROM RAD_ERROR_TYPE ORDER BY RSC_DESC")
        End Function

        ''' <summary>
        ''' In one transaction, writes each cancellation to the log and removes its acceptance, so
        ''' that the order is pending again. True when all is saved; on a database error nothing is
        ''' kept and the answer is False.
        ''' </summary>
        Public Function SaveCancelOrderAcceptance(ByVal cancellations As List(Of RadiologyResultCancelDTO)) As Object
            Using connection As MySqlConnection = OpenConnection(), transaction As MySqlTransaction = connection.BeginTransaction()
                Try
                    For Each item As RadiologyResultCancelDTO In cancellations
                        Execute("INSERT INTO RAD_SCAN_CANCEL (SCAN_NO, BM_NO, BMC_SLNO, BMC_CNT, PD_CODE, PDC_DESC, PT_NO, BMD_DATE," &
                            " SCAN_ENTDATE, SCAN_ENTUSCODE, SCAN_CHECKEDDATE, SCAN_CHECKUSCODE, SRC_ERRORTYPE, SRC_ERRORDESC, SRC_REASON, SRC_MODULE," &
                            " SRC_OSUSER, SRC_MACHINE, HO_CODE, SRC_USCODE, SRC_CANCELDATE) VALUES (@ScanNo, @BmNo, @BmcSlno, @BmcCnt, @PdCode, @TestName," &
                            " @PatNo, @BmDDate, @EntDate, @EntUsCode, @ChkDate, @ChkUsCode, @ErrCode, @ErrRemarks, @ErrReason, @ModuleName, @OsUser," &
                            " @MachineName, @HoCode, @UserCode, NOW())", transaction,
                            "@ScanNo", item.ScanNo, "@BmNo", item.Bmno, "@BmcSlno", item.BmcSlno, "@BmcCnt", item.BmcCnt, "@PdCode", item.PdCode,
                            "@TestName", item.TestName, "@PatNo", item.PatNo, "@BmDDate", DateOrNull(item.BmDDate), "@EntDate", DateOrNull(item.EntDate),
                            "@EntUsCode", item.EntUsCode, "@ChkDate", DateOrNull(item.ChkDate), "@ChkUsCode", item.ChkUsCode, "@ErrCode", item.ErrCode,
                            "@ErrRemarks", item.ErrRemarks, "@ErrReason", item.ErrReason, "@ModuleName", item.ModuleName, "@OsUser", item.OsUser,
                            "@MachineName", item.MachineName, "@HoCode", item.MultiHospitalCode, "@UserCode", item.UserCode)
                        Execute("DELETE FROM RAD_SCAN WHERE SCAN_NO = @ScanNo", transaction, "@ScanNo", item.ScanNo)
                    Next
                    transaction.Commit()
                    Return True
                Catch ex As DbException
                    transaction.Rollback()
                    Call New GenFunction().AddToLogFile("Method Name : SaveCancelOrderAcceptance, Exception Name: " & ex.Message)
                    Return False
                End Try
            End Using
        End Function

        ''' <summary>A date that was never filled in (an empty hidden field) is saved as null.</summary>
        Private Shared Function DateOrNull(ByVal value As Date) As Object
            If value = Date.MinValue Then Return DBNull.Value
            Return value
        End Function

    End Class

End Namespace
