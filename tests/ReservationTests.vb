Imports GrapeCity.Win.ElTabelle

''' <summary>Saving, reopening and pricing a reservation through the main window.</summary>
Public Class ReservationTests

    <Fact>
    Public Sub SaveWritesHeaderAndLinesForEveryTickedStoreThenReopens()
        Dim f As frmMT0520_K = NewList(4901234500105L, 4901234500204L, 4901234500600L)
        ' Store 1 already has reservation 4, so GetMaxCD makes the new one 5.
        Exec("insert into BAINM_K (KAISYA, TENPO, CD, NM) values (1, 1, 4, '既存')")
        ' The removal box of the second line is clicked.
        f.mrsMEISAI.ActivePosition = New MPosition(1, 0, 0)
        Invoke(f, "mrsMEISAI_CellNotify", f.mrsMEISAI, New MCellNotifyEventArgs(11))
        Exec("insert into BAIHN_K (KAISYA, TENPO, CD, JAN) values (1, 1, 4, 1)")

        ' The dialog opens with the current store (row 0) ticked; store 2's box, clicked last, is still in edit.
        Dim objTicked As Object = Nothing
        Answer(Sub(dlg)
                   Dim dgv = CType(dlg.Controls.Find("dgvBody", True)(0), DataGridView)
                   ' Row 0's tick is read before anything in the dialog is changed.
                   objTicked = dgv.Rows(0).Cells("SEL").FormattedValue
                   dgv.CurrentCell = dgv.Rows(1).Cells("SEL")
                   dgv.BeginEdit(False)
                   ' Store 2's box stays in edit mode, so cmdSelect must commit the pending edit
                   ' for store 2 to be counted.
                   CType(dgv.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = True
                   Click("cmdSelect")(dlg)
               End Sub, Press(DialogResult.Yes))
        Invoke(f, "btn12_Click", f, EventArgs.Empty)
        Assert.Equal(True, objTicked)

        ' One header for each ticked store, stores 1 and 2, with the date stored as 20270115.
        Assert.Equal(2L, Exec("select count(*) from BAINM_K where CD = 5 and NM = 'テスト予約' and STRDATE = 20270115"))
        Assert.Equal("1,4901234500105,1,4901234500600,2,4901234500105,2,4901234500600",
                     Exec("select string_agg(TENPO || ',' || JAN, ',' order by TENPO, JAN) from BAIHN_K where CD = 5"))
        ' 198 plus 8 % is 213.84, cut to 213 under gint端数処理 0.
        Assert.Equal(CDec(213), Exec("select UKINS from BAIHN_K where TENPO = 2 and JAN = 4901234500105"))

        f.txtTenpo.Text = "1"
        f.txtTOKUBAI.Text = "5"
        ' Enter in the number box loads store 1's reservation 5 and switches genmMode to
        ' 処理Mode.変更.
        Invoke(f, "txtTOKUBAI_KeyDown", f.txtTOKUBAI, New KeyEventArgs(Keys.Enter))
        Assert.Equal(処理Mode.変更, genmMode)
        ' The two saved lines plus the empty entry row.
        Assert.Equal(3, f.mrsMEISAI.MaxMRows)
        Assert.Equal("4901234500600", f.mrsMEISAI(1, "JAN").Text)
        Assert.Equal("テスト予約", f.txtTOKUBAI_NM.Text)
        Assert.Equal("2027/01/15", f.txtSDate.Text)
    End Sub

    <Fact>
    Public Sub SaveWithNoStoreTickedWritesNothing()
        Dim f As frmMT0520_K = NewList(4901234500105L)
        Answer(TickStores(), Press(DialogResult.Yes), Press(DialogResult.OK), Click("cmdExit"))
        Invoke(f, "btn12_Click", f, EventArgs.Empty)
        Assert.Contains("配信店舗が選択されていません。", Messages)
        Assert.Equal(0L, Exec("select count(*) from BAINM_K"))
    End Sub

    <Fact>
    Public Sub PricesFollowTaxClassRateAndRounding()
        ' 牛乳 is 外税 (class 0, code 1 = 8 %), 商品券 is 非課税 (class 2).
        Dim f As frmMT0520_K = NewList(4901234500105L, 4901234501003L)
        Try
            ' Forward, 198 × 1.08 = 213.84: mode 0 gives 213, modes 1 and 2 give 214; backward,
            ' 214 / 1.08 ≈ 198.15: modes 0 and 1 give 198, mode 2 gives 199.
            For Each c In {New With {.Hasu = 0, .Ukins = 213D, .Ukin = 198D}, New With {.Hasu = 1, .Ukins = 214D, .Ukin = 198D},
                           New With {.Hasu = 2, .Ukins = 214D, .Ukin = 199D}}
                gint端数処理 = c.Hasu
                ' Cell_UKIN returns "" on success and sets decUKINS; Cell_UKINS works the other
                ' way and sets decUKIN.
                Assert.Equal("", Invoke(f, "Cell_UKIN", 0, 198D))
                Assert.Equal(c.Ukins, gudtMeisai(1).decUKINS)
                Assert.Equal("", Invoke(f, "Cell_UKINS", 0, 214D))
                Assert.Equal(c.Ukin, gudtMeisai(1).decUKIN)
            Next
            ' The non-taxed line keeps both prices equal.
            Assert.Equal("", Invoke(f, "Cell_UKINS", 1, 500D))
            Assert.Equal(500D, gudtMeisai(2).decUKIN)
            gudtMeisai(1).intTAXNO = 5
            ' A tax number missing from the tax table makes Cell_UKIN return a message naming it.
            Assert.Equal("売価の税マスター情報なし TaxNo=5", Invoke(f, "Cell_UKIN", 0, 100D))

            ' Another product on the first line starts its second price from its own price, not 牛乳's 198.
            Assert.Equal("", Invoke(f, "fncCell_JAN", 0, 4901234500204L))
            ' The new product replaces everything the line held, so none of the earlier 198
            ' carries over.
            Assert.Equal(158D, gudtMeisai(1).decUKIN_K2)
        Finally
            ' gint端数処理 is shared, so the mode is reset for later tests.
            gint端数処理 = 0
        End Try
    End Sub

    <Fact>
    Public Sub DiscountTakesThePercentOffEveryLine()
        Dim f As frmMT0520_K = NewList(4901234500105L, 4901234500402L)
        f.txt値引率.Text = "12"
        Answer(Press(DialogResult.Yes))
        ' Yes confirms the message box that asks before every line is repriced.
        Invoke(f, "btn09_Click", f, EventArgs.Empty)
        ' 外税 198 - 23 (23.76 cut) = 175; 内税 105 - 12 (12.6 cut) = 93.
        Assert.Equal(175D, gudtMeisai(1).decUKIN)
        Assert.Equal(93D, gudtMeisai(2).decUKINS)
        Assert.Equal("175", f.mrsMEISAI(0, "NEW_UKIN").Text)

        ' From the list price: 238 - 28 (28.56 cut) = 210; 150 - 18 = 132.
        f.rbn定価.Checked = True
        Try
            Answer(Press(DialogResult.Yes))
            Invoke(f, "btn09_Click", f, EventArgs.Empty)
            ' The confirmation names the price the discount starts from.
            Assert.StartsWith("全ての新売価を [ 定価 ] の", Messages.Last)
            Assert.Equal({210D, 132D}, {gudtMeisai(1).decUKIN, gudtMeisai(2).decUKINS})
        Finally
            ' Restores the default base for the other tests.
            f.rbn売単価.Checked = True
        End Try
    End Sub

End Class
