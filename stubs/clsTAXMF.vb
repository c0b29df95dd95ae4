' Stand-in for the maker's data class clsTAXMF (tax master, table TAXMF): the rate of a tax code in force on a date.
Namespace clsTAXMF

    Public Class TaxInfo
        Public RITU As Decimal  ' percent
    End Class

    Public Class mclsTAXMF
        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        ' The row of taxNo with the latest STRDATE not after yyyymmdd, for the company of the settings file; Nothing when none.
        Public Function GetTaxInfo(taxNo As Integer, yyyymmdd As Integer) As TaxInfo
            Using cmd = SqlCmd(mcnnMate, "select RITU from TAXMF where KAISYA = :KAISYA and TAXNO = :TAXNO and STRDATE <= :DAY order by STRDATE desc",
                               ":KAISYA", CInt(mobjcommDB.Xml初期設定.Xml会社), ":TAXNO", taxNo, ":DAY", yyyymmdd),
                  r = cmd.ExecuteReader()
                If Not r.Read() Then Return Nothing
                Return New TaxInfo With {.RITU = r(0)}
            End Using
        End Function
    End Class

End Namespace
