' Stand-in for the maker's data class clsSYOHN (product master, table SYOHN): reads one product with its effective tax codes.
Namespace clsSYOHN

    Public Class mclsSYOHN
        Public Structure Data
            Public mintKAISYA, mintTENPO As Integer
            Public mlngCD As Long
            Public mstrNM As String
            Public mintBUMON As Integer
            Public mdecTEIKA, mdecDKIN, mdecDKINS, mdecUKIN, mdecUKINS, mdecUKINS_K2 As Decimal
            Public mintDELDATE As Integer
            ' Tax class / codes after the department fallback (class 9 = follow the BUMON row).
            Public EffectiveUriTax, EffectiveTaxNo1, EffectiveTaxNo2, EffectiveTaxNoD As Integer
        End Structure

        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mudtSYOHN() As Data
        Public mintSyohnTenpoLock As Integer   ' not 0: products are shared under store 0

        ' Reads the product KAISYA / TENPO / CD of mudtSYOHN(0) into it; True when found (deleted rows too).
        Public Function fnc商品_get() As Boolean
            Const SQL As String =
                "select S.NM, S.BUMON, S.TEIKA, S.DKIN, S.DKINS, S.UKIN, S.UKINS, S.UKINS_K2, S.DELDATE," &
                " coalesce(case when S.URITAX = 9 then B.URITAX else S.URITAX end, 0)," &
                " coalesce(case when S.URITAX = 9 then B.TAXNO else S.TAXNO end, 0)," &
                " coalesce(case when S.URITAX = 9 then B.TAXNO2 else S.TAXNO2 end, 0)," &
                " coalesce(case when S.SIRTAX = 9 then B.TAXNO_D else S.TAXNO_D end, 0)" &
                " from SYOHN S left join BUMON B on B.KAISYA = S.KAISYA and B.CD = S.BUMON" &
                " where S.KAISYA = :KAISYA and S.TENPO = :TENPO and S.CD = :CD"
            Try
                With mudtSYOHN(0)
                    Using cmd = SqlCmd(mcnnMate, SQL, ":KAISYA", .mintKAISYA, ":TENPO", If(mintSyohnTenpoLock = 0, .mintTENPO, 0), ":CD", .mlngCD),
                          r = cmd.ExecuteReader()
                        If Not r.Read() Then Return False
                        .mstrNM = r(0) : .mintBUMON = r(1) : .mdecTEIKA = r(2) : .mdecDKIN = r(3) : .mdecDKINS = r(4)
                        .mdecUKIN = r(5) : .mdecUKINS = r(6) : .mdecUKINS_K2 = r(7) : .mintDELDATE = r(8)
                        .EffectiveUriTax = r(9) : .EffectiveTaxNo1 = r(10) : .EffectiveTaxNo2 = r(11) : .EffectiveTaxNoD = r(12)
                    End Using
                End With
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsSYOHN", "fnc商品_get", ex)
                Return False
            End Try
        End Function
    End Class

End Namespace
