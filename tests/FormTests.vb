Imports GrapeCity.Win.ElTabelle

''' <summary>The main window's store choice, code lists, screen definition and line grid.</summary>
Public Class FormTests

    <Fact>
    Public Sub ChoosingAStoreShowsItsNameAndReservations()
        Dim f As frmMT0520_K = MainForm()
        ' Two reservations for store 2 and one for store 1, so switching stores changes the list.
        Exec("insert into BAINM_K (KAISYA, TENPO, CD, NM, STRDATE) values (1, 2, 3, '駅前セール', 20270201), (1, 2, 7, '夏', 20270701), (1, 1, 4, '本店分', 20270101)")
        f.txtTenpo.Text = "2"
        f.txtTOKUBAI.Text = "3"
        ' Validated is called as when focus leaves the store box, with store 2 and number 3 typed.
        Invoke(f, "txtTenpo_Validated", f.txtTenpo, EventArgs.Empty)
        Assert.Equal("駅前店", f.lblTenpoNM.Text)
        ' Only store 2's reservations are listed, each as "code : name".
        Assert.Equal({"3 : 駅前セール", "7 : 夏"}, f.cboTOKUBAI.Items.Cast(Of String).ToArray)
        ' Number 3 exists, so its name and its start date, stored as 20270201, fill the header.
        Assert.Equal({"駅前セール", "2027/02/01"}, {f.txtTOKUBAI_NM.Text, f.txtSDate.Text})

        ' The store combo, as a pick from its opened list: the list closes at its own width.
        Dim intWidth As Integer = f.cboTenpo.Width
        f.cboTenpo.SelectedIndex = 0
        ' DropDown, SelectionChangeCommitted and DropDownClosed are raised in the order a mouse
        ' pick raises them; index 0 is store 1.
        Invoke(f, "cboTenpo_DropDown", f.cboTenpo, EventArgs.Empty)
        Invoke(f, "cboTenpo_SelectionChangeCommitted", f.cboTenpo, EventArgs.Empty)
        Invoke(f, "cboTenpo_DropDownClosed", f.cboTenpo, EventArgs.Empty)
        Assert.Equal({"1", "本店"}, {f.txtTenpo.Text, f.lblTenpoNM.Text})
        Assert.Equal(intWidth, f.cboTenpo.Width)
        ' Store 1 has only reservation 4.
        Assert.Equal({"4 : 本店分"}, f.cboTOKUBAI.Items.Cast(Of String).ToArray)

        ' Home opens the store search: a pick, then a cancel that keeps the typed code.
        Answer(Sub(dlg)
                   Dim grid = dlg.Controls.OfType(Of DataGridView).First()
                   ' The third row of the search grid is store 3, which the asserts below expect.
                   grid.CurrentCell = grid(0, 2)
                   Click("btnOK")(dlg)
               End Sub)
        ' Home in the store box opens the search dialog that the queued action answers.
        Invoke(f, "txtTenpo_KeyDown", f.txtTenpo, New KeyEventArgs(Keys.Home))
        Assert.Equal({"3", "郊外店"}, {f.txtTenpo.Text, f.lblTenpoNM.Text})
        ' Store 3 has no reservations, so the combo is emptied.
        Assert.Empty(f.cboTOKUBAI.Items)
        ' Store 9 is not among the sample stores; the cancel keeps the typed 9 and the name shows
        ' 未登録.
        f.txtTenpo.Text = "9"
        Answer(Click("btnCancel"))
        Invoke(f, "txtTenpo_KeyDown", f.txtTenpo, New KeyEventArgs(Keys.Home))
        Assert.Equal("未登録", f.lblTenpoNM.Text)
    End Sub

    <Fact>
    Public Sub AddingCodesListsDuplicatesAndUnknownsAndKeepsTheOverflow()
        Dim f As frmMT0520_K = NewList(4901234500105L)
        Dim lstShown As New List(Of String)
        Try
            ' With gintMAX伝票行 at 3, only three lines fit and the codes past them stay in glstJan.
            gintMAX伝票行 = 3
            glstJan.AddRange({4901234500105L, 4901234500501L, 1234L, 4901234500204L, 4901234500303L, 4901234500402L, 4901234500600L})
            Answer(Sub(dlg)
                       For Each row As DataGridViewRow In CType(dlg.Controls.Find("DataGridView1", True)(0), DataGridView).Rows
                           lstShown.Add(row.Cells(1).Value & " " & row.Cells(0).Value)
                       Next
                       ' btn01 closes the list dialog so DispJanList goes on to fill the grid.
                       Click("btn01")(dlg)
                   End Sub)
            Invoke(f, "DispJanList")
            Assert.Equal({"4901234500105 既に入力されています", "4901234500501 商品 未登録", "1234 商品 未登録"}, lstShown)
            Assert.Empty(glstSameJan)
            ' Three filled lines plus the empty entry row, whose JAN shows 0.
            Assert.Equal(4, f.mrsMEISAI.MaxMRows)
            Assert.Equal({"4901234500204", "食パン 6枚切", "4901234500303", "0"},
                         {f.mrsMEISAI(1, "JAN").Text, f.mrsMEISAI(1, "JAN_NM").Text, f.mrsMEISAI(2, "JAN").Text, f.mrsMEISAI(3, "JAN").Text})
            Assert.Equal({4901234500402L, 4901234500600L}, glstJan.ToArray)
            Assert.True(f.lblCount.Visible)
            ' lblCount shows how many codes still wait in glstJan.
            Assert.Equal("残り 2 件", f.lblCount.Text)
        Finally
            gintMAX伝票行 = 1000
            glstJan.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub OverflowIsShownAsTheNextListAfterSaving()
        Try
            gintMAX伝票行 = 2
            Dim f As frmMT0520_K = NewList(4901234500105L, 4901234500204L, 4901234500303L)
            ' Store 1 is ticked, Yes confirms the save, and OK closes the message that the rest
            ' follows.
            Answer(TickStores(1), Press(DialogResult.Yes), Press(DialogResult.OK))
            Invoke(f, "btn12_Click", f, EventArgs.Empty)
            Assert.Equal("続いて残りの対象データを表示します", Messages.Last)
            ' Only the two shown lines are saved, under number 1, one above the 0 GetMaxCD gives
            ' on empty data.
            Assert.Equal("1,4901234500105;1,4901234500204", Exec("select string_agg(CD || ',' || JAN, ';' order by JAN) from BAIHN_K"))
            ' The overflow opens as a new list under the next number.
            Assert.Equal("2", f.txtTOKUBAI.Text)
            Assert.Equal({"4901234500303", "0"}, {f.mrsMEISAI(0, "JAN").Text, f.mrsMEISAI(1, "JAN").Text})
            Assert.Empty(glstJan)
            ' The one leftover code fits, so glstJan empties and the count label is hidden.
            Assert.False(f.lblCount.Visible)

            ' With 999 taken there is no next number for the overflow: the list stays empty and F12 usable.
            Exec("insert into BAIHN_K (KAISYA, TENPO, CD, JAN) values (1, 1, 999, 1)")
            glstJan.AddRange({4901234500402L, 4901234500600L})
            Invoke(f, "DispJanList")
            ' The second OK answers the further message box shown because 999 is taken.
            Answer(TickStores(1), Press(DialogResult.Yes), Press(DialogResult.OK), Press(DialogResult.OK))
            Invoke(f, "btn12_Click", f, EventArgs.Empty)
            ' Only the empty entry row remains.
            Assert.Equal(1, f.mrsMEISAI.MaxMRows)
            Assert.True(f.btn12.Enabled)
        Finally
            gintMAX伝票行 = 1000
            glstJan.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub ScreenDefinitionSetsLabelsVisibilityAndTabOrder()
        Dim f As frmMT0520_K = MainForm()
        Assert.Equal({"店舗ｺｰﾄﾞ:", "予約番号:", "適用日付:"}, {f.lblTenpoCD.Text, f.lbl特売CD.Text, f.lblSDate.Text})
        Assert.Equal({0, 1, 2, 3}, {f.txtTenpo.TabIndex, f.txtTOKUBAI.TabIndex, f.txtTOKUBAI_NM.TabIndex, f.txtSDate.TabIndex})
        Try
            ' Two definition lines are replaced as if read from the file; sub画面項目セット処理 then
            ' applies them to the controls.
            Invoke(f, "sub各項目定義変換処理", "店舗,0000,0000,0000,0001,00000,,,".Split(","c), 2)
            Invoke(f, "sub各項目定義変換処理", "予約No:,0001,0001,0005,0000,00000,,,".Split(","c), 3)
            Invoke(f, "sub画面項目セット処理")
            Assert.False(f.lblTenpoCD.Visible OrElse f.txtTenpo.Visible OrElse f.lblTenpoNM.Visible)
            Assert.True(f.lbl特売CD.Visible AndAlso f.txtTOKUBAI.Visible)
            Assert.Equal("予約No:", f.lbl特売CD.Text)
            Assert.Equal(5, f.txtTOKUBAI.TabIndex)
            Assert.False(f.txtTOKUBAI.TabStop)
        Finally
            ' Reading the definition file again restores the usual layout for the other tests,
            ' which the last assert checks.
            Invoke(f, "subXml_画面定義_Read")
        End Try
        Assert.True(f.txtTenpo.Visible AndAlso f.txtTOKUBAI.TabStop)
    End Sub

    <Fact>
    Public Sub TypedCodeFillsTheLineUnknownAndDuplicateCodesKeepTheCursor()
        Dim f As frmMT0520_K = NewList(4901234500105L)
        Dim g As MultiRowSheet = f.mrsMEISAI
        g.ActivePosition = New MPosition(1, 0, 1)
        ' Moving the active key to NEW_DKIN after typing commits the code, as leaving the cell
        ' would.
        g.ActiveCell.Text = "4901234500600"
        g.ActiveCellKey = "NEW_DKIN"
        Assert.Equal("NEW_DKIN", g.ActiveCellKey)
        ' Name, tax class and price fill in, and gudtMeisai is indexed from 1, so grid row 1 is
        ' entry 2.
        Assert.Equal({"洗濯洗剤 本体", "内税", "452"}, {g(1, "JAN_NM").Text, g(1, "URITAX").Text, g(1, "NEW_UKIN").Text})
        Assert.Equal(4901234500600L, gudtMeisai(2).lngJAN)
        ' A filled last line adds a new empty row.
        Assert.Equal(3, g.MaxMRows)

        ' One OK for each of the two messages below.
        Answer(Press(DialogResult.OK), Press(DialogResult.OK))
        g.ActivePosition = New MPosition(2, 0, 1)
        For Each strCode In {"1234", "4901234500105"}
            g.ActiveCell.Text = strCode
            g.ActiveCellKey = "NEW_DKIN"
            ' Unknown and duplicate codes both send the cursor back to the JAN cell of the same
            ' row.
            Assert.Equal({"2", "JAN"}, {g.ActiveMRowIndex.ToString, g.ActiveCellKey})
        Next
        Assert.Equal({"商品 未登録", "3行目と 1行目の商品コードが同じです"}, Messages)
        ' Neither rejected code adds a row.
        Assert.Equal(3, g.MaxMRows)
    End Sub

    <Fact>
    Public Sub ClickOnTheRemovalBoxTogglesItAndARemovedLineIsNoDuplicate()
        Dim f As frmMT0520_K = NewList(4901234500105L)
        Dim g As MultiRowSheet = f.mrsMEISAI
        Dim dgv As DataGridView = g.Controls.OfType(Of DataGridView).First()
        Dim clickRemoval = Sub()
                               dgv.CurrentCell = dgv(0, 0)
                               ' The click goes to the inner DataGridView's handler after its
                               ' first cell is made current, as a mouse click would.
                               Invoke(dgv, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
                           End Sub
        clickRemoval()
        ' One click ticks the box in both the cell and gudtMeisai(1).
        Assert.Equal({1, 1}, {CInt(g(0, "chkDelete").Value), gudtMeisai(1).intchkDelete})

        g.ActivePosition = New MPosition(1, 0, 1)
        ' The code of the ticked first line is accepted here, so a removed line does not count as
        ' a duplicate.
        g.ActiveCell.Text = "4901234500105"
        g.ActiveCellKey = "NEW_DKIN"
        Assert.Equal("牛乳 1L", g(1, "JAN_NM").Text)

        ' A second click clears the tick again.
        clickRemoval()
        Assert.Equal({0, 0}, {CInt(g(0, "chkDelete").Value), gudtMeisai(1).intchkDelete})
    End Sub

    <Fact>
    Public Sub HandyFileDepartmentAndProductPicksAddLines()
        Dim f As frmMT0520_K = NewList()
        Dim strHandy As String = IO.Path.Combine(Application.StartupPath, "Handy")
        IO.Directory.CreateDirectory(strHandy)
        ' btn05 reads this one-record file from the Handy folder under the start path.
        IO.File.WriteAllText(IO.Path.Combine(strHandy, "HtBaihen.dat"), "1000001012027011549012345001050001" & vbCrLf)
        Try
            Invoke(f, "btn05_Click", f, EventArgs.Empty)
        Finally
            ' The folder is removed even when reading fails.
            IO.Directory.Delete(strHandy, True)
        End Try
        ' F6: every product of the ticked department 30.
        Answer(Sub(dlg)
                   ' The third row of the department list is department 30.
                   dlg.Controls.OfType(Of DataGridView).First().Rows(2).Cells(0).Value = True
                   Click("btnOK")(dlg)
               End Sub)
        Invoke(f, "btn06_Click", f, EventArgs.Empty)
        ' F7: two picked products.
        Answer(Sub(dlg)
                   Dim grid = dlg.Controls.OfType(Of DataGridView).First()
                   grid.ClearSelection()
                   grid.Rows(1).Selected = True
                   ' Rows 1 and 2 of the product list are the two codes expected last before the
                   ' empty row.
                   grid.Rows(2).Selected = True
                   Click("btnOK")(dlg)
               End Sub)
        Invoke(f, "btn07_Click", f, EventArgs.Empty)
        ' Lines follow the order of the three picks: the handy record, department 30's products,
        ' the picked products, then the empty row.
        Assert.Equal({"4901234500105", "4901234501003", "4901234501102", "4901234500204", "4901234500303", "0"},
                     Enumerable.Range(0, f.mrsMEISAI.MaxMRows).Select(Function(i) f.mrsMEISAI(i, "JAN").Text).ToArray)
    End Sub

End Class
