Imports System.Globalization
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>
    ''' The pharmacy store's requisitions in PostgreSQL.
    ''' </summary>
    Public Class PharmacyStoreBLL

        ''' <summary>
        ''' A command whose values are bound to @p0, @p1, … in order; Nothing is bound as NULL.
        ''' </summary>
        Private Function NewCommand(ByVal sql As String, ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal ParamArray values() As Object) As NpgsqlCommand
            ' The command joins the caller's transaction. Query passes Nothing, and
            ' UpdateRequisition passes its open transaction so that its two statements commit or
            ' roll back together.
            Dim cmd As New NpgsqlCommand(sql, con, tran)
            For i As Integer = 0 To values.Length - 1
                ' Parameter pN is bound to values(N), so the argument order must match the @p0,
                ' @p1, … placeholders in the SQL. A Nothing value becomes DBNull.Value, which
                ' ADO.NET sends as SQL NULL.
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Private Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using con As New NpgsqlConnection(New AppSettings().ConnectionString)
                Dim table As New DataTable
                con.Open()
                ' DataTable.Load reads the reader to its end, so the table is complete before the
                ' Using block closes the connection at Return.
                table.Load(NewCommand(sql, con, Nothing, values).ExecuteReader())
                Return table
            End Using
        End Function

        ''' <summary>
        ''' The store counter's and hospital's pending requisitions dated fromDate..toDate (dd/MM/yyyy),
        ''' of outlet ouCode only when it is given.
        ''' </summary>
        Public Function GetCancellingRequisitions(ByVal storeCounter As String, ByVal hoCode As String, ByVal fromDate As String, ByVal toDate As String, ByVal ouCode As String) As DataTable
            ' The quoted aliases keep the upper-case column names that callers read, because
            ' PostgreSQL folds unquoted names to lower case. ParseExact throws FormatException for
            ' a date not in dd/MM/yyyy form. BETWEEN includes both ends, so rows dated on the To
            ' day are listed. A Nothing or empty ouCode is bound as '', which makes @p4 = '' true
            ' and lists every outlet.
            Return Query("SELECT r.sr_no AS ""SR_NO"", r.srd_date AS ""SRD_DATE"", h.mhc_desc AS ""MHC_DESC"", o.ouc_desc AS ""OUC_DESC"", " &
                         "r.src_request AS ""SRC_REQUEST"", r.secdate AS ""Secdate"", r.srd_priority AS ""SRD_PRIORITY"", r.src_slno AS ""SRC_SLNO"" " &
                         "FROM requisitions r JOIN hospitals h ON h.mhc_code = r.src_mhcode JOIN outlets o ON o.ouc_code = r.src_oucode " &
                         "WHERE r.src_cancel IS NULL AND r.src_counter = @p0 AND r.src_mhcode = @p1 AND r.srd_date BETWEEN @p2 AND @p3 " &
                         "AND (@p4 = '' OR r.src_oucode = @p4) ORDER BY r.srd_date, r.sr_no",
                         storeCounter, hoCode, Date.ParseExact(fromDate, "dd/MM/yyyy", CultureInfo.InvariantCulture),
                         Date.ParseExact(toDate, "dd/MM/yyyy", CultureInfo.InvariantCulture), If(ouCode, ""))
        End Function

        ''' <summary>
        ''' The hospital's outlets whose name holds the text, as OUC_CODE and OUC_DESC.
        ''' </summary>
        Public Function GetOutlets(ByVal hoCode As String, ByVal text As String) As DataTable
            ' ILIKE matches case-insensitively anywhere in the name, so "pharm" finds "Main
            ' Pharmacy". A Nothing text is bound as NULL, which makes the pattern NULL, so no row
            ' is returned.
            Return Query("SELECT ouc_code AS ""OUC_CODE"", ouc_desc AS ""OUC_DESC"" FROM outlets " &
                         "WHERE ouc_mhcode = @p0 AND ouc_desc ILIKE '%' || @p1 || '%' ORDER BY ouc_desc", hoCode, text)
        End Function

        ''' <summary>
        ''' Cancels the pending requisition and logs it, in one transaction. False when none was pending.
        ''' </summary>
        Public Function UpdateRequisition(ByVal srcSlNo As String, ByVal srNo As String, ByVal remarks As String, ByVal apclog As ApplogDto) As Boolean
            Using con As New NpgsqlConnection(New AppSettings().ConnectionString)
                con.Open()
                Using tran As NpgsqlTransaction = con.BeginTransaction()
                    ' The src_cancel IS NULL test lets a requisition be cancelled only once. A
                    ' second call updates zero rows and returns False, and leaving the Using block
                    ' without Commit rolls the transaction back. CInt throws on keys that are not
                    ' whole numbers.
                    If NewCommand("UPDATE requisitions SET src_cancel = 'Y', src_remarks = @p0 " &
                                  "WHERE src_slno = @p1 AND sr_no = @p2 AND src_cancel IS NULL", con, tran,
                                  remarks, CInt(srcSlNo), CInt(srNo)).ExecuteNonQuery() = 0 Then Return False
                    ' The log row is written only after a row was cancelled. If this insert
                    ' throws, the uncommitted update is rolled back when the transaction is
                    ' disposed.
                    NewCommand("INSERT INTO app_log (apc_module, apc_type, apc_before, apc_action, apc_after, apc_reason, us_code, apc_mhcode) " &
                               "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", con, tran,
                               apclog.APC_MODULE, apclog.APC_TYPE, apclog.APC_BEFORE, apclog.APC_ACTION, apclog.APC_AFTER, apclog.APC_REASON, apclog.US_CODE, apclog.apc_mhcode).ExecuteNonQuery()
                    tran.Commit()
                    Return True
                End Using
            End Using
        End Function

    End Class

End Namespace
