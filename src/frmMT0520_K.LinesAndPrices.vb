' Edits product line rows in the mrsMEISAI MultiRow grid and keeps each row's prices consistent
' with the tax master. The grid row index maps to element row + 1 of the gudtMeisai and gudtEtc
' arrays. fncCheckSet_MrsValue takes the active cell's text and chooses a handler by cell key. A
' JAN entry loads the product through fncCell_JAN and Set_MeisaiArray. A tax number or price entry
' goes to one of the Cell_* functions, which store the value and derive the paired with-tax or
' without-tax price for the date in txtSDate. Every handler returns an empty string on success or
' a message on failure, and the display routines copy the arrays back into the grid.
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data.OracleClient
Imports GrapeCity.Win.MultiRow

Imports MyLib.ModMain
Imports MyLib.Tool

Partial Public Class frmMT0520_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks and applies the active cell's edit, returning 0 to accept it and -1 to reject it. The
    ''' cell key picks the handler. Each price and tax branch calls its handler only when the
    ''' entered value differs from what the row's array element already holds, so re-confirming an
    ''' unchanged cell does no recalculation.
    ''' </summary>
    Private Function fncCheckSet_MrsValue(ByVal sender As Object) As Integer
        ' This is only a fallback, because every path below ends in an explicit Return.
        fncCheckSet_MrsValue = -1

        ' Current MultiRow Row Index
        Dim ROW As Integer = mrsMEISAI.ActiveMRowIndex
        ' The handlers below parse this trimmed text with Val, TrimCInt or TrimCDec, after
        ' stripping the characters "/: ,".
        Dim strCELLDATA As String = Trim(mrsMEISAI.ActiveCell.Text)

        ' ﾁｪｯｸ結果を格納する変数
        Dim strRESULT As String = ""

        ' 商品構造体配列の行数が一致しない場合は繰り返し構造体配列を追加する
        If gudtMeisai.Length <= mrsMEISAI.MaxMRows Then
            ' The arrays are grown ahead of the grid, 20 elements at a time, so that element ROW +
            ' 1 always exists. For example, with MaxMRows 5 and a length of 5, the upper bound
            ' becomes 25, giving a length of 26. Preserve keeps the rows already entered.
            ReDim Preserve gudtMeisai(mrsMEISAI.MaxMRows + 20)
            ReDim Preserve gudtEtc(mrsMEISAI.MaxMRows + 20)
        End If
        Select Case mrsMEISAI.ActiveCellKey
            ' A JAN entry passes through four steps in order: the tool check, the unchanged test,
            ' the duplicate test within the slip, and then the product load. The load runs only if
            ' all three earlier steps pass.
            Case "JAN"
                ' A zero on the last row is the empty trailing input row, so it is accepted
                ' without a product lookup.
                If (strCELLDATA = "0" AndAlso ROW + 1 = mrsMEISAI.MaxMRows) Then
                    '明細が１行、右側にデータが無い場合はチェックOK
                    Return 0
                End If
                'Cancelフラグ
                If Not fncCheckJAN_Tool(strCELLDATA, mblnChk_Cancel) Then Return -1

                ' The entered code equals the stored code, so nothing is reloaded and the row's
                ' prices are left as they are.
                If gudtMeisai(ROW + 1).lngJAN = CLng(Val(strCELLDATA)) Then     '入力無し
                    Return 0
                End If

                '2013.7.1 伝票内重複チェック
                If (fncCheck_RedundantJan(ROW, CLng(Val(strCELLDATA))) >= 0) Then '同じコードをみつけた場合
                    ' fncCheck_RedundantJan has already shown its own message, which is why this
                    ' returns without reaching the common message at the end.
                    Return -1
                End If

                'Cellの関連処理
                strRESULT = fncCell_JAN(ROW, CLng(Val(strCELLDATA)))
                If strRESULT = "" Then
                    ' After a successful load on the last row, one blank row is appended, but only
                    ' while ROW is at most gintMAX伝票行. This caps how many lines a slip can hold.
                    If (ROW + 1 = mrsMEISAI.MaxMRows) And (ROW <= gintMAX伝票行) Then
                        mrsMEISAI.MaxMRows += 1
                    End If
                End If
            Case "TAXNO_D"  '原価部門　19.02.27 Add
                ' Cell_TAXNO_D recomputes the with-tax cost from the new tax number.
                If (gudtMeisai(ROW + 1).intTAXNO_D <> TrimCInt(strCELLDATA, "/: ,")) Then
                    strRESULT = Cell_TAXNO_D(ROW, TrimCInt(strCELLDATA, "/: ,"))
                End If
                ' An error is ignored when the row has no product (JAN 0), so tax numbers on an
                ' empty row do not block the user. The same rule applies to the TAXNO and TAXNO2
                ' branches.
                If strRESULT <> "" And gudtMeisai(ROW + 1).lngJAN = 0 Then
                    Return 0
                End If
            Case "TAXNO"  '売価部門 19.02.27 Add
                If (gudtMeisai(ROW + 1).intTAXNO <> TrimCInt(strCELLDATA, "/: ,")) Then
                    strRESULT = Cell_TAXNO(ROW, TrimCInt(strCELLDATA, "/: ,"))
                End If
                If strRESULT <> "" And gudtMeisai(ROW + 1).lngJAN = 0 Then
                    Return 0
                End If
            Case "TAXNO2"  '割戻率適用売価部門 2021.6.7 Add
                If (gudtMeisai(ROW + 1).intTAXNO2 <> TrimCInt(strCELLDATA, "/: ,")) Then
                    ' Zero turns off the second selling tax number. It is stored directly, and
                    ' both K2 prices are cleared, with no tax master lookup.
                    If TrimCInt(strCELLDATA, "/: ,") = 0 Then
                        gudtMeisai(ROW + 1).intTAXNO2 = TrimCInt(strCELLDATA, "/: ,")
                        gudtMeisai(ROW + 1).decUKIN_K2 = 0          '税抜き金額
                        gudtMeisai(ROW + 1).decUKINS_K2 = 0         '売価金額 　
                    Else
                        strRESULT = Cell_TAXNO2(ROW, TrimCInt(strCELLDATA, "/: ,"))
                    End If
                End If
                If strRESULT <> "" And gudtMeisai(ROW + 1).lngJAN = 0 Then
                    Return 0
                End If
            Case "NEW_DKIN" '------------------------------------------------------------------
                'UPGRADE_WARNING: オブジェクト gudtMeisai((ROW + 1)).decDKIN の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                If (gudtMeisai(ROW + 1).decDKIN <> TrimCDec(strCELLDATA, "/: ,")) Then    ' 変更があるとき 
                    ' Cell_DKIN stores the new cost and derives the with-tax cost from it. The
                    ' NEW_UKIN and NEW_UKIN_K2 branches below do the same for their selling
                    ' prices.
                    strRESULT = Cell_DKIN(ROW, TrimCDec(strCELLDATA, "/: ,"))  ' Cell 再セット処理
                End If

            Case "NEW_UKIN" '------------------------------------------------------------------
                'UPGRADE_WARNING: オブジェクト gudtMeisai((ROW + 1)).decUKIN の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                If (gudtMeisai(ROW + 1).decUKIN <> TrimCDec(strCELLDATA, "/: ,")) Then    ' 変更があるとき 
                    strRESULT = Cell_UKIN(ROW, TrimCDec(strCELLDATA, "/: ,"))  ' Cell 再セット処理
                End If

            Case "NEW_UKIN_K2" '------------------------------------------------------------------
                'UPGRADE_WARNING: オブジェクト gudtMeisai((ROW + 1)).decUKIN の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                If (gudtMeisai(ROW + 1).decUKIN_K2 <> TrimCDec(strCELLDATA, "/: ,")) Then    ' 変更があるとき 
                    strRESULT = Cell_UKIN_K2(ROW, TrimCDec(strCELLDATA, "/: ,"))  ' Cell 再セット処理
                End If

            Case "NEW_UKINS" '------------------------------------------------------------------
                'UPGRADE_WARNING: オブジェクト gudtMeisai((ROW + 1)).decUKINS の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                If (gudtMeisai(ROW + 1).decUKINS <> TrimCDec(strCELLDATA, "/: ,")) Then   ' 変更があるとき 
                    'UPGRADE_WARNING: オブジェクト gudtMeisai((ROW + 1)).decUKINS の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                    gudtMeisai(ROW + 1).decUKINS = TrimCDec(strCELLDATA, "/: ,")
                    ' 2018.02.27 インボイス対応 Start
                    If gudtMeisai(ROW + 1).decUKIN = 0 Then
                        ' The with-tax price is always stored. The without-tax price is derived
                        ' back from it only when the row has no without-tax price yet (decUKIN =
                        ' 0). Otherwise the existing without-tax price is kept unchanged.
                        ' NEW_UKINS_K2 follows the same rule.
                        strRESULT = Cell_UKINS(ROW, TrimCDec(strCELLDATA, "/: ,"))  ' Cell 再セット処理
                    End If
                    '2018.02.27 インボイス対応 End
                End If
            Case "NEW_UKINS_K2" '------------------------------------------------------------------
                'UPGRADE_WARNING: オブジェクト gudtMeisai((ROW + 1)).decUKINS の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                If (gudtMeisai(ROW + 1).decUKINS_K2 <> TrimCDec(strCELLDATA, "/: ,")) Then   ' 変更があるとき 
                    'UPGRADE_WARNING: オブジェクト gudtMeisai((ROW + 1)).decUKINS の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                    gudtMeisai(ROW + 1).decUKINS_K2 = TrimCDec(strCELLDATA, "/: ,")
                    ' 2018.02.27 インボイス対応 Start
                    If gudtMeisai(ROW + 1).decUKIN_K2 = 0 Then
                        strRESULT = Cell_UKINS_K2(ROW, TrimCDec(strCELLDATA, "/: ,"))  ' Cell 再セット処理
                    End If
                    '2018.02.27 インボイス対応 End
                End If
        End Select

        ' All handler failures meet here. The message is suppressed while mblnChk_Cancel is set,
        ' but the edit is still rejected.
        If strRESULT <> "" Then
            '明細の入力チェック・再セットでのエラー
            If Not mblnChk_Cancel Then
                MessageBox.Show(strRESULT, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return -1
        End If
        Return 0
    End Function
'2013.4.24 プレ検収で作成していた関数をベースに改修開始
    Private Function fncCell_JAN(ByVal intMRow As Integer, ByVal lngJAN As Long) As String
        ' Loads one product into grid row intMRow. It looks the product up by company, the store
        ' in txtTenpo and the JAN code, then fills the read-only product cells and hands off to
        ' Set_MeisaiArray to fill the row's array element.
        fncCell_JAN = ""
        ' gobjSYOHN holds exactly one lookup slot, index 0, for each call.
        ReDim gobjSYOHN.mudtSYOHN(0)
        With gobjSYOHN
            .mudtSYOHN(0).mintKAISYA = gintIni会社
            .mudtSYOHN(0).mintTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtSYOHN(0).mlngCD = lngJAN
            ' 表示中の行Index で商品マスター検索
            If Not gobjSYOHN.fnc商品_get() Or _
               0 < .mudtSYOHN(0).mintDELDATE Then
                ' The product is treated as unregistered either when the lookup fails or when it
                ' carries a positive delete date.
                Return gstrMsg商品未登録
            End If
            mrsMEISAI(intMRow, "JAN_NM").Value = .mudtSYOHN(0).mstrNM
            mrsMEISAI(intMRow, "BUMON").Value = .mudtSYOHN(0).mintBUMON
            mrsMEISAI(intMRow, "TEIKA").Value = .mudtSYOHN(0).mdecTEIKA
            mrsMEISAI(intMRow, "DKIN").Value = .mudtSYOHN(0).mdecDKIN
            mrsMEISAI(intMRow, "UKIN").Value = .mudtSYOHN(0).mdecUKIN
            mrsMEISAI(intMRow, "UKINS").Value = .mudtSYOHN(0).mdecUKINS
            mrsMEISAI(intMRow, "UKINS_K2").Value = .mudtSYOHN(0).mdecUKINS_K2
            ' The sales tax kind maps 0 to exclusive, 1 to inclusive and 2 to non-taxable. Any
            ' other value stops the load before the array is touched, although the product cells
            ' above are already written.
            Select Case .mudtSYOHN(0).EffectiveUriTax '.mintTKBN
                Case 0
                    mrsMEISAI(intMRow, "URITAX").Value = "外税"
                Case 1
                    'UPGRADE_WARNING: オブジェクト mrsMEISAI() の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                    mrsMEISAI(intMRow, "URITAX").Value = "内税"
                Case 2
                    'UPGRADE_WARNING: オブジェクト mrsMEISAI() の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                    mrsMEISAI(intMRow, "URITAX").Value = "非課税"
                Case Else
                    Return (gstrMsg税区分不正)
            End Select
            ' 共通商品ﾘｰﾄﾞからMeisaiArrayまでの共通部分
            Return Set_MeisaiArray(intMRow, .mudtSYOHN(0))
        End With

    End Function
    ''' <summary>
    ''' Sets the cost tax number for the row and recomputes the with-tax cost decDKINS from decDKIN
    ''' at that tax number's rate. The tax number is stored only when the tax master has an entry
    ''' for it.
    ''' </summary>
    Private Function Cell_TAXNO_D(ByVal intMRow As Integer, ByVal intTaxNo As Integer) As String '2019.02.26　Add　原価部門マスター対応
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo = Nothing
        Cell_TAXNO_D = ""
        intBaseMRow = intMRow + 1             '配列の既定は +1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            ' The rate is looked up for the date in txtSDate, so the same tax number can yield a
            ' different rate for another start date.
            udtTAXMF = gobjTaxmf.GetTaxInfo(intTaxNo, intDay)
            If udtTAXMF IsNot Nothing Then
                With gudtMeisai(intBaseMRow)
                    ' The tax number is stored before the tax kind is checked, so an invalid tax
                    ' kind still leaves the new number in place and reports the error.
                    .intTAXNO_D = intTaxNo
                    Select Case gudtEtc(intMRow + 1).intTax '.intTKBN
                        Case 0, 1 '内税、外税
                            .decDKINS = gobj共通TAX.GetPriceWithTax(.decDKIN, udtTAXMF.RITU, 0, gint端数処理)
                        ' For a non-taxable row the with-tax cost is left unchanged.
                        Case 2 '非課税
                        Case Else
                            Cell_TAXNO_D = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                    End Select
                End With
            Else
                ' On this path the row keeps its old tax number and prices.
                Cell_TAXNO_D = "税マスターに登録がありません"
            End If
        End With
    End Function
    ''' <summary>
    ''' Sets the first selling tax number and recomputes decUKINS from decUKIN. It follows the same
    ''' rules as Cell_TAXNO_D.
    ''' </summary>
    Private Function Cell_TAXNO(ByVal intMRow As Integer, ByVal intTaxNo As Integer) As String
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo = Nothing
        Cell_TAXNO = ""
        intBaseMRow = intMRow + 1             '配列の既定は +1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            udtTAXMF = gobjTaxmf.GetTaxInfo(intTaxNo, intDay)
            If udtTAXMF IsNot Nothing Then
                With gudtMeisai(intBaseMRow)
                    .intTAXNO = intTaxNo
                    Select Case gudtEtc(intMRow + 1).intTax '.intTKBN
                        Case 0, 1 '内税、外税
                            .decUKINS = gobj共通TAX.GetPriceWithTax(.decUKIN, udtTAXMF.RITU, 0, gint端数処理)
                        Case 2 '非課税
                        Case Else
                            Cell_TAXNO = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                    End Select
                End With
            Else
                Cell_TAXNO = "税マスターに登録がありません"
            End If
        End With
    End Function
    ''' <summary>
    ''' Sets the second selling tax number and recomputes decUKINS_K2 from decUKIN_K2. It follows
    ''' the same rules as Cell_TAXNO_D.
    ''' </summary>
    Private Function Cell_TAXNO2(ByVal intMRow As Integer, ByVal intTaxNo As Integer) As String '割戻率適用売価部門 2021.6.7 Add
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo = Nothing
        Cell_TAXNO2 = ""
        intBaseMRow = intMRow + 1             '配列の既定は +1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            udtTAXMF = gobjTaxmf.GetTaxInfo(intTaxNo, intDay)
            If udtTAXMF IsNot Nothing Then
                With gudtMeisai(intBaseMRow)
                    .intTAXNO2 = intTaxNo
                    Select Case gudtEtc(intMRow + 1).intTax '.intTKBN
                        Case 0, 1 '内税、外税
                            .decUKINS_K2 = gobj共通TAX.GetPriceWithTax(.decUKIN_K2, udtTAXMF.RITU, 0, gint端数処理)
                        Case 2 '非課税
                        Case Else
                            Cell_TAXNO2 = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                    End Select
                End With
            Else
                Cell_TAXNO2 = "税マスターに登録がありません"
            End If
        End With
    End Function
    ''' <summary>
    ''' Stores a new without-tax cost and derives the with-tax cost. It uses the row's stored cost
    ''' tax number, so that number must already be set.
    ''' </summary>
    Private Function Cell_DKIN(ByVal intMRow As Integer, ByVal decDKIN As Decimal) As String
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo
        Cell_DKIN = ""
        intBaseMRow = intMRow + 1          '配列の既定は +1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            With gudtMeisai(intBaseMRow)
                .decDKIN = decDKIN
                'UPGRADE_WARNING: オブジェクト gudtEtc((intBaseMRow)).intTax の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                Select Case gudtEtc(intBaseMRow).intTax '.intTKBN
                    Case 0, 1 '内税、外税
                        ' For a taxable row, the rate comes from the row's cost tax number and the
                        ' date in txtSDate.
                        udtTAXMF = gobjTaxmf.GetTaxInfo(.intTAXNO_D, intDay)
                        If udtTAXMF IsNot Nothing Then
                            .decDKINS = gobj共通TAX.GetPriceWithTax(decDKIN, udtTAXMF.RITU, 0, gint端数処理)
                        Else
                            'UPGRADE_WARNING: オブジェクト gudtMeisai((intBaseMRow)).intTAXNO_D の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                            Cell_DKIN = "原価の税マスター情報なし TaxNo_D=" & gudtMeisai(intBaseMRow).intTAXNO_D
                            ' The new cost is already stored at this point, but decDKINS keeps its
                            ' old value.
                            Exit Function
                        End If
                    Case 2 '非課税
                        ' A non-taxable row carries the same cost with and without tax.
                        .decDKINS = decDKIN
                    Case Else
                        Cell_DKIN = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                End Select
            End With
        End With

    End Function
    ''' <summary>
    ''' Stores a new without-tax selling price and derives decUKINS. Set_MeisaiArray also calls it
    ''' to fill the with-tax price of a freshly loaded product.
    ''' </summary>
    Private Function Cell_UKIN(ByVal intMRow As Integer, ByVal decUKIN As Decimal) As String
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo
        Cell_UKIN = ""
        intBaseMRow = intMRow + 1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            With gudtMeisai(intBaseMRow)
                .decUKIN = decUKIN
                'UPGRADE_WARNING: オブジェクト gudtEtc((intMRow + 1)).intTax の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                Select Case gudtEtc(intMRow + 1).intTax '.intTKBN
                    Case 0, 1 '内税、外税
                        udtTAXMF = gobjTaxmf.GetTaxInfo(.intTAXNO, intDay)
                        If udtTAXMF IsNot Nothing Then
                            ' .decUKIN was set from the parameter just above, so this is the same
                            ' value passed in.
                            .decUKINS = gobj共通TAX.GetPriceWithTax(.decUKIN, udtTAXMF.RITU, 0, gint端数処理)
                        Else
                            'UPGRADE_WARNING: オブジェクト gudtMeisai((intBaseMRow)).intTAXNO の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                            Cell_UKIN = "売価の税マスター情報なし TaxNo=" & gudtMeisai(intBaseMRow).intTAXNO
                            ' The new price is already stored at this point, but decUKINS keeps
                            ' its old value.
                            Exit Function
                        End If
                    'UPGRADE_WARNING: オブジェクト gudtEtc((intBaseMRow)).intTax の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                    Case 2 '非課税
                        'UPGRADE_WARNING: オブジェクト gudtMeisai((intBaseMRow)).decUKINS の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                        'UPGRADE_WARNING: オブジェクト gudtMeisai((intBaseMRow)).decUKIN の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                        .decUKINS = .decUKIN
                    Case Else
                        Cell_UKIN = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                End Select
            End With
        End With

    End Function
    ''' <summary>
    ''' This is the second-price counterpart of Cell_UKIN. It stores decUKIN_K2 and derives
    ''' decUKINS_K2 with the rate of intTAXNO2.
    ''' </summary>
    Private Function Cell_UKIN_K2(ByVal intMRow As Integer, ByVal decUKIN As Decimal) As String
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo
        Cell_UKIN_K2 = ""
        intBaseMRow = intMRow + 1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            With gudtMeisai(intBaseMRow)
                .decUKIN_K2 = decUKIN '2021.6.7 Add
                Select Case gudtEtc(intMRow + 1).intTax '.intTKBN
                    Case 0, 1 '内税、外税
                        udtTAXMF = gobjTaxmf.GetTaxInfo(.intTAXNO2, intDay) '2021.6.7 Mod
                        If udtTAXMF IsNot Nothing Then
                            .decUKINS_K2 = gobj共通TAX.GetPriceWithTax(.decUKIN_K2, udtTAXMF.RITU, 0, gint端数処理) '2021.6.7 Mod
                        Else
                            'UPGRADE_WARNING: オブジェクト gudtMeisai((intBaseMRow)).intTAXNO の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                            Cell_UKIN_K2 = "売価の税マスター情報なし TaxNo2=" & gudtMeisai(intBaseMRow).intTAXNO2
                            Exit Function
                        End If
                    'UPGRADE_WARNING: オブジェクト gudtEtc((intBaseMRow)).intTax の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                    Case 2 '非課税
                        'UPGRADE_WARNING: オブジェクト gudtMeisai((intBaseMRow)).decUKINS の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                        'UPGRADE_WARNING: オブジェクト gudtMeisai((intBaseMRow)).decUKIN の既定プロパティを解決できませんでした。詳しくは 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
                        .decUKINS_K2 = .decUKIN_K2
                    Case Else
                        Cell_UKIN_K2 = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                End Select
            End With
        End With

    End Function
    ''' <summary>
    ''' Works in the reverse direction to Cell_UKIN. It stores the with-tax selling price and
    ''' derives the without-tax price from it with GetPriceWithoutTax.
    ''' </summary>
    Private Function Cell_UKINS(ByVal intMRow As Integer, ByVal decUKINS As Decimal) As String
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo
        Cell_UKINS = ""
        intBaseMRow = intMRow + 1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            With gudtMeisai(intBaseMRow)
                .decUKINS = decUKINS
                Select Case gudtEtc(intMRow + 1).intTax
                    Case 0, 1 '内税、外税
                        udtTAXMF = gobjTaxmf.GetTaxInfo(.intTAXNO, intDay)
                        If udtTAXMF IsNot Nothing Then
                            ' The same tax number and date are used as in Cell_UKIN, so the two
                            ' functions convert in opposite directions at one rate.
                            .decUKIN = gobj共通TAX.GetPriceWithoutTax(.decUKINS, udtTAXMF.RITU, 0, gint端数処理)
                        Else
                            Cell_UKINS = "売価の税マスター情報なし TaxNo=" & gudtMeisai(intBaseMRow).intTAXNO
                            Exit Function
                        End If
                    Case 2 '非課税
                        ' A non-taxable row carries the same price with and without tax.
                        .decUKIN = .decUKINS
                    Case Else
                        Cell_UKINS = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                End Select
            End With
        End With
    End Function
    ''' <summary>
    ''' This is the second-price counterpart of Cell_UKINS. It derives decUKIN_K2 from decUKINS_K2
    ''' with the rate of intTAXNO2.
    ''' </summary>
    Private Function Cell_UKINS_K2(ByVal intMRow As Integer, ByVal decUKINS As Decimal) As String
        Dim intBaseMRow As Integer
        Dim intDay As Integer
        Dim udtTAXMF As clsTAXMF.TaxInfo
        Cell_UKINS_K2 = ""
        intBaseMRow = intMRow + 1
        With Me
            intDay = fncCheck_CInt(txtSDate.Text)
            With gudtMeisai(intBaseMRow)
                .decUKINS_K2 = decUKINS '2021.6.7 Add
                Select Case gudtEtc(intMRow + 1).intTax
                    Case 0, 1 '内税、外税
                        udtTAXMF = gobjTaxmf.GetTaxInfo(.intTAXNO2, intDay) '2021.6.7 Mod
                        If udtTAXMF IsNot Nothing Then
                            .decUKIN_K2 = gobj共通TAX.GetPriceWithoutTax(.decUKINS_K2, udtTAXMF.RITU, 0, gint端数処理) '2021.6.7 Mod
                        Else
                            Cell_UKINS_K2 = "売価の税マスター情報なし TaxNo2=" & gudtMeisai(intBaseMRow).intTAXNO2
                            Exit Function
                        End If
                    Case 2 '非課税
                        .decUKIN_K2 = .decUKINS_K2
                    Case Else
                        Cell_UKINS_K2 = "税区分データが不正です。  TAXKUBN = " & gudtEtc(intBaseMRow).intTax.ToString
                End Select
            End With
        End With
    End Function

    ''' <summary>
    ''' Copies a loaded product into the row's array element. It does not copy the product's
    ''' with-tax selling price; it recomputes that value through Cell_UKIN.
    ''' </summary>
    Private Function Set_MeisaiArray(ByVal intMRow As Integer, ByVal udtSYOHN As clsSYOHN.mclsSYOHN.Data) As String
        ' 商品読込時、Cell_UKINを呼んではいけない →計算のループが起こる
        ' Cell再セット時は 入力データをCell_xxxx で処理した後、ここで格納処理をする

        Dim Meisai_No As Integer
        ' This holds the starting value for the second selling price.
        Dim decUKIN_K2 As Decimal
        '商品データの売上区分割戻率適用売価(2021.6.7 Add)
        Set_MeisaiArray = ""
        ' This must be set before Cell_UKIN below, because Cell_UKIN chooses its calculation from
        ' this tax kind.
        gudtEtc(intMRow + 1).intTax = udtSYOHN.EffectiveUriTax
        ' Ｍeisaiの配列番号 = intMRow + 1
        Meisai_No = intMRow + 1              ' Meisai = 0 スタート
        ' 伝票[1-indexed] = 商品[0-indexed] + 1
        With gudtMeisai(Meisai_No)
            ' Grid row intMRow fills array element intMRow + 1. For example, grid row 0 fills
            ' gudtMeisai(1).
            .lngJAN = udtSYOHN.mlngCD                    ' JAN
            .intSTRDATE = fncCheck_CInt(txtSDate.Text)      ' 開始日
            .decDKIN = udtSYOHN.mdecDKIN
            .decDKINS = udtSYOHN.mdecDKINS
            .decUKIN = udtSYOHN.mdecUKIN
            ' The K2 prices of the row's previous product are not carried over to this one.
            .decUKIN_K2 = 0
            .decUKINS_K2 = 0
            '2021.6.7 Add
            .intTAXNO = udtSYOHN.EffectiveTaxNo1
            .intTAXNO2 = udtSYOHN.EffectiveTaxNo2
            .intTAXNO_D = udtSYOHN.EffectiveTaxNoD
            ' The first error ends the load. In that case the second price is not filled, and the
            ' error is returned to fncCell_JAN.
            Set_MeisaiArray = Cell_UKIN(intMRow, .decUKIN)
            ' With no second tax number, both K2 prices stay at 0.
            If .intTAXNO2 > 0 And Set_MeisaiArray = "" Then
                decUKIN_K2 = .decUKIN_K2
                ' The K2 price was zeroed above, so this fallback always applies. The second price
                ' therefore starts equal to decUKIN and is taxed at the second tax number's rate.
                If decUKIN_K2 = 0 Then decUKIN_K2 = .decUKIN
                Set_MeisaiArray = Cell_UKIN_K2(intMRow, decUKIN_K2)
            End If
        End With

    End Function

    ''' <summary>
    ''' Writes the array element's tax numbers and prices into the editable cells of grid row
    ''' intMRow, reading from element intMRow + 1.
    ''' </summary>
    Private Sub sub表示MeisaiArray(ByVal intMRow As Integer)
        '共通商品ﾘｰﾄﾞから明細への転記

        Dim intBaseMRow As Integer

        intBaseMRow = intMRow + 1
        '基本項目

        mrsMEISAI(intMRow, "TAXNO_D").Value = gudtMeisai(intBaseMRow).intTAXNO_D    '原価部門　19.02.27 Add
        mrsMEISAI(intMRow, "TAXNO").Value = gudtMeisai(intBaseMRow).intTAXNO    '部門 19.02.27 Add
        mrsMEISAI(intMRow, "TAXNO2").Value = gudtMeisai(intBaseMRow).intTAXNO2  '2021.6.7 Add
        mrsMEISAI(intMRow, "NEW_DKIN").Value = gudtMeisai(intBaseMRow).decDKIN  '原価単価 ' #### 2020/02/26 Add 一覧に原価単価を追加するにあたり必要な処理を追加
        mrsMEISAI(intMRow, "NEW_UKIN").Value = gudtMeisai(intBaseMRow).decUKIN  '売上単価
        mrsMEISAI(intMRow, "NEW_UKINS").Value = gudtMeisai(intBaseMRow).decUKINS  '売上単価（税込）
        mrsMEISAI(intMRow, "NEW_UKIN_K2").Value = gudtMeisai(intBaseMRow).decUKIN_K2  '売上単価　2021.6.7 Add
        mrsMEISAI(intMRow, "NEW_UKINS_K2").Value = gudtMeisai(intBaseMRow).decUKINS_K2  '売上単価（税込）　2021.6.7 Add
    End Sub

    ' ### 2020/02/26 Add Start
    Private Sub sub表示MrsGrid(ByVal intReadMax As Integer, Optional ByVal intStartMRow As Integer = 0)
        ' Rebuilds the grid from the arrays, starting at row intStartMRow.
        Dim intBaseMRow As Integer
        ' The grid is disabled while the rows are written, so it takes no user input until filling
        ' ends.
        mrsMEISAI.Enabled = False '2020/03/09 追加
        ' One row beyond those read is added. For example, intReadMax 3 with a start of 0 gives
        ' MaxMRows 4, so rows 0 to 3 are filled from elements 1 to 4.
        mrsMEISAI.MaxMRows = intStartMRow + intReadMax + 1
        For intMRowCnt As Integer = intStartMRow To mrsMEISAI.MaxMRows - 1
            intBaseMRow = intMRowCnt + 1
            mrsMEISAI(intMRowCnt, "chkDelete").Value = gudtMeisai(intBaseMRow).intchkDelete
            mrsMEISAI(intMRowCnt, "JAN").Value = gudtMeisai(intBaseMRow).lngJAN
            ' The tax numbers and edited prices come from gudtMeisai. The product reference values
            ' below come from gudtEtc.
            Call sub表示MeisaiArray(intMRowCnt)
            With gudtEtc(intBaseMRow)
                mrsMEISAI(intMRowCnt, "JAN_NM").Value = .strJAN_NM
                mrsMEISAI(intMRowCnt, "BUMON").Value = .intBumon
                mrsMEISAI(intMRowCnt, "DKIN").Value = .decDKIN_SYOHN
                mrsMEISAI(intMRowCnt, "UKIN").Value = .decUKIN_SYOHN
                mrsMEISAI(intMRowCnt, "UKINS").Value = .decUKINS_SYOHN
                mrsMEISAI(intMRowCnt, "UKINS_K2").Value = .decUKINS_K2_SYOHN '2021.6.7 Add
                mrsMEISAI(intMRowCnt, "TEIKA").Value = .decTEIKA_SYOHN '2021.6.7 Add
                ' A tax kind outside 0 to 2 leaves the URITAX cell with whatever it showed before.
                Select Case .intTax '.intTKBN
                    Case 0
                        mrsMEISAI(intMRowCnt, "URITAX").Value = "外税"
                    Case 1
                        mrsMEISAI(intMRowCnt, "URITAX").Value = "内税"
                    Case 2
                        mrsMEISAI(intMRowCnt, "URITAX").Value = "非課税"
                End Select
            End With
        Next intMRowCnt
        mrsMEISAI.Enabled = True '2020/03/09 追加

    End Sub
    ' ### 2020/02/26 End
    Private Function fncCheck_RedundantJan(ByVal intCheckMRow As Integer, ByVal lngCheckJAN As Long) As Integer

        '********************************************************************************
        '機能：同じコードを１つの伝票内で重複して入力されていないかチェック
        '引数：Byval intCheckMrow    :IN チェックしたコードがある行番号
        '      ByVal lngCheckJAN as LONG    :IN チェックしたJANコード
        '戻値：同じコードが見つかった場合は   :  重複している行番号
        '      みつからなかった場合は     :    -1:
        '機能説明
        'intCheckMrowが負の場合は全件チェックする
        '-1以外の場合は該当行のみチェックする
        '***在庫/原価仕入同時開始・修正***************************************************
        Dim intBase As Integer
        Dim intCheck As Integer
        Dim intFrom As Integer
        Dim intTo As Integer
        Dim lngJAN As Long
        Dim strTEXT As String = ""
        ' A non-negative row checks only that row. A negative row checks every row in the grid.
        intFrom = intCheckMRow
        intTo = intCheckMRow
        If intCheckMRow < 0 Then '全件チェック
            intFrom = 0
            intTo = mrsMEISAI.MaxMRows - 1
        End If
        For intBase = intFrom To intTo
            lngJAN = CLng(mrsMEISAI(intBase, "JAN").Value)
            ' A non-negative code replaces the grid value, so a newly typed code is compared
            ' before it is written to the row's cell.
            If lngCheckJAN >= 0 Then
                lngJAN = lngCheckJAN
            End If
            ' Each other row is compared, including rows above the checked row. Rows whose delete
            ' box is set are never counted as duplicates.
            For intCheck = 0 To mrsMEISAI.MaxMRows - 1
                '重複キーのチェック
                If (intBase <> intCheck) AndAlso (lngJAN = CLng(mrsMEISAI(intCheck, "JAN").Value)) AndAlso
                     (CInt(mrsMEISAI(intCheck, "chkDelete").Value) = 0) Then
                    ' Row numbers are shown counting from 1. For example, a duplicate between grid
                    ' rows 0 and 2 is reported as rows 1 and 3, and the function returns 2.
                    strTEXT = String.Format("{0}行目と {1}行目の" & mXml画面定義.XmlSYOHN & "コードが同じです", intBase + 1, intCheck + 1)
                    ' A full check always shows the message. A single-row check shows it only when
                    ' the cancel flag is off.
                    If Not mblnChk_Cancel Or intCheckMRow < 0 Then
                        MessageBox.Show(strTEXT, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    ' Only the first duplicate found is reported.
                    Return intCheck
                End If
            Next
        Next
        Return -1
        '***在庫/原価仕入同時終了・修正***************************************************
    End Function
    ''' <summary>
    ''' Stamps the start date from txtSDate into every row's array element, elements 1 to MaxMRows,
    ''' so that all lines carry the current start date.
    ''' </summary>
    Private Sub subSet_HeddaData()
        Dim intBaseMRow As Integer

        intBaseMRow = 0
        For intMRow As Integer = 0 To mrsMEISAI.MaxMRows - 1

            ' Ｍeisaiの配列番号 = intMRow + 1
            intBaseMRow = intMRow + 1              ' Meisai = 0 スタート
            ' 伝票[1-indexed] = 商品[0-indexed] + 1
            With gudtMeisai(intBaseMRow)
                .intSTRDATE = fncCheck_CInt(txtSDate.Text)      ' 開始日
            End With
        Next
    End Sub
    ''' <summary>
    ''' Reads one slip for the company, the store in txtTenpo and the code in txtTOKUBAI. It returns
    ''' the result of FncData_Get and passes the count of lines read back through intReadMax, which
    ''' is set whether or not the read succeeds.
    ''' </summary>
    Private Function fncGet_1伝票(ByRef intReadMax As Integer) As Boolean
        fncGet_1伝票 = False
        With gobjBAIHN
            .mintKaisya = gintIni会社         '#### 2018/07/05 追加
            .mintTenpo = fncCheck_CInt(txtTenpo.Text)
            .mintCd = fncCheck_CInt(txtTOKUBAI.Text)
        End With
        '↓追加　2020/03/01
        fncGet_1伝票 = gobjBAIHN.FncData_Get()
        '↑追加 2020/03/01
        intReadMax = gobjBAIHN.mintM_Raed_Max
    End Function

End Class
