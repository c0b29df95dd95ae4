' Stand-in for the maker's common library cls共通: tax price calculation, rounding, and the objects the program only creates.
Namespace cls共通

    Public Class mclsTAX
        ' price * (100 + rate) / 100, rounded as mcls4Out5in does.
        Public Function GetPriceWithTax(price As Decimal, rate As Decimal, digits As Integer, rounding As Integer) As Decimal
            Return mcls4Out5in.Round(price * (100 + rate) / 100, digits, rounding)
        End Function

        ' priceWithTax * 100 / (100 + rate), rounded as mcls4Out5in does.
        Public Function GetPriceWithoutTax(priceWithTax As Decimal, rate As Decimal, digits As Integer, rounding As Integer) As Decimal
            Return mcls4Out5in.Round(priceWithTax * 100 / (100 + rate), digits, rounding)
        End Function
    End Class

    Public Class mcls4Out5in
        Public mdecInData As Decimal
        Public mintInType As Integer
        Public mintInKETA As Integer
        Public mdecOutData As Decimal

        Public Sub sub4Out5In()
            mdecOutData = Round(mdecInData, mintInKETA, mintInType)
        End Sub

        ' Rounds at `digits` decimals: 1 half up, 2 up, else truncate; negatives mirror positives.
        Friend Shared Function Round(value As Decimal, digits As Integer, mode As Integer) As Decimal
            Dim scale As Decimal = CDec(10 ^ digits)
            Dim a As Decimal = Math.Abs(value) * scale
            Select Case mode
                Case 1 : a = Math.Floor(a + 0.5D)
                Case 2 : a = Math.Ceiling(a)
                Case Else : a = Math.Floor(a)
            End Select
            Return Math.Sign(value) * a / scale
        End Function
    End Class

    Public Class mClsＪＡＮ管理
    End Class

    Public Class mFrmPassWord
    End Class

End Namespace

' Helper for the data-class stand-ins: a command on the connection with its :NAME parameters (name, value pairs).
Friend Module modStandInSql
    Friend Function SqlCmd(cnn As System.Data.OracleClient.OracleConnection, sql As String, ParamArray nameValue() As Object) As System.Data.OracleClient.OracleCommand
        Dim cmd = cnn.CreateCommand()
        cmd.CommandText = sql
        For i = 0 To nameValue.Length - 2 Step 2
            cmd.Parameters.AddWithValue(nameValue(i), nameValue(i + 1))
        Next
        Return cmd
    End Function
End Module
