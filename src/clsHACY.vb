Option Explicit On

Namespace clsHACY

    ''' <summary>
    ''' Order class: rewrites the order lines held in mudtHACYU.
    ''' </summary>
    Public Class ClsHACY

        ''' <summary>
        ''' One order line to rewrite: S_DATE through GYO, with the company in mintKaisya, form the
        ''' key of the UPDATE, while intHAHOU and intSENDDATE are the new values written to that
        ''' row.
        ''' </summary>
        Public Structure HACYU
            Dim intS_DATE As Integer '-- 発注日
            Dim intTENPO As Integer '-- 店CD
            Dim intKUBN As Integer '-- 区分
            Dim intSIIRE As Integer '-- 仕入先CD
            Dim intDENP As Integer '-- 伝票番号
            Dim intGYO As Integer '-- 行番号
            Dim intHAHOU As Integer '-- 発注方法
            Dim intSENDDATE As Integer '-- 送信日
            Dim intSkipFlag As Integer '-- 0 以外は書き換えない
        End Structure

        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Only entries 0 to mintM_Read_Max - 1 are visited, so the array must hold at least that
        ''' many; entries past that count are ignored.
        ''' </summary>
        Public mudtHACYU() As HACYU
        Public mintKaisya As Integer
        ''' <summary>
        ''' Written as UPD_DATE and UPD_TIME of every rewritten row, with mstrPGMID as UPD_PGM; a
        ''' program id longer than the column makes the UPDATE fail and the whole call roll back, as
        ''' the tests show.
        ''' </summary>
        Public mintSysDate As Integer
        Public mintSysTime As Integer
        Public mintM_Read_Max As Integer
        Public mstrPGMID As String

        ''' <summary>
        ''' Rewrites, in one transaction, the method, send date and update stamps of each of the first
        ''' mintM_Read_Max entries that is not flagged to skip. True when committed; False, rolled
        ''' back, on a database error. The screen passes 0 and "".
        ''' </summary>
        Public Function fncCreateTransa(ByVal intMode As Integer, ByVal strMode As String) As Boolean
            ' Begun before the Try, so the transaction exists when the handler rolls it back;
            ' every UPDATE below runs in it, so either all unskipped lines change or none do.
            Dim trn As Npgsql.NpgsqlTransaction = mcnnMate.BeginTransaction()

            Try
                ' With mintM_Read_Max at 0 nothing is updated, and the empty transaction commits
                ' and gives True.
                For intI As Integer = 0 To mintM_Read_Max - 1
                    If mudtHACYU(intI).intSkipFlag = 0 Then
                        Using cmd As New Npgsql.NpgsqlCommand("UPDATE HACYU SET HAHOU = @HAHOU, SENDDATE = @SENDDATE, UPD_DATE = @UPD_DATE, UPD_TIME = @UPD_TIME, UPD_PGM = @UPD_PGM" &
                            " WHERE KAISYA = @KAISYA AND S_DATE = @S_DATE AND TENPO = @TENPO AND KUBN = @KUBN AND SIIRE = @SIIRE AND DENP = @DENP AND GYO = @GYO", mcnnMate, trn)
                            With mudtHACYU(intI)
                                cmd.Parameters.AddWithValue("HAHOU", .intHAHOU)
                                cmd.Parameters.AddWithValue("SENDDATE", .intSENDDATE)
                                cmd.Parameters.AddWithValue("UPD_DATE", mintSysDate)
                                cmd.Parameters.AddWithValue("UPD_TIME", mintSysTime)
                                cmd.Parameters.AddWithValue("UPD_PGM", mstrPGMID)
                                cmd.Parameters.AddWithValue("KAISYA", mintKaisya)
                                cmd.Parameters.AddWithValue("S_DATE", .intS_DATE)
                                cmd.Parameters.AddWithValue("TENPO", .intTENPO)
                                cmd.Parameters.AddWithValue("KUBN", .intKUBN)
                                cmd.Parameters.AddWithValue("SIIRE", .intSIIRE)
                                cmd.Parameters.AddWithValue("DENP", .intDENP)
                                cmd.Parameters.AddWithValue("GYO", .intGYO)
                            End With
                            ' A key that matches no row updates nothing, and that is not treated
                            ' as an error.
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                Next
                trn.Commit()
                Return True
            Catch ex As Npgsql.NpgsqlException
                ' Undoes the updates this call has already run; only database errors reach this
                ' handler.
                trn.Rollback()
                Return False
            End Try
        End Function

    End Class

End Namespace
