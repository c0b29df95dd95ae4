' Stand-in for the maker's data class clsSYSTM (system parameters, table SYSTM): reads the rounding mode of a company.
Namespace clsSYSTM

    Public Class mclsSYSTM
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintHASU As Integer
        End Structure

        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mudtSYSTM(0) As Data

        Public Sub subシステム_Clear_All()
            ReDim mudtSYSTM(0)
        End Sub

        ' Reads the row of mudtSYSTM(0).mintKAISYA; True when it exists.
        Public Function fncシステム_get() As Boolean
            Try
                Using cmd = SqlCmd(mcnnMate, "select HASU from SYSTM where KAISYA = :KAISYA", ":KAISYA", mudtSYSTM(0).mintKAISYA),
                      r = cmd.ExecuteReader()
                    If Not r.Read() Then Return False
                    mudtSYSTM(0).mintHASU = r(0)
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsSYSTM", "fncシステム_get", ex)
                Return False
            End Try
        End Function
    End Class

End Namespace
