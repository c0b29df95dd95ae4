Option Explicit On

Imports System.Data.OracleClient

''' <summary>
''' マスター情報の取得 (店舗一覧・予約一覧) とコンボボックスへの展開
''' </summary>
Module modH0520MF_Get

    ''' <summary>
    ''' 店舗一覧 (CD:Integer, NM:String, SEL:Boolean)。SEL は配信店舗設定画面のチェック列に連結される。
    ''' </summary>
    Public gdtbTENPO As DataTable

    ''' <summary>
    ''' 1店舗分の予約一覧 (CD:Integer, NM:String, STRDATE:Integer)
    ''' </summary>
    Public gdtbBAINM As DataTable

#Region "店舗一覧の取得        subMF_Index_Get_Tenpo"
    ''' <summary>
    ''' 店舗一覧の取得        subMF_Index_Get_Tenpo
    ''' </summary>
    ''' <param name="cbo">店舗コンボ (行の順に1行1項目)</param>
    ''' <remarks>コンボの SelectedIndex が gdtbTENPO の行番号になる</remarks>
    Public Sub subMF_Index_Get_Tenpo(ByVal cbo As ComboBox)

        ' Rows come back ordered by CD, so the combo items and the DataTable rows share one order,
        ' which the SelectedIndex-to-row mapping relies on.
        Dim strSQL As String = "select CD, NM from TENPO where KAISYA = :KAISYA order by CD"

        ' Each call builds a new shared table, so anything still holding the previous gdtbTENPO
        ' keeps the old rows and their SEL values.
        gdtbTENPO = New DataTable("TENPO")
        gdtbTENPO.Columns.Add("CD", GetType(Integer))
        gdtbTENPO.Columns.Add("NM", GetType(String))
        gdtbTENPO.Columns.Add("SEL", GetType(Boolean))

        Try
            Using cmdTmp As OracleCommand = gobjCommDB.mcnnMate.CreateCommand
                cmdTmp.CommandText = strSQL
                ' The company code comes from the shared setting gintIni会社, and the value is bound
                ' as a named parameter rather than joined into the SQL text.
                cmdTmp.Parameters.AddWithValue(":KAISYA", gintIni会社)
                Using dtrTmp As OracleDataReader = cmdTmp.ExecuteReader()
                    While dtrTmp.Read()
                        ' 配信先の選択は未選択 (False) で始める
                        gdtbTENPO.Rows.Add(CInt(dtrTmp.Item(0)), dtrTmp.Item(1).ToString, False)
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' A failed query is logged and not rethrown, so the rows read before the error stay
            ' and the combo is still filled from them, possibly with nothing.
            gobjCommDB.psbログ出力ERR(Application.ProductName, strSQL, ex)
        End Try

        subSetCombo(gdtbTENPO, cbo)

    End Sub
#End Region

#Region "予約一覧の取得        subMF_Index_Get_BaiNM"
    ''' <summary>
    ''' 予約一覧の取得        subMF_Index_Get_BaiNM
    ''' </summary>
    ''' <param name="strTenpo">店舗コード (画面の入力値)</param>
    ''' <param name="cbo">予約コンボ (行の順に1行1項目)</param>
    ''' <remarks>コンボの SelectedIndex が gdtbBAINM の行番号になる</remarks>
    Public Sub subMF_Index_Get_BaiNM(ByVal strTenpo As String, ByVal cbo As ComboBox)

        Dim strSQL As String = "select CD, NM, STRDATE from BAINM_K where KAISYA = :KAISYA and TENPO = :TENPO order by CD"

        gdtbBAINM = New DataTable("BAINM_K")
        gdtbBAINM.Columns.Add("CD", GetType(Integer))
        gdtbBAINM.Columns.Add("NM", GetType(String))
        gdtbBAINM.Columns.Add("STRDATE", GetType(Integer))

        Try
            Using cmdTmp As OracleCommand = gobjCommDB.mcnnMate.CreateCommand
                cmdTmp.CommandText = strSQL
                cmdTmp.Parameters.AddWithValue(":KAISYA", gintIni会社)
                ' The store code typed on the screen passes through fncCheck_CInt before it is
                ' bound, not as raw text.
                cmdTmp.Parameters.AddWithValue(":TENPO", fncCheck_CInt(strTenpo))
                Using dtrTmp As OracleDataReader = cmdTmp.ExecuteReader()
                    While dtrTmp.Read()
                        ' STRDATE goes through Val before CInt, so a DBNull (empty text) becomes 0
                        ' and text such as "123abc" keeps only its leading digits, 123.
                        gdtbBAINM.Rows.Add(CInt(dtrTmp.Item(0)), dtrTmp.Item(1).ToString, CInt(Val(dtrTmp.Item(2).ToString)))
                    End While
                End Using
            End Using
        Catch ex As Exception
            gobjCommDB.psbログ出力ERR(Application.ProductName, strSQL, ex)
        End Try

        ' This shares the combo fill with the store list, so both combos use the same item format.
        subSetCombo(gdtbBAINM, cbo)

    End Sub
#End Region

#Region "コンボへの展開        subSetCombo"
    ''' <summary>
    ''' テーブルの行を順に "CD : NM" の形でコンボに設定する
    ''' </summary>
    Private Sub subSetCombo(ByVal dtb As DataTable, ByVal cbo As ComboBox)

        ' BeginUpdate and EndUpdate suspend repainting during the rebuild. Clear runs first so the
        ' item count equals the row count. A row with CD 12 and NM "本店" becomes "12 : 本店".
        cbo.BeginUpdate()
        cbo.Items.Clear()
        For Each dtrRow As DataRow In dtb.Rows
            cbo.Items.Add(dtrRow.Item("CD").ToString & " : " & dtrRow.Item("NM").ToString)
        Next
        cbo.EndUpdate()

    End Sub
#End Region

#Region "テーブルから名称を取得        fncGetNM_MyTable"
    ''' <summary>
    ''' テーブルから名称を取得        fncGetNM_MyTable
    ''' </summary>
    ''' <param name="dtb">CD, NM 列を持つテーブル</param>
    ''' <param name="lngCD">コード</param>
    ''' <returns>名称　該当なしは "未登録"</returns>
    Public Function fncGetNM_MyTable(ByVal dtb As DataTable, ByVal lngCD As Long) As String

        ' A table that is Nothing (not loaded yet) and a code with no match both fall through to
        ' "未登録". The scan is linear and returns the first matching row.
        If dtb IsNot Nothing Then
            For Each dtrRow As DataRow In dtb.Rows
                ' CD is stored as Integer in both tables, so CLng only widens it for the
                ' comparison with the Long argument.
                If CLng(dtrRow.Item("CD")) = lngCD Then
                    Return dtrRow.Item("NM").ToString
                End If
            Next
        End If

        Return "未登録"

    End Function
#End Region

End Module
