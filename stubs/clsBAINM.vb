' Stand-in for the maker's data class clsBAINM (price-change header; IsBAINM_K = the reservation table BAINM_K): writes one header.
Namespace clsBAINM

    Public Class mclsBAINM
        Public Structure Data
            Public mintSTRDATE As Integer
            Public mstrNM As String
            Public mintTNMTNO As Integer
            Public mstrPGMID As String
        End Structure

        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public IsBAINM_K As Boolean
        Public mintKaisya, mintTenpo, mintCd As Integer
        Public mlngTANTO As Long
        Public mudtBAINM(0) As Data

        ' Updates the header mintKaisya / mintTenpo / mintCd from mudtBAINM(0), or inserts it when missing; True on success.
        Public Function fncUpSert() As Boolean
            Dim tbl As String = If(IsBAINM_K, "BAINM_K", "BAINM")
            Try
                mobjcommDB.pfcGetSysdate()
                With mudtBAINM(0)
                    Dim p() As Object = {":KAISYA", mintKaisya, ":TENPO", mintTenpo, ":CD", mintCd, ":STRDATE", .mintSTRDATE, ":NM", .mstrNM,
                        ":DAY", mobjcommDB.mintSYSDATE, ":TIME", mobjcommDB.mintSYSDATE_Time, ":TNMTNO", .mintTNMTNO, ":PGMID", .mstrPGMID}
                    Using cmd = SqlCmd(mcnnMate, "update " & tbl & " set STRDATE = :STRDATE, NM = :NM, HENDATE = :DAY, KOSDATE = :DAY," &
                                       " KOSTIME = :TIME, TNMTNO = :TNMTNO, PGMID = :PGMID where KAISYA = :KAISYA and TENPO = :TENPO and CD = :CD", p)
                        If cmd.ExecuteNonQuery() > 0 Then Return True
                    End Using
                    Using cmd = SqlCmd(mcnnMate, "insert into " & tbl & " (KAISYA, TENPO, CD, STRDATE, NM, SETDATE, HENDATE, KOSDATE, KOSTIME, TNMTNO, PGMID)" &
                                       " values (:KAISYA, :TENPO, :CD, :STRDATE, :NM, :DAY, :DAY, :DAY, :TIME, :TNMTNO, :PGMID)", p)
                        cmd.ExecuteNonQuery()
                    End Using
                End With
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsBAINM", "fncUpSert", ex)
                Return False
            End Try
        End Function
    End Class

End Namespace
