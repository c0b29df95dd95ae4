' Handles the header keys and the detail grid of a reservation price-change entry form: the store,
' reservation number, name and apply-date fields, plus the ElTabelle grid of product rows.
' Pressing Enter or Tab on the keys, or committing a combobox choice, asks gobjBAIHN.FncGetCount
' for a count. A count of zero starts a new entry with one blank grid row, and a positive count
' loads the stored details through fncGet_1伝票 and sub表示_1伝票. Grid row r is kept in gudtMeisai and
' gudtEtc at index r + 1, and the last grid row serves as the input row. Cell edits are checked on
' leave and on validation, and codes queued in glstJan can be appended in bulk by DispJanList,
' with rejected codes listed in an error dialog.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.ElTabelle
Partial Public Class frmMT0520_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter or Tab on the reservation number loads an existing reservation, but only while the
    ''' grid is still empty, so typing a number after details exist does not replace them. Home is
    ''' matched and ignored. cboTOKUBAI_SelectionChangeCommitted also calls this handler with a
    ''' synthesized Tab.
    ''' </summary>
    Private Sub txtTOKUBAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTOKUBAI.KeyDown
        Const ConstPrgID As String = "txtTOKUBAI_KeyDown"

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Home
            'リターン、タブ
            Case Windows.Forms.Keys.Enter, Windows.Forms.Keys.Tab
                If mrsMEISAI.MaxMRows = 0 Then

                    ' A result of -1 means fncGetDenpCount has already shown its error. A result
                    ' of 0 means nothing is registered for these keys, so the form is left as it
                    ' is and entry continues.
                    Select Case fncGetDenpCount()
                        Case -1 'ｴﾗｰ
                        Case 0 'Not entry
                        Case Else
                            Me.Cursor = Cursors.WaitCursor
                            Me.lblMessage.Text = " 予約売価変更データを読出し中・・・"
                            Me.lblMessage.Refresh()
                            ' The mode switches to 変更 only when the read returned at least one
                            ' row, unlike txtSDATE_KeyDown, which sets the mode before reading.
                            If fncGet_1伝票(gintReadMax) = True Then
                                If gintReadMax > 0 Then
                                    genmMode = 処理Mode.変更
                                    sub処理区分画面設定(genmMode)
                                    sub表示_1伝票()
                                End If
                            End If
                            Me.Cursor = Cursors.Default
                            Me.lblMessage.Text = ""
                            Me.lblMessage.Refresh()
                    End Select
                    mblnChk_Cancel = False
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Home opens the calendar. Enter validates the apply date and the header keys, then either
    ''' moves into an already filled grid or uses the count from fncGetDenpCount to choose between a
    ''' new entry and loading an existing reservation.
    ''' </summary>
    Private Sub txtSDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDate.KeyDown

        Const ConstPrgID As String = "txtSDATE_KeyDown"
        Dim strMsgBuff As String = ""
        Dim lngDenCount As Integer


        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Home
                subShowCalendar(sender, Me)
                Exit Sub
            Case System.Windows.Forms.Keys.Enter

                ' fcCheckDate only tests the text here; the normalized date it returns is not
                ' written back to txtSDate. Empty text counts as today and passes.
                If fcCheckDate(txtSDate.Text) = "" Then
                    strMsgBuff = "適用日付が正しくありません。"
                    MessageBox.Show(strMsgBuff, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Passing 適用日付 suppresses the empty-date message, so together with the check above
                ' a blank date is accepted here; the store still has to exist.
                If fncCheck_HeddaKeyValue(KeyCtrl.適用日付) = False Then
                    Exit Sub
                End If
                If Me.mrsMEISAI.MaxMRows > 0 Then
                    Me.ActiveControl = mrsMEISAI
                    e.Handled = True
                Else
                    lngDenCount = fncGetDenpCount()
                    Select Case lngDenCount
                        Case -1 'ｴﾗｰ
                            Exit Sub
                        Case 0
                            ' The key fields are locked in both branches, so the store and number
                            ' cannot change under a grid that is being edited.
                            txtTenpo.Enabled = False : cboTenpo.Enabled = False
                            txtTOKUBAI.Enabled = False : cboTOKUBAI.Enabled = False
                            genmMode = 処理Mode.新規
                            sub処理区分画面設定(genmMode)
                            ReShowFuncBtn("35679C")
                            ' Gives the new entry its single input row and puts the cursor on its
                            ' first cell; a grid that already has rows is left alone.
                            If Me.mrsMEISAI.MaxMRows = 0 Then
                                Me.mrsMEISAI.MaxMRows = 1
                                mrsMEISAI.ActivePosition = New MPosition(0, 0, 0)
                            End If
                            Me.ActiveControl = mrsMEISAI
                        Case Else
                            txtTenpo.Enabled = False : cboTenpo.Enabled = False
                            txtTOKUBAI.Enabled = False : cboTOKUBAI.Enabled = False
                            genmMode = 処理Mode.変更
                            sub処理区分画面設定(genmMode)
                            Me.Cursor = Cursors.WaitCursor
                            lblMessage.Text = " 予約売価変更データを読出し中・・・"
                            lblMessage.Refresh()
                            If fncGet_1伝票(gintReadMax) = True Then
                                If gintReadMax > 0 Then
                                    sub表示_1伝票()
                                End If
                            End If
                            Me.Cursor = Cursors.Default
                            lblMessage.Text = ""
                            lblMessage.Refresh()
                    End Select

            End If
        End Select
    End Sub


    ''' <summary>
    ''' Runs after the store code passes validation: shows the store name, reloads the reservation
    ''' name and date for the current store and number, and refills the reservation combobox for
    ''' that store.
    ''' </summary>
    Private Sub txtTenpo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo.Validated
        Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
        Me.lblTenpoNM.Refresh()

        fncGetDsp_TOKUBAI()


        subMF_Index_Get_BaiNM(txtTenpo.Text, Me.cboTOKUBAI)
    End Sub

    Private Sub txtTOKUBAI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTOKUBAI.Validated
        fncGetDsp_TOKUBAI()
    End Sub
    ''' <summary>
    ''' Copies the company, store and reservation number into gobjBAIHN and calls FncGetCount. Any
    ''' negative result is reported here in a message box and folded to -1, so callers only test for
    ''' -1; zero and positive counts pass through unchanged.
    ''' </summary>
    Private Function fncGetDenpCount() As Integer
        Const ConstPrgID As String = "fncGetDenpCount"
        Dim strMsgBuff As String = ""
        Dim lngDenCount As Integer

        With gobjBAIHN
            .mintKaisya = gintIni会社
            .mintTenpo = fncCheck_CInt(txtTenpo.Text)
            .mintCd = fncCheck_CInt(txtTOKUBAI.Text)
        End With

        lngDenCount = gobjBAIHN.FncGetCount()

        Select Case lngDenCount
            Case Is < 0 : strMsgBuff = "予約番号のチェック エラー。"
        End Select

        If strMsgBuff = "" Then
            fncGetDenpCount = lngDenCount
        Else
            MessageBox.Show(strMsgBuff, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            fncGetDenpCount = -1
        End If
    End Function

    ''' <summary>
    ''' Checks the header keys in KeyCtrl order from 店舗 to 適用日付, stopping at the first empty one,
    ''' then confirms that the store code exists in gdtbTENPO. On failure it shows a message, moves
    ''' focus to the offending key and returns False. Passing intNoCheck = 適用日付 lets an empty date
    ''' through; any other value checks every key.
    ''' </summary>
    Private Function fncCheck_HeddaKeyValue(Optional ByVal intNoCheck As Integer = 0) As Boolean
        Const ConstPrgID As String = "fncCheck_HeddaKeyValue"
        Dim strMsgBuff As String = ""
        Dim i As Integer

        For i = KeyCtrl.店舗 To KeyCtrl.適用日付
            If mctrlKey(i).Text = "" Then
                Select Case i
                    Case KeyCtrl.店舗 : strMsgBuff = mXml画面定義.XmlTENPO & "番号の入力がありません"
                    Case KeyCtrl.予約番号 : strMsgBuff = "予約番号の入力がありません"
                    Case KeyCtrl.特売名称 : strMsgBuff = "予約名称の入力がありません"
                    Case KeyCtrl.適用日付 : If intNoCheck <> KeyCtrl.適用日付 Then strMsgBuff = "適用日付の入力がありません"
                End Select
                ' Exit For keeps i on the empty key so the focus call below lands on it. A skipped
                ' empty date also ends the loop, which changes nothing because the date is the
                ' last key.
                Exit For
            End If
        Next i

        If strMsgBuff <> "" Then
            MessageBox.Show(strMsgBuff, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mctrlKey(i).Focus()
            Return False
        End If

        ' This point is reached only with a non-empty store text; a store code whose looked-up
        ' name is 未登録 is treated as unregistered.
        If fncGetNM_MyTable(gdtbTENPO, CInt(Me.txtTenpo.Text)) = "未登録" Then
            strMsgBuff = mXml画面定義.XmlTENPO & "番号の登録がありません"
            ' After a loop that found nothing empty, i has run one past 適用日付, so it is set back to
            ' 店舗 before it indexes mctrlKey below.
            i = KeyCtrl.店舗
        End If

        If strMsgBuff <> "" Then
            MessageBox.Show(strMsgBuff, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mctrlKey(i).Focus()
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Fills the header keys with their defaults from gudt項目Data. Only keys whose intInit is
    ''' positive are filled, or every key when bln初期化 is True. mblnChk_Cancel is held True while the
    ''' texts are written and cleared once at the end.
    ''' </summary>
    Private Sub subInit_KeyControl(ByVal bln初期化 As Boolean)

        Dim int順 As Integer

        For int順 = KeyCtrl.店舗 To KeyCtrl.適用日付
            If 0 < gudt項目Data(int順).intInit Or bln初期化 Then
                mblnChk_Cancel = True
                Select Case int順
                    Case KeyCtrl.店舗
                        ' A processing store other than C_本部店舗 is prefilled together with its
                        ' name; the head-office value leaves both the code and the name blank for
                        ' the user to enter.
                        If gintIni処理店舗 <> C_本部店舗 Then
                            mctrlKey(int順).Text = gintIni処理店舗.ToString()
                            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni処理店舗)
                        Else
                            mctrlKey(int順).Text = ""
                            lblTenpoNM.Text = ""
                        End If
                    Case KeyCtrl.適用日付
                        ' strNewSet acts as a switch for the date: blank or zero leaves the field
                        ' empty, and any other number fills in today's date as yyyy/MM/dd.
                        If Trim(gudt項目Data(int順).strNewSet) = "" OrElse 0 = CInt(gudt項目Data(int順).strNewSet) Then
                            mctrlKey(int順).Text = ""
                        Else
                            mctrlKey(int順).Text = Format(Today, "yyyy/MM/dd")
                        End If
                    Case Else
                        mctrlKey(int順).Text = gudt項目Data(int順).strNewSet
                End Select
            End If
        Next int順
        mblnChk_Cancel = False
    End Sub
    ''' <summary>
    ''' Focuses the first header key whose intFocus is positive, in KeyCtrl order, and falls back to
    ''' 予約番号 when no key is flagged. mblnChk_Cancel is raised around the Focus call and lowered on
    ''' both exits.
    ''' </summary>
    Private Sub subSetFocus_KeyControl()

        Dim int順 As Integer

        mblnChk_Cancel = True
        For int順 = KeyCtrl.店舗 To KeyCtrl.適用日付
            If 0 < gudt項目Data(int順).intFocus Then
                mctrlKey(int順).Focus()
                mblnChk_Cancel = False
                Exit Sub
            End If
        Next int順
        mctrlKey(KeyCtrl.予約番号).Focus()
        mblnChk_Cancel = False
    End Sub
    ''' <summary>
    ''' Normalizes a typed date. Slashes are removed, missing leading digits are taken from today's
    ''' yyyyMMdd, and the result is returned as yyyy/MM/dd, or as an empty string when it does not
    ''' form a valid date. Empty input means today.
    ''' </summary>
    Private Function fcCheckDate(ByVal strValue As String) As String
        Dim intBuff As Integer
        Dim strBuff, strYYYYMMDD As String

        strBuff = strValue.Replace("/", "")
        strYYYYMMDD = Format(Now, "yyyyMMdd")
        If strBuff = "" Then
            strBuff = strYYYYMMDD
        End If

        ' The length decides how many leading digits of today are kept: 1–2 digits are a day in
        ' the current month, 3–4 are a month and day in the current year, 5–6 keep the century,
        ' and 7 keeps only the first year digit. For example, "1/15" becomes "115", which has
        ' length 3, so the current year times 10000 plus 115 gives yyyy0115.
        Select Case Len(strBuff)
            Case 1, 2
                intBuff = CInt(strYYYYMMDD.Substring(0, 6)) * 100 + CInt(strBuff)
            Case 3, 4
                intBuff = CInt(strYYYYMMDD.Substring(0, 4)) * 10000 + CInt(strBuff)
            Case 5, 6
                intBuff = CInt(strYYYYMMDD.Substring(0, 2)) * 1000000 + CInt(strBuff)
            Case 7
                intBuff = CInt(strYYYYMMDD.Substring(0, 1)) * 10000000 + CInt(strBuff)
            Case 8
                intBuff = CInt(strBuff)
        End Select

        ' Any other length leaves intBuff at 0, which does not format to a date, so the function
        ' returns an empty string.
        If IsDate(Format(intBuff, "####/##/##")) Then
            Return Format(intBuff, "####/##/##")
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Shows the guide text for the focused header key; each control's Tag is converted to an index
    ''' into gudt項目Data. gblnFlgGuidMsg残す is a one-shot flag: when it is set, the current message is
    ''' kept this once and the flag is cleared.
    ''' </summary>
    Private Sub HeddaControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtSDate.GotFocus, txtTenpo.GotFocus, txtTOKUBAI.GotFocus, txtTOKUBAI_NM.GotFocus
        Dim lngCtrlPos As Integer


        If gblnFlgGuidMsg残す = True Then
            gblnFlgGuidMsg残す = False
        Else
            lngCtrlPos = CInt(CType(sender, System.Windows.Forms.Control).Tag)
            lblMessage.Text = gudt項目Data(lngCtrlPos).strMemo1
        End If

    End Sub
    Private Sub rbn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
rbn定価.KeyDown, rbn売単価.KeyDown
        ' Enter on either radio button moves to the next tab-stop control, wrapping at the end,
        ' the same way Tab does.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt値引率_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt値引率.Enter
        lblMessage.Text = "値引率を設定して下さい。一括値引操作で適用されます。"
    End Sub

    Private Sub txt値引率_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt値引率.MouseClick
        txt値引率.SelectAll()
    End Sub


	Private Sub rbn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbn定価.Enter, rbn売単価.Enter
		lblMessage.Text = "値引計算の対象を選択して下さい。一括値引操作で適用されます。"
	End Sub

    ''' <summary>
    ''' Home opens the store master search (master number 3). A chosen code replaces the store text.
    ''' On cancel the name is derived again from the current text, because the search writes the
    ''' label only when something is selected. In both cases the reservation name, date and combobox
    ''' are refreshed.
    ''' </summary>
    Private Sub txtTenpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTenpo.KeyDown
        Const ConstPrgID As String = "txtTenpo_KeyDown"
        Dim lngCtrlNo As Integer = 3
        Dim lngPOS As Long

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Home
                lngPOS = fnc検索ByMasterGet(lngCtrlNo, Me.lblTenpoNM)
                If lngPOS > -1 Then
                    Me.txtTenpo.Text = lngPOS.ToString
                Else
                    Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
                End If
                fncGetDsp_TOKUBAI()


                subMF_Index_Get_BaiNM(Me.txtTenpo.Text, Me.cboTOKUBAI)

        End Select
        ' Runs for every key press, not only for Home.
        Me.lblTenpoNM.Refresh()
    End Sub

    ''' <summary>
    ''' Runs the same search as Home in txtTenpo_KeyDown, also from a click on lblTenpoCD, but is
    ''' skipped while the store field is locked. After a selection focus moves on to the reservation
    ''' number; after a cancel it returns to the store.
    ''' </summary>
    Private Sub txtTenpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo.DoubleClick _
        , lblTenpoCD.Click
        Const ConstPrgID As String = "txtTenpo_DoubleClick"
        Dim lngCtrlNo As Integer = 3
        Dim lngPOS As Long

        If txtTenpo.Enabled = False Then
        Else
            lngPOS = fnc検索ByMasterGet(lngCtrlNo, Me.lblTenpoNM)
            If lngPOS > -1 Then
                Me.txtTenpo.Text = lngPOS.ToString
                Me.txtTOKUBAI.Focus()
            Else
                Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
                Me.txtTenpo.Focus()
            End If
            Me.lblTenpoNM.Refresh()

            fncGetDsp_TOKUBAI()

            subMF_Index_Get_BaiNM(Me.txtTenpo.Text, Me.cboTOKUBAI)
        End If
    End Sub

    Private Sub txtTOKUBAI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTOKUBAI.DoubleClick, _
    lbl特売CD.Click
    End Sub

    Private Sub cboTenpo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.DropDown
        ' The list widens by the name label's width while it is open, and DropDownClosed subtracts
        ' the same width. Both handlers must change the width by the same amount, or the combobox
        ' size drifts.
        Me.cboTenpo.Width = Me.cboTenpo.Width + Me.lblTenpoNM.Width
    End Sub

    Private Sub cboTenpo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.DropDownClosed
        Me.cboTenpo.Width = Me.cboTenpo.Width - Me.lblTenpoNM.Width
        Me.txtTOKUBAI.Focus()
    End Sub

    Private Sub cboTenpo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.SelectionChangeCommitted
        ' SelectedIndex is used directly as a row index into gdtbTENPO, so the combobox items must
        ' be in the same order as the table rows.
        Me.txtTenpo.Text = gdtbTENPO.Rows(Me.cboTenpo.SelectedIndex).Item("CD").ToString()
        Me.lblTenpoNM.Text = gdtbTENPO.Rows(Me.cboTenpo.SelectedIndex).Item("NM").ToString()

        fncGetDsp_TOKUBAI()


        subMF_Index_Get_BaiNM(Me.txtTenpo.Text, Me.cboTOKUBAI)

        ' 次の項目へ移動（選択されたデータのコードが入っている）
        Me.txtTOKUBAI.Focus()

    End Sub

    Private Sub cboTOKUBAI_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTOKUBAI.DropDown
        Me.cboTOKUBAI.Width = Me.cboTOKUBAI.Width + Me.txtTOKUBAI_NM.Width
    End Sub

    Private Sub cboTOKUBAI_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTOKUBAI.DropDownClosed
        Me.cboTOKUBAI.Width = Me.cboTOKUBAI.Width - Me.txtTOKUBAI_NM.Width
        Me.txtTOKUBAI_NM.Focus()
    End Sub

    Private Sub cboTOKUBAI_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTOKUBAI.SelectionChangeCommitted
        ' The same index-to-row rule as the store combobox applies here, against gdtbBAINM.
        txtTOKUBAI.Text = gdtbBAINM.Rows(Me.cboTOKUBAI.SelectedIndex).Item("CD").ToString()

        Me.ActiveControl = txtTOKUBAI ' このコントロールへオブジェクトを移し、TAB を送信する
        ' The synthesized Tab runs the reservation-number Enter/Tab logic, so picking from the
        ' list loads an existing reservation exactly as typing the number and pressing Tab would.
        Dim ev As New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Tab)
        txtTOKUBAI_KeyDown(sender, ev)

    End Sub

    Private Sub txtSDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSDate.Click, txtSDate.DoubleClick
        subShowCalendar(Me.txtSDate, Me)
    End Sub

    Private Sub mrsMEISAI_CellNotify(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MCellNotifyEventArgs) Handles mrsMEISAI.CellNotify

        ' Grid row r is held in gudtMeisai(r + 1), because the arrays are used from index 1 while
        ' grid rows start at 0.
        Dim lng処理行 As Integer = mrsMEISAI.ActiveMrowIndex

        Select Case e.Name
            ' Each notify 11 flips the removal check of the active row between 0 and 1.
            Case 11
                If CInt(mrsMEISAI(lng処理行, "chkDelete").Value) = 0 Then
                    mrsMEISAI(lng処理行, "chkDelete").Value = 1
                    gudtMeisai(lng処理行 + 1).intchkDelete = 1
                Else
                    mrsMEISAI(lng処理行, "chkDelete").Value = 0
                    gudtMeisai(lng処理行 + 1).intchkDelete = 0
                End If
            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Resets mblnFlgMrsNG at every edit start. mblnNextMRow redirects the edit once to NEW_DKIN
    ''' and is then cleared, while mblnNextJAN is only cleared here. The rest of the method shows a
    ''' guide message for the cell being edited.
    ''' </summary>
    Private Sub mrsMEISAI_EnterEdit(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MEnterEditEventArgs) Handles mrsMEISAI.EnterEdit
        mblnFlgMrsNG = False

        If mblnNextMRow = True Then
            mblnNextMRow = False
            Me.mrsMEISAI.ActiveCellKey = "NEW_DKIN"
        End If
        If mblnNextJAN = True Then
            mblnNextJAN = False
        End If


        Select Case Me.mrsMEISAI.ActiveCellKey
            Case "JAN"
                lblMessage.Text = mXml画面定義.XmlSYOHN & "コードを入力してください"
            Case "TAXNO_D"
                lblMessage.Text = "原価の税コードを確認を確認、入力してください"
            Case "TAXNO"
                lblMessage.Text = "税分類コード１を確認を確認、入力してください"
            Case "TAXNO2"
                lblMessage.Text = "税分類コード２を確認、入力してください"
            Case "NEW_DKIN"
                lblMessage.Text = "新しい原単価の税抜き額を確認、入力してください"
            Case "NEW_UKIN"
                lblMessage.Text = "新しい売単価の税抜き額を確認、入力してください"
            Case "NEW_UKIN_K2"
                lblMessage.Text = "新しい売単価２の税抜き額を確認、入力してください"
            Case "NEW_UKINS"
                lblMessage.Text = "新しい売単価の税込み額を確認、入力してください"
            Case "NEW_UKINS_K2"
                lblMessage.Text = "新しい売単価の税込み額を確認、入力してください"
            Case "chkDelete"
                lblMessage.Text = "この" & mXml画面定義.XmlSYOHN & "を除く場合、チェックしてください"
        End Select
    End Sub

    ''' <summary>
    ''' Does nothing when there is no active row. The arrow keys are matched but have no effect;
    ''' Home opens the product search and marks the key handled when a product was chosen.
    ''' </summary>
    Private Sub mrsMEISAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mrsMEISAI.KeyDown
        If Me.mrsMEISAI.ActiveMRowIndex < 0 Then Exit Sub

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Left
            Case System.Windows.Forms.Keys.Right
            Case System.Windows.Forms.Keys.Up
            Case System.Windows.Forms.Keys.Down
            Case System.Windows.Forms.Keys.Home

                If fncShowMaster(sender, False) > -1 Then
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub mrsMEISAI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.DoubleClick

        If fncShowMaster(sender, True) > -1 Then
        End If
    End Sub
    ''' <summary>
    ''' Opens the product search dialog only while the grid has rows and the active cell is JAN. The
    ''' dialog receives the company, the store, single-select mode and the current state of the two
    ''' discount radio buttons. On a selection the first chosen code goes into the JAN cell, the
    ''' cursor moves to NEW_DKIN and 0 is returned; a cancel or any other cell returns -1. The
    ''' dialog is disposed on both paths.
    ''' </summary>
    Private Function fncShowMaster(ByRef sender As Object, ByVal blnDoubleClick As Boolean) As Integer
        Const ConstPrgID As String = "fncShowMaster"

        Dim frmH As frmSYOHN_SELECT.mFrmSYOHN_SELECT

        With mrsMEISAI
            If .MaxMRows > 0 Then
                fncShowMaster = -1

                Select Case .ActiveCellKey
                    Case "JAN"
                        frmH = New frmSYOHN_SELECT.mFrmSYOHN_SELECT

                        With frmH
                            .CommDB = gobjCommDB
                            .mintInKaisya = gintIni会社
                            .mintInTENPO = fncCheck_CInt(txtTenpo.Text)
                            .mblnMultiSelect = False
                            .mbln初期表示 = False
                            .rbn定価.Checked = rbn定価.Checked
                            .rbn売単価.Checked = rbn売単価.Checked
                            .mintSyohnTenpoLock = gintSyohnTenpoLock
                            .ShowDialog()
                            Me.Refresh()
                            If .mblnOutFlag Then
                                mrsMEISAI.ActiveCell.Text = frmH.mudtOutSYOHN(0).lngCD.ToString()
                                mrsMEISAI.ActiveCellKey = "NEW_DKIN"
                                .Dispose()
                                Return 0
                            End If
                            .Dispose()
                        End With

                End Select
            End If


        End With
    End Function
    ''' <summary>
    ''' Blocks leaving a cell while the grid is disabled, as it is during DispJanList's bulk load.
    ''' Otherwise the active row is checked by fncCheckSet_MrsValue, and a non-zero result cancels
    ''' the move so the cursor stays on the bad cell. The row is redrawn from the arrays either way.
    ''' </summary>
    Private Sub mrsMEISAI_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MLeaveCellEventArgs) Handles mrsMEISAI.LeaveCell
        Dim intMRow As Integer
        Dim lngCell As Integer

        If mrsMEISAI.Enabled = False Then
            e.Cancel = True
            Exit Sub
        End If

        intMRow = mrsMEISAI.ActiveMrowIndex

        If intMRow < 0 Then

        Else
            lngCell = fncCheckSet_MrsValue(sender)
            If lngCell <> 0 Then
                e.Cancel = True
            End If
            sub表示MeisaiArray(intMRow)
        End If

    End Sub

    ''' <summary>
    ''' Validated cannot cancel the focus change, so a failed check instead pulls focus back to the
    ''' grid and sets mblnFlgMrsNG, which the next EnterEdit clears.
    ''' </summary>
    Private Sub mrsMEISAI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.Validated
        Dim intMRow As Integer
        Dim lngCell As Integer


        If mrsMEISAI.Enabled = False Then
            Exit Sub
        End If

        intMRow = mrsMEISAI.ActiveMrowIndex
        If intMRow < 0 Then

        Else
            lngCell = fncCheckSet_MrsValue(sender)
            If lngCell <> 0 Then
                mrsMEISAI.Focus()
                mblnFlgMrsNG = True 	'Var を戻す必要がなくなる。
            End If
            sub表示MeisaiArray(intMRow)

        End If


    End Sub

#Region "選択されたコードを明細に追加表示        DispJanList"
    ''' <summary>
    ''' 選択されたコードを明細に追加表示        DispJanList
    ''' </summary>
    ''' <remarks>glstJan のコードを既存行の後ろに入力時と同じ商品読込で追加する (最大 gintMAX伝票行 行)。
    ''' 重複・未登録のコードは glstSameJan に入れて一覧表示し、入りきらないコードは glstJan に残す。</remarks>
    Private Sub DispJanList()
        Dim intStart As Integer = Math.Max(mrsMEISAI.MaxMRows - 1, 0)    '既存の明細行数 (最終行は入力行)
        Dim intRow As Integer = intStart
        Dim intCnt As Integer = 0                                        '処理したコード数
        Dim intMax As Integer
        Dim lngJAN As Long
        Dim strMsg As String
        ' Holds the codes already in the grid plus each code added in this run, so a code is
        ' rejected whether it repeats an earlier row or an earlier entry of glstJan.
        Dim lstJan As New List(Of Long)

        ' フリーなら新規処理として明細入力を開始する
        If genmMode = 処理Mode.Free Then
            genmMode = 処理Mode.新規
            sub処理区分画面設定(genmMode)
        End If
        ReShowFuncBtn("35679C")
        txtTenpo.Enabled = False : cboTenpo.Enabled = False
        txtTOKUBAI.Enabled = False : cboTOKUBAI.Enabled = False

        ' 既に明細にあるコード
        For intI As Integer = 0 To intStart - 1
            lstJan.Add(CLng(Val(CStr(mrsMEISAI(intI, "JAN").Value))))
        Next

        ' 配列は 明細行 + 入力行 まで確保 (配列は +1)
        intMax = Math.Min(gintMAX伝票行, intStart + glstJan.Count) + 1
        ' Example: with gintMAX伝票行 = 100, 95 rows and 10 queued codes, intMax = Min(100, 105) + 1
        ' = 101. Length is the upper bound plus one, so the arrays grow only when index intMax is
        ' missing, and both arrays stay the same size.
        If gudtMeisai.Length <= intMax Then
            ReDim Preserve gudtMeisai(intMax)
            ReDim Preserve gudtEtc(intMax)
        End If

        ' With the grid disabled, mrsMEISAI_LeaveCell cancels cell moves while rows are written by
        ' code.
        mrsMEISAI.Enabled = False
        ' The loop stops when the queue is used up or the row limit is reached. intCnt counts
        ' every consumed code, rejects included, while intRow advances only on success. In the
        ' example above, five codes fill rows 95–99 and the loop ends with intRow = 100.
        Do While intCnt < glstJan.Count AndAlso intRow < gintMAX伝票行
            lngJAN = glstJan(intCnt)
            intCnt += 1
            If lstJan.Contains(lngJAN) Then
                strMsg = "既に入力されています"
            Else
                ' 入力時と同じ商品読込 (書込む行が必要)
                gudtMeisai(intRow + 1) = Nothing
                gudtEtc(intRow + 1) = Nothing
                ' The grid must already have the row before fncCell_JAN writes to it. A rejected
                ' code's row is reused by the next code, because intRow does not advance.
                mrsMEISAI.MaxMRows = intRow + 1
                strMsg = fncCell_JAN(intRow, lngJAN)
            End If
            ' An empty message means the code was accepted; any other message, including the
            ' duplicate message above, sends the code and its cause to glstSameJan.
            If strMsg = "" Then
                subSet_EtcInfo(intRow + 1)
                lstJan.Add(lngJAN)
                intRow += 1
            Else
                glstSameJan.Add(New ErrJan With {.Cause = strMsg, .Jan = lngJAN})
            End If
        Loop
        ' 入力行は空にする
        gudtMeisai(intRow + 1) = Nothing
        gudtEtc(intRow + 1) = Nothing
        ' Only consumed codes leave the queue; in the example five remain, and lblCount shows 残り 5
        ' 件.
        glstJan.RemoveRange(0, intCnt)

        ' Passes the number of rows added and the index of the first new row.
        sub表示MrsGrid(intRow - intStart, intStart)

        ' 入りきらないコードは F12 登録後に次の明細として表示する
        lblCount.Text = "残り " & glstJan.Count.ToString("#,##0") & " 件"
        lblCount.Visible = (0 < glstJan.Count)
        Me.Cursor = Cursors.Default

        If 0 < glstSameJan.Count Then
            Using frmErr As New frmErrList(Me)
                frmErr.ShowDialog(Me)
            End Using
            ' Cleared after showing, so the next call lists only its own rejected codes.
            glstSameJan.Clear()
        End If
        Me.ActiveControl = mrsMEISAI

    End Sub
#End Region

#Region "商品マスターの情報を明細付加情報にセット        subSet_EtcInfo"
    ''' <summary>
    ''' 読込んだ商品 (gobjSYOHN.mudtSYOHN(0)) を gudtEtc(intIdx) にセット
    ''' </summary>
    Private Sub subSet_EtcInfo(ByVal intIdx As Integer)
        ' Reads whatever product sits in slot 0 of gobjSYOHN, so it must follow a successful
        ' product read, as it does in both callers here.
        Dim udt As clsSYOHN.mclsSYOHN.Data = gobjSYOHN.mudtSYOHN(0)

        gudtEtc(intIdx) = New EtcInfo With {.strJAN_NM = udt.mstrNM, .intBumon = udt.mintBUMON, _
            .intTax = udt.EffectiveUriTax, .decDKIN_SYOHN = udt.mdecDKIN, .decUKIN_SYOHN = udt.mdecUKIN, _
            .decDKINS_SYOHN = udt.mdecDKINS, .decUKINS_SYOHN = udt.mdecUKINS, .decTEIKA_SYOHN = udt.mdecTEIKA, _
            .decUKINS_K2_SYOHN = udt.mdecUKINS_K2}

    End Sub
#End Region

#Region "登録済の予約を表示        sub表示_1伝票"
    ''' <summary>
    ''' 登録済の予約を表示        sub表示_1伝票
    ''' </summary>
    ''' <remarks>fncGet_1伝票 で読込んだ明細 (gobjBAIHN.mudtM(1～gintReadMax)) を商品情報付きで表示する</remarks>
    Private Sub sub表示_1伝票()

        ' Both arrays are rebuilt with upper bound gintReadMax + 20. Index 0 stays unused, and the
        ' extra slots leave room for rows added after loading; for 30 loaded rows the bound is 50.
        gudtMeisai = New clsBAIHN.mclsBAIHN.Data_M(gintReadMax + 20) {}
        gudtEtc = New EtcInfo(gintReadMax + 20) {}

        For intI As Integer = 1 To gintReadMax
            gudtMeisai(intI) = gobjBAIHN.mudtM(intI)
            ' Slot 0 of the product object is reset and keyed by company, store and the row's JAN
            ' before each lookup, and subSet_EtcInfo then reads that slot.
            ReDim gobjSYOHN.mudtSYOHN(0)
            With gobjSYOHN.mudtSYOHN(0)
                .mintKAISYA = gintIni会社
                .mintTENPO = fncCheck_CInt(txtTenpo.Text)
                .mlngCD = gudtMeisai(intI).lngJAN
            End With
            If gobjSYOHN.fnc商品_get() Then
                subSet_EtcInfo(intI)
            Else
                ' 商品が無い行は税区分を表示しない
                gudtEtc(intI).strJAN_NM = gstrMsg商品未登録
                gudtEtc(intI).intTax = -1
            End If
        Next

        ' Refreshes the reservation name and date shown for the current keys before the grid is
        ' drawn with gintReadMax rows.
        fncGetDsp_TOKUBAI()
        sub表示MrsGrid(gintReadMax)

        ' 新規と同じ操作 (F12 で変更を登録)
        ReShowFuncBtn("35679C")
        txtTenpo.Enabled = False : cboTenpo.Enabled = False
        txtTOKUBAI.Enabled = False : cboTOKUBAI.Enabled = False

    End Sub
#End Region

#Region "予約名称・適用日付の表示        fncGetDsp_TOKUBAI"
    ''' <summary>
    ''' 予約名称・適用日付の表示        fncGetDsp_TOKUBAI
    ''' </summary>
    ''' <returns>True:登録あり (表示した)　False:登録なし</returns>
    ''' <remarks>画面の店舗・予約番号の BAINM_K があれば名称と適用日付 (yyyy/MM/dd) を表示する</remarks>
    Private Function fncGetDsp_TOKUBAI() As Boolean
        ' Looks up BAINM_K by company, store and reservation number using bound parameters. It
        ' returns False when there is no connection object, when no row matches, or when the query
        ' fails (the error is logged). In those cases the name and date fields keep their previous
        ' text.
        Dim strSQL As String = "select NM, STRDATE from BAINM_K where KAISYA = :KAISYA and TENPO = :TENPO and CD = :CD"

        If gobjCommDB Is Nothing Then Return False

        Try
            Using cmdTmp As System.Data.OracleClient.OracleCommand = gobjCommDB.mcnnMate.CreateCommand
                cmdTmp.CommandText = strSQL
                cmdTmp.Parameters.AddWithValue(":KAISYA", gintIni会社)
                cmdTmp.Parameters.AddWithValue(":TENPO", fncCheck_CInt(txtTenpo.Text))
                cmdTmp.Parameters.AddWithValue(":CD", fncCheck_CInt(txtTOKUBAI.Text))
                Using dtrTmp As System.Data.OracleClient.OracleDataReader = cmdTmp.ExecuteReader()
                    If dtrTmp.Read() Then
                        txtTOKUBAI_NM.Text = dtrTmp.Item(0).ToString
                        ' STRDATE is read as a number and formatted with the mask 0000/00/00, so
                        ' an eight-digit yyyyMMdd value is shown as yyyy/MM/dd.
                        txtSDate.Text = Format(CInt(Val(dtrTmp.Item(1).ToString)), "0000/00/00")
                        Return True
                    End If
                End Using
            End Using
        Catch ex As Exception
            gobjCommDB.psbログ出力ERR(Application.ProductName, strSQL, ex)
        End Try

        Return False

    End Function
#End Region

#Region "マスター検索        fnc検索ByMasterGet"
    ''' <summary>
    ''' マスター検索        fnc検索ByMasterGet
    ''' </summary>
    ''' <param name="lngCtrlNo">マスター番号 (3:店舗)</param>
    ''' <param name="lbl">選択された名称を表示するラベル</param>
    ''' <returns>選択されたコード　キャンセルは -1</returns>
    Private Function fnc検索ByMasterGet(ByVal lngCtrlNo As Integer, ByVal lbl As Label) As Long

        ' Reuses the shared gFrmMs_Get dialog. mblnOutFlag is reset before showing, so a selection
        ' left over from an earlier call is not taken as this one's, and the label is written only
        ' when a selection is made.
        With gFrmMs_Get
            .mintKaisya = gintIni会社
            .mintMasterNo = lngCtrlNo
            .mblnOutFlag = False
            .ShowDialog()
            If .mblnOutFlag Then
                lbl.Text = .mstrOutNM
                Return .mlngOutCD
            End If
        End With

        Return -1

    End Function
#End Region

End Class
