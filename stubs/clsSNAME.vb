' Stand-in for the maker's data class clsSNAME (other-names master, table SNAME): reads one setting value.
Namespace clsSNAME

    Public Class mclsSNAME
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintMAIN As Integer
            Public mlngSUB As Long
            Public mdecVALUE1 As Decimal
        End Structure

        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mudtSNAME(0) As Data

        ' Reads VALUE1 of the row KAISYA / MAIN / SUB given in mudtSNAME(0); True when it exists.
        Public Function fncその他名_get() As Boolean
            Try
                With mudtSNAME(0)
                    Using cmd = SqlCmd(mcnnMate, "select VALUE1 from SNAME where KAISYA = :KAISYA and MAIN = :MAIN and SUB = :SUB",
                                       ":KAISYA", .mintKAISYA, ":MAIN", .mintMAIN, ":SUB", .mlngSUB),
                          r = cmd.ExecuteReader()
                        If Not r.Read() Then Return False
                        .mdecVALUE1 = r(0)
                    End Using
                End With
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsSNAME", "fncその他名_get", ex)
                Return False
            End Try
        End Function
    End Class

End Namespace
