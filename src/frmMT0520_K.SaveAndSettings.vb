' Registers a price-change reservation for chosen stores, and holds the helper routines that feed
' and configure that screen. The run first checks the detail grid and header, then has a child
' dialog pick the target stores. If the reservation number is zero it assigns the next one,
' upserts the reservation master for each store, deletes that number's existing detail data for
' each store, and passes the grid arrays to a shared object that inserts them. Other routines
' apply one discount rate to every new price, show or hide the twelve function buttons, read
' handheld-terminal settings and data files, and load XML screen definitions into an item array
' that then sets label and textbox visibility and tab order. Module-level arrays and objects
' (gudtMeisai, gudtEtc, glstJan, gudtMyIni, gudt項目Data) carry data between them. So
' subXml_to_項目Data must fill gudt項目Data before sub画面項目セット処理 reads it, and gudtMyIni must be loaded
' before fncToMrsfromHT sets its field widths.
Imports MyLib
Imports System.Xml
Imports System.Xml.Serialization
Imports GrapeCity.Win.MultiRow
Imports MT0520_K.modH0520MT
Imports GrapeCity.Win.ElTabelle

Partial Public Class frmMT0520_K
    Inherits System.Windows.Forms.Form

#Region "明細→追加・更新        fnc明細更新処理"
    ''' <summary>
    ''' 明細→追加・更新        fnc明細更新処理
    ''' </summary>
    ''' <returns>True:正常　　False:異常</returns>
    ''' <remarks></remarks>
    Private Function fnc実行処理(ByVal enmMode As modH0520MT.処理Mode) As Boolean
        Dim strMsg As String = ""
        Dim blnRtn As Boolean = False
        Dim intSelTenpo() As Integer
        Dim frmChild As frmH0520MT_配信
        Dim intTenpoCnt As Integer
        Dim intI As Integer

        Dim intTOKUBAI As Integer

        'SPREADのシート数
        intI = 0 'シートの位置

        ' The grid is treated as holding MaxMRows-1 detail rows, matching the count stored in
        ' mintM_udt_Max below, so a value of 1 or less means nothing to register and the run stops
        ' before any dialog or database work.
        If mrsMEISAI.MaxMRows <= 1 Then
            lblMessage.Text = "登録データがありません。"
            Return False
        End If

        'MultiRowエラーON　ならば閉じる
        If mblnFlgMrsNG = True Then
            strMsg = "正しくない入力値があります。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'ヘッダーキー項目　再チェック
        If fncCheck_HeddaKeyValue(intI) = False Then
            Return False
        End If

        ' Any non-negative result from the duplicate JAN check aborts the run; only a negative
        ' result lets it continue.
        If fncCheck_RedundantJan(-1, -1) >= 0 Then
            Return False
        End If

        '配信店舗を指定する画面を表示
        lblMessage.Text = "配信する" & mXml画面定義.XmlTENPO & "を選択して下さい。"

        ' The dialog starts from the store code currently in txtTenpo and the shared store table,
        ' and returns the chosen store codes in mlstSelTenpo.
        frmChild = New frmH0520MT_配信()
        With frmChild
            .mintInTenpo = TrimCInt(txtTenpo.Text, "/: ,")
            .mdtbInTenpo = modH0520MF_Get.gdtbTENPO
        End With
        frmChild.ShowDialog()

        ' Any result other than Yes, including closing the dialog, ends the run with nothing
        ' written.
        If frmChild.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            frmChild = Nothing
            lblMessage.Text = "" '正常に終了した時にクリア
            Return False
        End If

        '予約番号が0なら、最大予約番号+１を設定する
        If TrimCInt(txtTOKUBAI.Text, "/: ,") = 0 Then
            intTOKUBAI = GetMaxCD(TrimCInt(txtTenpo.Text, "/: ,"))
            If intTOKUBAI < 0 Then
                Return False
            Else
                txtTOKUBAI.Text = (intTOKUBAI + 1).ToString
            End If
        End If

        ' The selection is copied into an array before the dialog reference is dropped, and that
        ' same array drives all three per-store loops below.
        intTenpoCnt = frmChild.mlstSelTenpo.Count
        intSelTenpo = frmChild.mlstSelTenpo.ToArray
        frmChild = Nothing

        lblMessage.Text = "配信" & mXml画面定義.XmlTENPO & "の予約売価変更データ作成中・・・"

        ' Refresh paints the status text before the long database work begins, because the UI
        ' thread is busy until the run returns.
        Me.Refresh()

        Me.Cursor = Cursors.WaitCursor
        '-----------------------------------------------------------------------------------------------------
        '予約売価変更データの更新を行う
        '-----------------------------------------------------------------------------------------------------
        If fncUpSertTOKUBAI(intSelTenpo) = False Then
            strMsg = "予約売価変更マスターの更新で失敗しました。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            lblMessage.Text = "" '正常に終了した時にクリア
            Return False
        End If


        '-----------------------------------------------------------------------------------------------------
        '既にある予約売価変更データの削除
        '-----------------------------------------------------------------------------------------------------
        If fncDelete対象店舗Data(intSelTenpo) = False Then
            strMsg = "予約売価変更の更新で失敗しました。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            lblMessage.Text = "" '正常に終了した時にクリア
            Return False
        End If

        subSet_HeddaData() 'ヘッダー情報作成処理

        ' mintM_udt_Max is the detail row count. Example: MaxMRows 6 gives 5 entries, which is
        ' also the count reported in the success message.
        ReDim gobjBAIHN.mudtM(UBound(gudtMeisai) + 1)
        gobjBAIHN.mudtM = gudtMeisai
        gobjBAIHN.mintM_udt_Max = mrsMEISAI.MaxMRows - 1

        ' Terminal number and program ID are stamped on the inserted rows, as they are on the
        ' master rows in fncUpSertTOKUBAI.
        gobjBAIHN.mintTNMTNO = gintIni端末
        gobjBAIHN.mstrPGMID = Me.ProductName

        '-----------------------------------------------------------------------------------------------------
        '予約売価変更データの追加を行う
        '-----------------------------------------------------------------------------------------------------
        blnRtn = gobjBAIHN.FncBAIHN_Insert_Syori(intSelTenpo)

        ' The status label shows the result text in both cases; only a failure also raises a
        ' message box.
        If blnRtn = True Then
            strMsg = "予約番号:" & txtTOKUBAI.Text & " を " & _
                     "配信店舗数:" & intTenpoCnt & " に" & gobjBAIHN.mintM_udt_Max & "件 作成しました"
        Else
            strMsg = "予約番号:" & txtTOKUBAI.Text & " の登録(削除)に失敗しました。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        lblMessage.Text = strMsg

        Me.Refresh()

        Return blnRtn

    End Function
#End Region

#Region "SQLに持たせる項目をテキストファイルに出力する用に各項目をまとめる        fncMake1Line"
    ''' <summary>
    ''' SQLに持たせる項目をテキストファイルに出力する用に各項目をまとめる        fncMake1Line
    ''' </summary>
    ''' <param name="udt項目Data">フッター項目のデータ</param>
    ''' <returns>項目のデータをテキストファイルに書き込む1行</returns>
    ''' <remarks>SQLに持たせる項目をテキストファイルに出力する用に各項目をまとめて、１行の文字列を返す</remarks>
    Private Function fncMake1Line(ByVal udt項目Data As 項目) As String
        ' Joins one item definition into a comma-separated line. Numbers are zero-padded to four
        ' digits, except focus which uses five, and strNewSet is right-aligned in eight
        ' characters. Example: name 店舗, level 1, init 0, index 3, tab stop 1, focus 2, new-set "0"
        ' gives 店舗,0001,0000,0003,0001,00002,       0, followed by the two memos. Values wider
        ' than the pattern are written in full, not cut.
        Dim strWork As String

        strWork = udt項目Data.strName
        strWork &= "," & Format(udt項目Data.intLevel, "0000")
        strWork &= "," & Format(udt項目Data.intInit, "0000")
        strWork &= "," & Format(udt項目Data.intIndex, "0000")
        strWork &= "," & Format(udt項目Data.intTabStop, "0000")
        strWork &= "," & Format(udt項目Data.intFocus, "00000")
        strWork &= "," & udt項目Data.strNewSet.PadLeft(8)
        strWork &= "," & udt項目Data.strMemo1
        strWork &= "," & udt項目Data.strMemo2

        fncMake1Line = strWork

        Exit Function

    End Function
#End Region

#Region "既にある予約売価変更データの削除        fncDelete対象データ"
    ''' <summary>
    ''' 既にある予約売価変更データの削除        fncDelete対象データ
    ''' </summary>
    ''' <returns>True:正常　　False:異常</returns>
    ''' <remarks></remarks>
    Private Function fncDelete対象店舗Data(ByVal intTenpo() As Integer) As Boolean
        ' For each store the count comes first. A positive count deletes, zero skips the store,
        ' and a negative count is treated as an error. The loop stops at the first failure, so
        ' stores earlier in the array stay deleted. An empty store array skips the loop and
        ' returns True.
        Dim bln正常 As Boolean = True
        Dim intR As Integer
        Dim intCNT As Integer = 0

        ' Company and reservation number are set once; only the store key changes per pass, so
        ' FncGetCount and FncDelete_Syori both act on that company, number and store.
        gobjBAIHN.mintKaisya = gintIni会社
        gobjBAIHN.mintCd = fncCheck_CInt(txtTOKUBAI.Text)

        For intR = 0 To UBound(intTenpo)
            gobjBAIHN.mintTenpo = intTenpo(intR)

            intCNT = gobjBAIHN.FncGetCount()

            If intCNT > 0 Then 'エラーなし、データ有り
                bln正常 = gobjBAIHN.FncDelete_Syori()

                If bln正常 = False Then
                    Exit For
                End If
            ElseIf intCNT < 0 Then 'エラーあり
                bln正常 = False
                Exit For
            End If
        Next

        Return bln正常

    End Function
#End Region

#Region "予約売価変更マスターの更新        fncUpSert_BAINM"
    ''' <summary>
    ''' 予約売価変更マスターの更新        fncUpSert_BAINM
    ''' </summary>
    ''' <returns>True:正常　　False:異常</returns>
    ''' <remarks></remarks>
    Public Function fncUpSertTOKUBAI(ByVal intTenpo() As Integer) As Boolean
        ' bln正常 starts False, so an empty store array returns False, which the caller reports as a
        ' master update failure.
        Dim bln正常 As Boolean
        Dim intI As Integer

        For intI = 0 To UBound(intTenpo)
            ' Every pass rewrites all key fields and the first master slot from the header text
            ' boxes; only the store differs between the per-store upserts.
            With gobjBaiNM
                .mintKaisya = gintIni会社
                .mintTenpo = intTenpo(intI)
                .mintCd = fncCheck_CInt(txtTOKUBAI.Text)
                .mlngTANTO = glngIni担当者
                .mudtBAINM(0).mintSTRDATE = fncCheck_CInt(txtSDate.Text)
                .mudtBAINM(0).mstrNM = Trim(txtTOKUBAI_NM.Text)
                .mudtBAINM(0).mintTNMTNO = gintIni端末
                .mudtBAINM(0).mstrPGMID = Me.ProductName
            End With

            bln正常 = gobjBaiNM.fncUpSert()

            ' The first store whose upsert fails ends the loop; upserts already done for earlier
            ' stores are not touched here.
            If bln正常 = False Then
                Return False
            End If

        Next

        Return bln正常

    End Function
#End Region

#Region "値引額セット        Set値引額"
    ''' <summary>
    ''' 値引額セット        Set値引額
    ''' </summary>
    Private Sub Set値引額()
        Dim decZeikomi As Decimal
        Dim decワリビキZeikomi As Decimal
        Dim strMsg As String = ""
        Dim decSAGAKU As Decimal
        Dim strTEITO As String
        Dim str値引率 As String

        '全ての新売価行にセットするので、行は変わらない
        strTEITO = IIf(rbn定価.Checked = True, "[ 定価 ] の ", "[ 売単価 ] の ")

        str値引率 = StrConv(txt値引率.Text, VbStrConv.Wide)

        If mrsMEISAI.MaxMRows <= 1 Then
            lblMessage.Text = "登録データがありません。"
            Exit Sub
        End If

        strMsg = "全ての新売価を " & strTEITO & str値引率 & "%引き に設定します。" & vbCrLf & _
                 "                    よろしいですか ？"
        If MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ' Grid rows are zero-based while gudtEtc is read at intI+1. The base price comes from
        ' TEIKA when the list-price option is checked. Otherwise the row's tax flag picks the
        ' column, and the same flag picks the target cell below.
        For intI = 0 To mrsMEISAI.MaxMRows - 2
            ' 定価 takes the price from TEIKA. Otherwise tax flag 1 takes it from UKINS and anything
            ' else from UKIN. The new price goes to Cell_UKINS for tax flag 1 and to Cell_UKIN
            ' otherwise.
            If rbn定価.Checked Then
                decZeikomi = mrsMEISAI(intI, "TEIKA").Value
            ElseIf gudtEtc(intI + 1).intTax = 1 Then
                decZeikomi = mrsMEISAI(intI, "UKINS").Value
            Else
                decZeikomi = mrsMEISAI(intI, "UKIN").Value
            End If

            ' Example: base 1980 at rate 15 gives a discount of 1980 × 15 / 100 = 297. It is
            ' rounded to 0 decimals by the mode in gint値引端数処理, so the new price set below is 1980
            ' − 297 = 1683.
            decワリビキZeikomi = (decZeikomi * CDec(txt値引率.Text)) / 100

            With gobj共通4Out5In
                .mdecInData = decワリビキZeikomi
                .mintInType = gint値引端数処理
                .mintInKETA = 0
                .sub4Out5In()
            End With

            decSAGAKU = decZeikomi - gobj共通4Out5In.mdecOutData

            ' Cell_UKINS and Cell_UKIN return an empty string on success. Any other text stops the
            ' loop, and rows already processed keep their new prices.
            If gudtEtc(intI + 1).intTax = 1 Then
                strMsg = Cell_UKINS(intI, decSAGAKU)
            Else
                strMsg = Cell_UKIN(intI, decSAGAKU)
            End If

            If strMsg <> "" Then
                strMsg = intI.ToString & "行目 " & strMsg & vbCrLf & "     処理を中止します。 "
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit For
            End If

            ' The row's display arrays are refreshed only after its cell was set without an error
            ' message.
            Call sub表示MeisaiArray(intI)

        Next
    End Sub
#End Region

#Region "選択された処理Modeに応じたButtonのみを表示する        ReShowFuncBtn"
    ''' <summary>
    ''' 選択された処理Modeに応じたButtonのみを表示する        ReShowFuncBtn
    ''' </summary>
    ''' <param name="strShowBtn"></param>
    ''' <remarks></remarks>
    Private Sub ReShowFuncBtn(ByVal strShowBtn As String)
        ' Hides all twelve button and label pairs, then shows the pair for each character of
        ' strShowBtn. "1" to "9" map to btn01–btn09, and A/B/C in either case map to btn10–btn12.
        ' Example: "13c" shows btn01, btn03 and btn12. Other characters are ignored, repeats
        ' change nothing, and an empty string leaves every button hidden.
        Dim strHai As Char
        Dim blnVisible As Boolean = False

        btn01.Visible = blnVisible
        lbl01.Visible = blnVisible
        btn02.Visible = blnVisible
        lbl02.Visible = blnVisible
        btn03.Visible = blnVisible
        lbl03.Visible = blnVisible
        btn04.Visible = blnVisible
        lbl04.Visible = blnVisible
        btn05.Visible = blnVisible
        lbl05.Visible = blnVisible
        btn06.Visible = blnVisible
        lbl06.Visible = blnVisible
        btn07.Visible = blnVisible
        lbl07.Visible = blnVisible
        btn08.Visible = blnVisible
        lbl08.Visible = blnVisible
        btn09.Visible = blnVisible
        lbl09.Visible = blnVisible
        btn10.Visible = blnVisible
        lbl10.Visible = blnVisible
        btn11.Visible = blnVisible
        lbl11.Visible = blnVisible
        btn12.Visible = blnVisible
        lbl12.Visible = blnVisible

        blnVisible = True

        For Each strHai In strShowBtn
            Select Case strHai
                Case "1"c
                    btn01.Visible = blnVisible
                    lbl01.Visible = blnVisible
                Case "2"c
                    btn02.Visible = blnVisible
                    lbl02.Visible = blnVisible
                Case "3"c
                    btn03.Visible = blnVisible
                    lbl03.Visible = blnVisible
                Case "4"c
                    btn04.Visible = blnVisible
                    lbl04.Visible = blnVisible
                Case "5"c
                    btn05.Visible = blnVisible
                    lbl05.Visible = blnVisible
                Case "6"c
                    btn06.Visible = blnVisible
                    lbl06.Visible = blnVisible
                Case "7"c
                    btn07.Visible = blnVisible
                    lbl07.Visible = blnVisible
                Case "8"c
                    btn08.Visible = blnVisible
                    lbl08.Visible = blnVisible
                Case "9"c
                    btn09.Visible = blnVisible
                    lbl09.Visible = blnVisible
                Case "A"c, "a"c
                    btn10.Visible = blnVisible
                    lbl10.Visible = blnVisible
                Case "B"c, "b"c
                    btn11.Visible = blnVisible
                    lbl11.Visible = blnVisible
                Case "C"c, "c"c
                    btn12.Visible = blnVisible
                    lbl12.Visible = blnVisible
            End Select
        Next

    End Sub
#End Region

#Region "Timerで現在の時刻を表示する処理        Timer1_Tick"
    ''' <summary>
    ''' Timerで現在の時刻を表示する処理        Timer1_Tick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>0.1秒毎に呼ばれる処理、現在時刻をHH:mm:ssにして表示する</remarks>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The clock label is rewritten on every tick in the year-month-day and 24-hour format
        ' shown.
        lblDateTime.Text = Now.ToString("yyyy年 MM月 dd日 HH:mm:ss")
    End Sub
#End Region

#Region "マウスをTextから他に変更した時の処理        mouseLeave_proc"
    ''' <summary>
    ''' マウスをTextから他に変更した時の処理        mouseLeave_proc
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>マウスをTextから他に変更した時の処理</remarks>
    Private Sub btn0103_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn01.MouseLeave, btn03.MouseLeave
        ' mblnChk_Cancel is True only while the pointer rests over btn01 or btn03: hover sets it
        ' and leave clears it.
        mblnChk_Cancel = False
    End Sub
#End Region

#Region "マウスがonだった時の処理        mouseEnter_proc"
    ''' <summary>
    ''' マウスがonだった時の処理        mouseEnter_proc
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn0103_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn01.MouseHover, btn03.MouseHover
        mblnChk_Cancel = True
    End Sub
#End Region

#Region "ハンディの設定を読み込む        fncReadHandyIni"
    ''' <summary>
    ''' ハンディの設定を読み込む        fncReadHandyIni
    ''' </summary>
    ''' <returns>True:読み込む</returns>
    ''' <remarks></remarks>
    Private Function fncReadHandyIni() As Integer
        ' Returns the sum of the ten field widths on success. It returns -1 when neither settings
        ' file exists, -2 when deserializing fails, and -3 when any width is not numeric.
        ' Handy_B.xml is preferred, with Handy.xml as the fallback. A successful read replaces
        ' gudtMyIni, which fncToMrsfromHT later uses for its column widths.
        Dim objXML As XmlSerializer
        Dim enc As System.Text.Encoding
        Dim stReader As System.IO.StreamReader
        Dim intLng As Integer

        '読み込むファイルのエンコードを指定
        enc = System.Text.Encoding.GetEncoding("Shift_JIS")

        objXML = New XmlSerializer(GetType(HandyIni))
        intLng = 0

        Dim My_INIFilename As String = My.Application.Info.DirectoryPath & mstrUserDir & "\INI\Handy_B.xml"
        If My.Computer.FileSystem.FileExists(My_INIFilename) = False Then
            My_INIFilename = My.Application.Info.DirectoryPath & mstrUserDir & "\INI\Handy.xml"
            If My.Computer.FileSystem.FileExists(My_INIFilename) = False Then
                Return -1
            End If
        End If

        'Handy_B.xml を読み込み
        '指定されたエンコードの StreamReader を作成
        stReader = New System.IO.StreamReader(My_INIFilename, enc)
        Try
            gudtMyIni = objXML.Deserialize(stReader)
            stReader.Close()

        Catch ex As Exception
            stReader.Close()
            Return -2
        End Try

        'Handy_B文字数計算
        If IsNumeric(gudtMyIni.Xml桁数_区分) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_店番) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_号機) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_汎用) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_JAN) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_数量) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_日付) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_時刻) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_担当) = False Then
            Return -3
        End If
        If IsNumeric(gudtMyIni.Xml桁数_仕入先) = False Then
            Return -3
        End If

        ' Example: widths 1, 6, 2, 3, 13, 5, 4, 2, 3, 4 sum to 43. Values IsNumeric accepts with a
        ' fraction are rounded by CInt, so "2.5" counts as 2.
        intLng += CInt(gudtMyIni.Xml桁数_区分)
        intLng += CInt(gudtMyIni.Xml桁数_店番)
        intLng += CInt(gudtMyIni.Xml桁数_号機)
        intLng += CInt(gudtMyIni.Xml桁数_汎用)
        intLng += CInt(gudtMyIni.Xml桁数_JAN)
        intLng += CInt(gudtMyIni.Xml桁数_数量)
        intLng += CInt(gudtMyIni.Xml桁数_日付)
        intLng += CInt(gudtMyIni.Xml桁数_時刻)
        intLng += CInt(gudtMyIni.Xml桁数_担当)
        intLng += CInt(gudtMyIni.Xml桁数_仕入先)

        'intLng + 1 = Handy_Bレコード長
        Return intLng

    End Function
#End Region

#Region "Handyから取り込んだ (ハンディー)ファイル"
    ''' <summary>
    ''' Handyから取り込んだ (ハンディー)ファイル
    ''' </summary>
    ''' <remarks>(ハンディー)を読込み、 modH0520MT.glstJanに追加する</remarks>
    Private Sub subReadHTdata()
        ' Reads the handheld file line by line, splits each line on commas and appends the fourth
        ' field, converted by TrimCLng, to glstJan. A missing file only shows an information
        ' message. The file is opened with FileShare.None, so a file held open elsewhere fails to
        ' open and the error text is shown.
        Dim strMsg As String = ""
        Dim strRec As String = ""
        Dim strArrayRec() As String
        Dim intCNT As Integer = 0
        Dim strDstFilePath As String

        strDstFilePath = System.Windows.Forms.Application.StartupPath & mstrUserDir & C_DIR_HANDY & "\" & _
                                  C_FILE_BAIHEN

        'ファイルの存在チェック
        If System.IO.File.Exists(strDstFilePath) = False Then
            strMsg = "取込み用のハンディーデータはありません"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            'ファイルをオープンし、SJISファイルを読み込む
            Dim fs As System.IO.Stream = _
                System.IO.File.Open(strDstFilePath, System.IO.FileMode.Open, _
                    System.IO.FileAccess.Read, System.IO.FileShare.None)

            Using sr As New System.IO.StreamReader(fs, _
                System.Text.Encoding.Default)
                ' A line with fewer than four fields raises an exception that the outer Catch
                ' handles. Reading then stops, but JANs already added to glstJan stay there.
                While sr.EndOfStream = False
                    strRec = sr.ReadLine()
                    strArrayRec = strRec.Split(","c)
                    intCNT = intCNT + 1
                    glstJan.Add(TrimCLng(strArrayRec(3), "/: ,"))
                End While
            End Using
        Catch oExcept As Exception
            strMsg = "エラーが発生しました。" & vbCrLf & oExcept.Message
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
#End Region

#Region "Handy bの1レコードをMrsに表示する　fncToMrs        fncToMrsfromHT"
    ''' <summary>
    ''' ハンディからのデータをMrsに表示する　        fncToMrsfromHT
    ''' </summary>
    ''' <returns>True:データを格納した行数</returns>
    ''' <remarks></remarks>
    Private Function fncToMrsfromHT(ByVal strFileName As String) As Integer
        ' Parses a fixed-width handheld file whose column widths come from gudtMyIni, in HtFldNum
        ' order, and appends each record's JAN field to glstJan. It returns 0 when every line was
        ' read. It returns -1 on the first line that fails to parse or convert, and that line and
        ' the rest are not added.
        Dim intCurrentRow As Integer
        Dim lng既入力JAN As New List(Of Long)
        Dim strMsg As String = ""

        intCurrentRow = 0

        lblMessage.Text = "ハンディーの売価変更データを取込み中・・・"
        lblMessage.Refresh()

        Using parser As FileIO.TextFieldParser = _
                   New FileIO.TextFieldParser(strFileName)

            '文字列から固定幅のデータを読み取るフィールド幅を設定する
            parser.TextFieldType = FileIO.FieldType.FixedWidth
            ' With trimming off, fields keep their padding spaces, and the JAN field is passed as
            ' is to fncCheck_CLng.
            parser.TrimWhiteSpace = False 'スペースは全てSPACEで出力
            Dim currentRow As String() 'file読込み時の１行保存LIST
            Dim intC() As Integer 'file読込み時の１項目保存LIST
            ' ReDim(9) gives the ten slots SetFieldWidths needs, one per field from 区分 through 仕入.
            ReDim intC(9)
            '------------------------------------------------------------------
            '指定されている項目の桁数を設定する
            '区分,店番,号機,汎用,ＪＡＮ
            '数量,コメント使用日付,時刻,担当者,仕入先コード
            '------------------------------------------------------------------
            intC(HtFldNum.区分) = gudtMyIni.Xml桁数_区分
            intC(HtFldNum.店番) = gudtMyIni.Xml桁数_店番 '6
            intC(HtFldNum.号機) = gudtMyIni.Xml桁数_号機
            intC(HtFldNum.汎用) = gudtMyIni.Xml桁数_汎用 '3
            intC(HtFldNum.商品) = gudtMyIni.Xml桁数_JAN '13
            intC(HtFldNum.数量) = gudtMyIni.Xml桁数_数量
            intC(HtFldNum.日付) = gudtMyIni.Xml桁数_日付 'YYYYMMDD　のYYYY部分を除く
            intC(HtFldNum.時刻) = gudtMyIni.Xml桁数_時刻 'HH24
            intC(HtFldNum.担当) = gudtMyIni.Xml桁数_担当 '3
            intC(HtFldNum.仕入) = gudtMyIni.Xml桁数_仕入先 '4

            parser.SetFieldWidths(intC)

            ' These ReDims clear the detail, extra, product and department arrays before reading,
            ' so earlier grid data in them is discarded even if parsing fails.
            ReDim gudtMeisai(20)
            ReDim gudtEtc(20)

            ReDim gobjSYOHN.mudtSYOHN(0)
            ReDim gobjBumon.mudtBUMON(0)

            While parser.EndOfData = False '指定されている項目分を読み込む
                Try
                    currentRow = parser.ReadFields()
                    glstJan.Add(fncCheck_CLng(currentRow(HtFldNum.商品)))
                Catch ex As Exception
                    intCurrentRow = -1
                    Exit While
                End Try
            End While
        End Using

        lblMessage.Text = ""
        If lng既入力JAN.Count > 0 Then
            strMsg = "既に入力されている" & mXml画面定義.XmlSYOHN & "がありました。 " & _
                     lng既入力JAN(0).ToString & _
                     "  等。" & vbCrLf & "これらは追加登録されません。" & vbCrLf
        End If

        If strMsg <> "" Then
            strMsg &= "  のデータがありました。 確認して下さい。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Return intCurrentRow

    End Function
#End Region

#Region "ユーザー操作用パネル部の初期設定を行う        subInit_HeadPanel"
    ''' <summary>
    ''' ユーザー操作用パネル部の初期設定を行う        subInit_HeadPanel
    ''' </summary>
    Private Sub subInit_HeadPanel()
        With gobjCommDB
            ' The title is replaced only when the definition gives a non-blank one; otherwise the
            ' designer text stays.
            If Trim(mXml画面定義.XmlTitle) <> "" Then
                lblTitle.Text = mXml画面定義.XmlTitle
            End If

            lblProgramID.Text = Me.ProductName
            lblVersion.Text = "Ver " & Me.ProductVersion
            ' Val reads the leading number of each setting, so "012" shows as 12 and text with no
            ' leading digits shows as 0.
            lblMyTenpoCD.Text = Val(.Xml初期設定.Xml店舗).ToString
            lblMyTanmatuCD.Text = Val(.Xml初期設定.Xml端末).ToString
            lblMyTantoCD.Text = Val(.Xml初期設定.Xml担当者).ToString
        End With

        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            ' KeyPreview lets the form see key presses before the focused control does.
            .KeyPreview = True
            .Text = " "
            .lbl処理区分.BorderStyle = System.Windows.Forms.BorderStyle.None

            With .txtTenpo        'ユーザ設定可能項目の最初の項目
                .Tag = KeyCtrl.店舗
            End With
            With .txtTOKUBAI
                .Tag = KeyCtrl.予約番号
            End With
            With .txtTOKUBAI_NM
                .Tag = KeyCtrl.特売名称
            End With
            With .txtSDate        'ユーザー設定可能項目の最後の項目
                .Tag = KeyCtrl.適用日付
            End With
            ' mctrlKey and each control's Tag share the KeyCtrl index, so code can go from a
            ' control to its key slot and back; the comments mark 店舗 as the first user-settable
            ' item and 適用日付 as the last.
            mctrlKey(KeyCtrl.店舗) = .txtTenpo
            mctrlKey(KeyCtrl.予約番号) = .txtTOKUBAI
            mctrlKey(KeyCtrl.特売名称) = .txtTOKUBAI_NM
            mctrlKey(KeyCtrl.適用日付) = .txtSDate

        End With

    End Sub
#End Region

#Region "MultiRowシートのプロパティを設定します        subSet_MrsPropaty"
    ''' <summary>
    ''' MultiRowシートのプロパティを設定します        subSet_MrsPropaty
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subSet_MrsPropaty()

        With mrsMEISAI '表示情報の設定
            '-------------------------------------------
            '行全体の背景色を変えるなら
            '-------------------------------------------
            '背景色
            .AlternateMRowColor = True
            ' Rows alternate between white and the light cyan given here.
            .MRowColorPattern = New Color() {Color.White, _
                                             Color.FromArgb(&HC0, &HFF, &HFF)}

            '-----------------------------------------------
            'Enterキーで次の項目に移動　するか否
            '-----------------------------------------------
            Dim acts1() As MKeyAction
            ReDim acts1(0)
            acts1(0) = MKeyAction.NextColumn
            ' Enter moves to the next column instead of its default action; F4 is bound to command
            ' -1.
            .Shortcuts.Add(Keys.Enter, acts1)

            'F4を押した時(参照)の動作定義
            Dim cmds1() As Integer = {-1}
            .Shortcuts.Add(Keys.F4, cmds1)

            .KeepHighlighted = False
            .EditType = EditType.SingleClick
            .HighlightEditText = True '編集状態で全選択
            .ExitOnArrows = True '方向キーで既定の動作(項目移動)

            '非選択行指定時の動作
            .AllowUserToAddMRows = False   '明細行追加不可

        End With

    End Sub
#End Region

#Region "運用設定の取得処理"
    ''' <summary>
    ''' 運用設定の取得処理
    ''' </summary>
    Private Sub subXml_画面定義_Read()

        Dim oReader As System.IO.StreamReader
        Dim objXML As XmlSerializer
        Dim strMsg As String

        Dim stFILE_NAME As String
        stFILE_NAME = gstrAPL_PATH & C_FILE_MyXML
        objXML = New XmlSerializer(GetType(XmlData))

        ' Deserializing, moving data into the item array and setting up the screen fields share
        ' one Try. A bad definition string in the later steps ends the program just as a missing
        ' file does.
        Try
            oReader = New System.IO.StreamReader(stFILE_NAME, System.Text.Encoding.Default)
            mXml画面定義 = objXML.Deserialize(oReader)
            oReader.Close()

            subXml_to_項目Data()      '配列へ移す
            sub画面項目セット処理()

        Catch ex As Exception
            ' A missing file fails before the reader exists.
            oReader?.Close()

            strMsg = "運用設定情報の取得エラー" & vbCrLf & _
                    "プログラムを終了します"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End Try
    End Sub
#End Region

#Region "xmlのデータを配列へ移す                    subXml_to_項目Data"
    ''' <summary>
    ''' xmlのデータを配列へ移す                    subXml_to_項目Data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subXml_to_項目Data()
        Dim strWork() As String

        ' Slots 0 and 1 hold the title and printer names; the four key items go into the slots
        ' given by their KeyCtrl values.
        gudt項目Data(0).strName = mXml画面定義.XmlTitle
        gudt項目Data(1).strName = mXml画面定義.XmlMyPrinter

        strWork = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strWork, KeyCtrl.店舗)
        strWork = Split(mXml画面定義.Xml予約番号, ",")
        Call sub各項目定義変換処理(strWork, KeyCtrl.予約番号)
        strWork = Split(mXml画面定義.Xml特売名称, ",")
        Call sub各項目定義変換処理(strWork, KeyCtrl.特売名称)
        strWork = Split(mXml画面定義.Xml適用日付, ",")
        Call sub各項目定義変換処理(strWork, KeyCtrl.適用日付)
    End Sub

    ''' <summary>
    ''' Expects at least nine comma-separated parts. Parts 1 to 5 are converted to numbers
    ''' implicitly, so a non-numeric part raises an exception, which subXml_画面定義_Read catches.
    ''' Example: "店舗,1,0,3,1,2,0,a,b" sets level 1, index 3 and tab stop 1. strMemo2 is trimmed only
    ''' at the end, so it keeps leading spaces.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        With gudt項目Data(intI)
            .strName = strData(0)
            .intLevel = strData(1)
            .intInit = strData(2)
            .intIndex = strData(3)
            .intTabStop = strData(4)
            .intFocus = strData(5)
            .strNewSet = strData(6).Trim
            .strMemo1 = strData(7).Trim.TrimEnd
            .strMemo2 = strData(8).TrimEnd
        End With

    End Sub
#End Region

#Region "画面項目セット処理                sub画面項目セット処理"
    ''' <summary>
    ''' 画面項目セット処理                sub画面項目セット処理
    ''' </summary>
    Private Sub sub画面項目セット処理()
        With Me
            subSet画面項目属性(KeyCtrl.店舗, .lblTenpoCD, .txtTenpo, .lblTenpoNM)
            subSet画面項目属性(KeyCtrl.予約番号, .lbl特売CD, .txtTOKUBAI)
            ' 特売名称 has no name label, so only its textbox is shown or hidden.
            subSet画面項目属性(KeyCtrl.特売名称, Nothing, .txtTOKUBAI_NM)
            subSet画面項目属性(KeyCtrl.適用日付, .lblSDate, .txtSDate)
        End With
    End Sub

    ''' <summary>
    ''' Hides the label, input and comment label, then shows them again only when the item's level
    ''' is above 0. At level 0 or below they stay hidden, and TabIndex and TabStop keep their
    ''' designer values.
    ''' </summary>
    Private Sub subSet画面項目属性(ByVal intI As Integer, _
                                   ByVal lbl項目名 As Label, _
                                   ByVal NnsTxt As Control, _
                                   Optional ByVal lblコメント As Label = Nothing)

        If lbl項目名 IsNot Nothing Then
            lbl項目名.Visible = False
        End If
        NnsTxt.Visible = False
        If lblコメント IsNot Nothing Then
            lblコメント.Visible = False
        End If

        With gudt項目Data(intI)
            If .intLevel > 0 Then
                If lbl項目名 IsNot Nothing Then
                    lbl項目名.Visible = True
                End If
                NnsTxt.Visible = True

                If lbl項目名 IsNot Nothing Then
                    ' Only the name label gets text from the definition; the comment label is just
                    ' made visible and keeps its current text.
                    lbl項目名.Text = Trim(.strName)
                End If
                NnsTxt.TabIndex = .intIndex
                ' TabStop takes the integer from the definition, so any non-zero value turns tab
                ' stopping on.
                NnsTxt.TabStop = .intTabStop

                If lblコメント IsNot Nothing Then
                    lblコメント.Visible = True
                End If
            End If
        End With

    End Sub
#End Region

End Class
