''' <summary>The helper library on the edge cases its callers meet.</summary>
Public Class ToolTests

    <Fact>
    Public Sub NumbersIgnoreSeparatorsAndGiveZeroForText()
        Assert.Equal(1234, MyLib.Tool.TrimCInt("1,234", "/: ,"))
        Assert.Equal(20270115, MyLib.ModMain.fncCheck_CInt("2027/01/15"))
        Assert.Equal(0, MyLib.Tool.TrimCInt("abc", "/: ,"))
        Assert.Equal(1234.5D, MyLib.Tool.TrimCDec("1,234.5", "/: ,"))
    End Sub

    <Fact>
    Public Sub ProductCodeHasOneTo13Digits()
        Assert.True(MyLib.Tool.fncCheckJAN_Tool("4901234500105", True))
        Assert.False(MyLib.Tool.fncCheckJAN_Tool("49012345001050", True))
        Assert.False(MyLib.Tool.fncCheckJAN_Tool("", True))
    End Sub

    <Fact>
    Public Sub ByteCutNeverSplitsADoubleByteCharacter()
        Assert.Equal("AB", MyLib.Tool.GetByteSizeStr("ABあい", 3))
        Assert.Equal("ABあ", MyLib.Tool.GetByteSizeStr("ABあい", 4))
    End Sub

End Class
