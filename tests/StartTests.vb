''' <summary>
''' Checks the window as it opens: three stores, store 1 chosen, the title, a column caption and
''' which function buttons show.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithStoresAndHeader()
        Dim f As frmMT0520_K = MainForm()
        Assert.Equal(3, f.cboTenpo.Items.Count)
        Assert.Equal("1", f.txtTenpo.Text)
        Assert.Equal("本店", f.lblTenpoNM.Text)
        Assert.Equal("予約売価変更入力", f.lblTitle.Text)
        Assert.Equal("1", f.lblMyTenpoCD.Text)
        Assert.Equal("定価 (税込)", f.mrsMEISAI.ColumnHeaders(5, 0).Caption)
        Assert.True(f.btn01.Visible AndAlso f.btn03.Visible AndAlso f.btn08.Visible AndAlso Not f.btn12.Visible)
    End Sub

End Class
