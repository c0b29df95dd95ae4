Imports System.IO
Imports DataDynamics.ActiveReports.Viewer

''' <summary>The CSV import (F8): checking a file, writing its good rows as reservations, the read-error report.</summary>
Public Class CsvTests

    Private Const Head As String = "店舗,予約,適用日付,商品,商品名,部門,部門名,税1,税込売単価,税抜売単価,税2,税込売単価2,税抜売単価2,原価税,税込原単価,税抜原単価"

    ''' <summary>Lines 2-5 are good (store 1 and 2 with CD 0, store 1 with CD 4); lines 6-13 each fail one check.</summary>
    Private ReadOnly Rows() As String = {
        "1,0,20270115,4901234500105,牛乳,10,食品,1,0,200,0,0,0,1,0,150",
        "1,0,20270115,4901234500204,食パン,10,食品,1,170,158,0,0,0,1,108,100",
        "2,0,20270120,4901234500105,牛乳,10,食品,1,216,200,0,0,0,1,162,150",
        "1,4,20270201,4901234500303,たまご,10,食品,1,257,238,0,0,0,1,194,180",
        "9,0,20270115,4901234500105,牛乳,10,食品,1,216,200,0,0,0,1,162,150",
        "1,0,2027115,4901234500105,牛乳,10,食品,1,216,200,0,0,0,1,162,150",
        "1,1000,20270115,4901234500105,牛乳,10,食品,1,216,200,0,0,0,1,162,150",
        "1,0,20270115,4901234500105,牛乳,10,食品,5,216,200,0,0,0,1,162,150",
        "1,0,20270115,4901234500105,牛乳,10,食品,1,216,abc,0,0,0,1,162,150",
        "1,0,20270115,4901234500105,牛乳,10,食品,1,216,200,0,0,100,1,162,150",
        "1,0,20270115,4901234500501,牛乳 旧,10,食品,1,216,200,0,0,0,1,162,150",
        "1,0,20270115,4901234500105,牛乳,10,食品,1,216,200,0,0,0,1,162,150"}

    ''' <summary>frmCsv opened over the main window with a CSV of these lines picked, its file names set as F11 sets them.</summary>
    Private Function CsvForm(ByVal ParamArray lines() As String) As frmCsv
        MainForm()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "mt0520k_csv")
        ' Deleting the whole folder first means that OK, NG and .Info files from an earlier test
        ' cannot be present. The File.Exists check after a refused read depends on this.
        If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        ' The OK, read-NG and write-NG paths set on the labels below point into these three
        ' subfolders, so each test starts with them existing and empty.
        For Each strSub In {"Read_OK_FILE", "Read_NG_FILE", "Write_NG_FILE"}
            Directory.CreateDirectory(Path.Combine(strDir, strSub))
        Next
        File.WriteAllLines(Path.Combine(strDir, "sale.csv"), lines)
        Dim frm As New frmCsv
        frm.Show()
        frm.lblFileName.Text = Path.Combine(strDir, "sale.csv")
        frm.lblCheckOK_File.Text = Path.Combine(strDir, "Read_OK_FILE", "OKsale.csv")
        frm.lblCheckNG_File.Text = Path.Combine(strDir, "Read_NG_FILE", "NGsale.csv")
        frm.lblWriteNG_File.Text = Path.Combine(strDir, "Write_NG_FILE", "NGsale.csv")
        frm.txtTOKUBAI_NM.Text = "CSV sale"
        Return frm
    End Function

    ''' <summary>The rows of the report that a button of frmCsv shows in the viewer.</summary>
    Private Function ReportRows(ByVal frm As frmCsv, ByVal strButton As String) As List(Of String())
        ' Stays Nothing when the button opens no window, for example when it only shows a message.
        Dim lstRows As List(Of String()) = Nothing
        ' The callback gets the window that the button opens. It takes the rows of the document in
        ' that window's Viewer and closes the window, so the Invoke below can return.
        Answer(Sub(v)
                   lstRows = v.Controls.OfType(Of Viewer).First().Document.Rows
                   v.Close()
               End Sub)
        Invoke(frm, strButton, frm, EventArgs.Empty)
        Return lstRows
    End Function

    <Fact>
    Public Sub ReadSortsRowsIntoOkAndNgWithTheirCauses()
        Using frm As frmCsv = CsvForm({Head}.Concat(Rows).ToArray)
            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            ' The 12 data lines are split 4 good and 8 bad, so the read count equals the OK count
            ' plus the NG count.
            Assert.Equal({"12", "4", "8"}, {frm.lblReadCount.Text, frm.lblCheckOK_Count.Text, frm.lblCheckNG_Count.Text})
            Assert.Equal({"6,店舗 未登録,店舗番号,9", "7,値 不正,適用日付,2027115", "8,値 不正,予約ｺｰﾄﾞ,1000",
                          "9,税ﾏｽﾀｰに無し,税ｺｰﾄﾞ１,5", "10,値 不正,税抜売単価,abc", "11,税ｺｰﾄﾞ=0 で金額有り,税抜売単価２,100",
                          "12,商品未登録,商品ｺｰﾄﾞ,4901234500501", "13,商品ｺｰﾄﾞ重複,商品ｺｰﾄﾞ,4901234500105"},
                         File.ReadAllLines(frm.lblCheckNG_File.Text & ".Info").Select(Function(l) String.Join(",", l.Split(","c).Take(4))))
            ' The NG file holds the failing lines exactly as read, in input order, without the
            ' line number.
            Assert.Equal(Rows.Skip(4), File.ReadAllLines(frm.lblCheckNG_File.Text))
            ' The OK file: LINE first, sorted by store, CD descending, product; the missing tax-included prices derived.
            Assert.Equal({"5,1,4,20270201,4901234500303", "2,1,0,20270115,4901234500105", "3,1,0,20270115,4901234500204",
                          "4,2,0,20270120,4901234500105"},
                         File.ReadAllLines(frm.lblCheckOK_File.Text).Select(Function(l) String.Join(",", l.Split(","c).Take(5))))
            Assert.Equal("2,1,0,20270115,4901234500105,牛乳,10,食品,1,216,200,0,0,0,1,162,150",
                         File.ReadAllLines(frm.lblCheckOK_File.Text)(1))

            ' A date written with slashes is read as the check reads it.
            File.WriteAllLines(frm.lblFileName.Text, {Head, Rows(0).Replace("20270115", "2027/01/15")})
            ' A second read replaces the counts of the first one instead of adding to them.
            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            Assert.Equal({"1", "0"}, {frm.lblCheckOK_Count.Text, frm.lblCheckNG_Count.Text})
        End Using
    End Sub

    <Fact>
    Public Sub ReadRefusesADataFirstLineAndAWrongColumnCount()
        Using frm As frmCsv = CsvForm(Rows)
            Answer(Press(DialogResult.OK))
            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            Assert.False(File.Exists(frm.lblCheckOK_File.Text))
            ' The third line has 4 fields against the 16 of Head.
            File.WriteAllLines(frm.lblFileName.Text, {Head, Rows(0), "1,0,20270115,4901234500105"})
            Answer(Press(DialogResult.OK))
            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            ' Messages holds both runs' texts in order, so index 1 belongs to the second read.
            Assert.StartsWith("１行目は項目名である必要があります。", Messages(0))
            Assert.StartsWith("項目数が不正です。", Messages(1))
            ' The write button (F12) stays hidden after a refused read.
            Assert.False(frm.btn12.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub WriteNumbersNewReservationsAndReplacesAGivenCD()
        Using frm As frmCsv = CsvForm({Head}.Concat(Rows).ToArray)
            ' This sets up an existing reservation, store 1 CD 4, with one product that the CSV
            ' does not contain.
            Exec("insert into BAINM_K (KAISYA, TENPO, CD, NM, STRDATE) values (1, 1, 4, '旧', 20260101);" &
                 "insert into BAIHN_K (KAISYA, TENPO, CD, JAN) values (1, 1, 4, 4901234500709)")
            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            ' Yes answers the write confirmation and OK answers the end message, which is why the
            ' end text is Messages(1).
            Answer(Press(DialogResult.Yes), Press(DialogResult.OK))
            Invoke(frm, "btn12_Click", frm, EventArgs.Empty)
            Assert.StartsWith("データベースへの書込みを終了しました。", Messages(1))
            Assert.Equal({"4", "4", "0"}, {frm.lbl書込対象Count.Text, frm.lblWriteOK_Count.Text, frm.lblWriteNG_Count.Text})
            ' CD 4 is overwritten in place: its name and date come from the CSV. The CD 0 lines
            ' get the next free number per store (5 after the existing 4 in store 1, 1 in store
            ' 2). Each new reservation's name gets "-1", "-2" in creation order.
            Assert.Equal("1,4,CSV sale,20270201;1,5,CSV sale-1,20270115;2,1,CSV sale-2,20270120",
                         Exec("select string_agg(TENPO || ',' || CD || ',' || NM || ',' || STRDATE, ';' order by TENPO, CD) from BAINM_K"))
            ' The old product 4901234500709 is gone, so a given CD has its product list replaced
            ' rather than extended.
            Assert.Equal("1,4,4901234500303;1,5,4901234500105;1,5,4901234500204;2,1,4901234500105",
                         Exec("select string_agg(TENPO || ',' || CD || ',' || JAN, ';' order by TENPO, CD, JAN) from BAIHN_K"))
            ' The tax-included price derived during the read is what gets stored.
            Assert.Equal(216D, Exec("select UKINS from BAIHN_K where TENPO = 1 and CD = 5 and JAN = 4901234500105"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelDuringWriteLeavesThePendingLinesUnwritten()
        ' 500 lines for store 1 with CD 0 form one pending batch; the loop lets the screen in at line 500, where F3 cancels.
        Using frm As frmCsv = CsvForm({Head}.Concat(Enumerable.Range(1, 500).Select(Function(i) $"1,0,20270115,{4902000000000L + i},x,10,食品,1,0,200,0,0,0,1,0,150")).ToArray)
            ' Every line's product code (4902000000001 to 4902000000500) is registered, so all 500
            ' lines pass the read and reach the write.
            Exec("insert into SYOHN (KAISYA, TENPO, CD, NM, BUMON, URITAX, SIRTAX, DELDATE) select 1, 1, 4902000000000 + g, 'x', 10, 0, 0, 0 from generate_series(1, 500) g")
            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            Try
                ' The flag is restored in Finally, so later tests see it True even when the write
                ' throws.
                gblnIni実行chk = False
                ' BeginInvoke queues the F3 handler. It only runs once the write loop lets the
                ' message queue through.
                frm.BeginInvoke(New MethodInvoker(Sub() Invoke(frm, "btn03_Click", frm, EventArgs.Empty)))
                Answer(Press(DialogResult.OK))
                Invoke(frm, "btn12_Click", frm, EventArgs.Empty)
            Finally
                gblnIni実行chk = True
            End Try
            Assert.StartsWith("ユーザーにより中止されました。", Messages(0))
            ' Not one BAIHN_K row exists after the cancel, so the batch that was pending is
            ' dropped whole.
            Assert.Equal(0L, Exec("select count(*) from BAIHN_K"))
        End Using
    End Sub

    <Fact>
    Public Sub ReadErrorReportShowsOneRowPerErrorLine()
        Using frm As frmCsv = CsvForm({Head}.Concat(Rows).ToArray)
            Answer(Press(DialogResult.OK))
            ' Before any read there are no error lines, so the report opens nothing and only shows
            ' this message.
            Invoke(frm, "btnReportReadErr_Click", frm, EventArgs.Empty)
            Assert.Equal("該当のエラー情報はありません。", Messages(0))

            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            Dim lstRows As List(Of String()) = ReportRows(frm, "btnReportReadErr_Click")
            Assert.Equal(8, lstRows.Count)
            ' The columns are line, cause, column, value, then the line's store, CD and product.
            ' The last column is empty.
            Assert.Equal({"6", "店舗 未登録", "店舗番号", "9", "9", "0", "4901234500105", ""}, lstRows(0))
            Assert.Equal("商品ｺｰﾄﾞ重複", lstRows(7)(1))
        End Using
    End Sub

    <Fact>
    Public Sub WriteErrorReportShowsOneRowPerFailedLine()
        Using frm As frmCsv = CsvForm(Head, "1,5,20270115,4901234500105,牛乳,10,食品,1,216,200,0,0,0,1,162,150",
                                      "2,5,20270115,4901234500204,食パン,10,食品,1,170,158,0,0,0,1,108,100")
            ' The check constraint makes every insert for store 2 fail, while store 1 still
            ' writes.
            Exec("alter table BAIHN_K add check (TENPO <> 2)")
            Invoke(frm, "btn10_Click", frm, EventArgs.Empty)
            Answer(Press(DialogResult.Yes), Press(DialogResult.OK))
            Invoke(frm, "btn12_Click", frm, EventArgs.Empty)
            Assert.Equal({"1", "1"}, {frm.lblWriteOK_Count.Text, frm.lblWriteNG_Count.Text})
            Assert.Equal({"3", "書込失敗", "2", "5", "4901234500204", ""}, ReportRows(frm, "btnReportWriteErr_Click").Single())
        End Using
    End Sub

End Class
