Imports MySqlConnector

''' <summary>
''' The database of the site started by start.sh: each test puts in rows of its own outlet and
''' reads what the screen wrote.
''' </summary>
Public Module Database
    Public Const ConnectionString As String = "Server=127.0.0.1;Port=3306;Database=cas;User ID=cas;Password=cas"

    Public Function Query(ByVal sql As String, ByVal ParamArray nameValuePairs() As Object) As DataTable
        Dim table As New DataTable
        Using connection As New MySqlConnection(ConnectionString), command As New MySqlCommand(sql, connection)
            For index As Integer = 0 To nameValuePairs.Length - 1 Step 2
                command.Parameters.AddWithValue(CStr(nameValuePairs(index)), nameValuePairs(index + 1))
            Next
            connection.Open()
            table.Load(command.ExecuteReader())
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Removes the rows of an outlet, and sets its parameters when queryBackDays is given.
    ''' </summary>
    Public Sub ResetOutlet(ByVal outlet As String, Optional ByVal queryBackDays As Integer = -1, Optional ByVal orderColumn As String = "Y")
        Query("DELETE c FROM RAD_SCAN_CANCEL c JOIN BILL_MASTER b ON b.BM_NO = c.BM_NO WHERE b.OUTLET_CODE = @Outlet;" &
              " DELETE s FROM RAD_SCAN s JOIN BILL_MASTER b ON b.BM_NO = s.BM_NO WHERE b.OUTLET_CODE = @Outlet;" &
              " DELETE d FROM BILL_DETAIL d JOIN BILL_MASTER b ON b.BM_NO = d.BM_NO WHERE b.OUTLET_CODE = @Outlet;" &
              " DELETE FROM BILL_MASTER WHERE OUTLET_CODE = @Outlet; DELETE FROM RAD_PARAMETER WHERE OUTLET_CODE = @Outlet", "@Outlet", outlet)
        If queryBackDays >= 0 Then
            Query("INSERT INTO RAD_PARAMETER VALUES ('TH', @Outlet, @Days, @Order)", "@Outlet", outlet, "@Days", queryBackDays, "@Order", orderColumn)
        End If
    End Sub

    ''' <summary>
    ''' An accepted order of hospital TH: a bill of the patient with one test, and its acceptance.
    ''' </summary>
    Public Sub AddOrder(ByVal outlet As String, ByVal billNo As String, ByVal billDate As Date, ByVal patientNo As String, ByVal orderNo As String, Optional ByVal checkedDate As Object = Nothing)
        Query("INSERT IGNORE INTO PATIENT VALUES (@Patient, CONCAT('Patient ', @Patient)); INSERT IGNORE INTO PROCEDURE_MASTER VALUES ('TXR', 'X-Ray Chest');" &
              " INSERT IGNORE INTO RAD_ERROR_TYPE VALUES ('TE1', 'Wrong test');" &
              " INSERT INTO BILL_MASTER VALUES (@Bill, @BillDate, @Patient, 'TH', @Outlet); INSERT INTO BILL_DETAIL VALUES (@Bill, '1', '1', 'TXR');" &
              " INSERT INTO RAD_SCAN (BM_NO, BMC_SLNO, SRC_RADORDERNO, SCAN_ENTDATE, SCAN_ENTUSCODE, SCAN_CHECKEDDATE, SCAN_CHECKUSCODE)" &
              " VALUES (@Bill, '1', @Order, '2026-01-02 15:04:05', 'ENT', @Checked, IF(@Checked IS NULL, NULL, 'CHK'))",
              "@Patient", patientNo, "@Outlet", outlet, "@Bill", billNo, "@BillDate", billDate, "@Order", orderNo, "@Checked", If(checkedDate, DBNull.Value))
    End Sub

    ''' <summary>Sets the mandatory fields of the screen 'Result Cancellation' in module RD.</summary>
    Public Sub SetMandatory(ByVal ParamArray fields() As String)
        Query("DELETE FROM MANDATORY_FIELD WHERE MDC_MODULE = 'RD'")
        For Each field As String In fields
            Query("INSERT INTO MANDATORY_FIELD VALUES ('RD', 'Result Cancellation', @Field)", "@Field", field)
        Next
    End Sub
End Module
