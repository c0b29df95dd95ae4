' Stand-in for the maker's data class clsBAIHN (price-change lines; IsBAIHN_K = the reservation table BAIHN_K): counts, reads, deletes and writes the lines of one number.
Namespace clsBAIHN

    Public Class mclsBAIHN
        Public Structure Data_M
            Public intchkDelete As Integer   ' 1 = removed on screen, not written
            Public lngJAN As Long
            Public intSTRDATE As Integer
            Public decDKIN, decDKINS, decUKIN, decUKINS, decUKIN_K2, decUKINS_K2 As Decimal
            Public intTAXNO, intTAXNO2, intTAXNO_D As Integer
        End Structure

        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public IsBAIHN_K As Boolean
        Public mintKaisya, mintTenpo, mintCd, mintTNMTNO As Integer
        Public mstrPGMID As String
        Public mudtM() As Data_M          ' lines from index 1
        Public mintM_udt_Max As Integer   ' last line FncBAIHN_Insert_Syori writes
        Public mintM_Raed_Max As Integer  ' lines FncData_Get read

        Private ReadOnly Property Tbl As String
            Get
                Return If(IsBAIHN_K, "BAIHN_K", "BAIHN")
            End Get
        End Property

        Private Function KeyCmd(sql As String, Optional tail As String = "") As System.Data.OracleClient.OracleCommand
            Return SqlCmd(mcnnMate, sql & " where KAISYA = :KAISYA and TENPO = :TENPO and CD = :CD" & tail, ":KAISYA", mintKaisya, ":TENPO", mintTenpo, ":CD", mintCd)
        End Function

        ' Number of lines under mintKaisya / mintTenpo / mintCd; -1 on error.
        Public Function FncGetCount() As Integer
            Try
                Using cmd = KeyCmd("select count(*) from " & Tbl), r = cmd.ExecuteReader()
                    r.Read()
                    Return CInt(r(0))
                End Using
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsBAIHN", "FncGetCount", ex)
                Return -1
            End Try
        End Function

        Public Function FncDelete_Syori() As Boolean
            Try
                Using cmd = KeyCmd("delete from " & Tbl)
                    cmd.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsBAIHN", "FncDelete_Syori", ex)
                Return False
            End Try
        End Function

        ' Reads the lines ordered by JAN into mudtM(1..n), n into mintM_Raed_Max; mudtM gets n + 2 elements.
        Public Function FncData_Get() As Boolean
            ReDim mudtM(1)
            mintM_Raed_Max = 0
            Try
                Using cmd = KeyCmd("select JAN, STRDATE, DKIN, DKINS, UKIN, UKINS, UKIN_K2, UKINS_K2, TAXNO, TAXNO2, TAXNO_D from " & Tbl, " order by JAN"),
                      r = cmd.ExecuteReader()
                    While r.Read()
                        mintM_Raed_Max += 1
                        ReDim Preserve mudtM(mintM_Raed_Max + 1)
                        With mudtM(mintM_Raed_Max)
                            .lngJAN = r(0) : .intSTRDATE = r(1) : .decDKIN = r(2) : .decDKINS = r(3) : .decUKIN = r(4) : .decUKINS = r(5)
                            .decUKIN_K2 = r(6) : .decUKINS_K2 = r(7) : .intTAXNO = r(8) : .intTAXNO2 = r(9) : .intTAXNO_D = r(10)
                        End With
                    End While
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsBAIHN", "FncData_Get", ex)
                Return False
            End Try
        End Function

        ' Writes lines 1..mintM_udt_Max that have a code and are not removed, for every store given, in one transaction.
        Public Function FncBAIHN_Insert_Syori(intTenpo() As Integer) As Boolean
            mobjcommDB.pfcGetSysdate()
            Dim tx = mcnnMate.BeginTransaction()
            Try
                For Each tenpo In intTenpo
                    For i = 1 To mintM_udt_Max
                        With mudtM(i)
                            If .lngJAN = 0 OrElse .intchkDelete = 1 Then Continue For
                            Using cmd = SqlCmd(mcnnMate, "insert into " & Tbl & " (KAISYA, TENPO, CD, JAN, STRDATE, UKINS, DKINS, UKIN, DKIN, TAXNO, TAXNO2, TAXNO_D," &
                                    " UKINS_K2, UKIN_K2, SETDATE, HENDATE, KOSDATE, KOSTIME, TNMTNO, PGMID) values (:KAISYA, :TENPO, :CD, :JAN, :STRDATE," &
                                    " :UKINS, :DKINS, :UKIN, :DKIN, :TAXNO, :TAXNO2, :TAXNO_D, :UKINS_K2, :UKIN_K2, :DAY, :DAY, :DAY, :TIME, :TNMTNO, :PGMID)",
                                    ":KAISYA", mintKaisya, ":TENPO", tenpo, ":CD", mintCd, ":JAN", .lngJAN, ":STRDATE", .intSTRDATE,
                                    ":UKINS", .decUKINS, ":DKINS", .decDKINS, ":UKIN", .decUKIN, ":DKIN", .decDKIN, ":TAXNO", .intTAXNO,
                                    ":TAXNO2", .intTAXNO2, ":TAXNO_D", .intTAXNO_D, ":UKINS_K2", .decUKINS_K2, ":UKIN_K2", .decUKIN_K2,
                                    ":DAY", mobjcommDB.mintSYSDATE, ":TIME", mobjcommDB.mintSYSDATE_Time, ":TNMTNO", mintTNMTNO, ":PGMID", mstrPGMID)
                                cmd.Transaction = tx
                                cmd.ExecuteNonQuery()
                            End Using
                        End With
                    Next
                Next
                tx.Commit()
                Return True
            Catch ex As Exception
                tx.Rollback()
                mobjcommDB.psbログ出力ERR("clsBAIHN", "FncBAIHN_Insert_Syori", ex)
                Return False
            End Try
        End Function
    End Class

End Namespace
