' Stand-in for the maker's data classes clsBUMON, clsTANTO and clsTENPO (department / staff / store masters): only what the program sets.
Namespace clsBUMON
    Public Class mclsBUMON
        Public Structure Data
            Public mintCD As Integer
        End Structure

        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mudtBUMON() As Data
    End Class
End Namespace

Namespace clsTANTO
    Public Class mclsTANTO
        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsTENPO
    Public Class mclsTENPO
        Public mcnnMate As System.Data.OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace
