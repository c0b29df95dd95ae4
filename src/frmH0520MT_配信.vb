''' <summary>
''' Shows a modal grid of stores bound from a table the caller supplies, and lets the user tick the
''' stores that should receive the distribution. Before showing the form, the caller sets
''' mdtbInTenpo, which needs "SEL" and "CD" columns and the name in the second column, and sets
''' mintInTenpo. Load binds and sizes the grid, and Shown applies the default tick. F5/F6 and the
''' two buttons tick or clear every row. F12 or cmdSelect runs fnc実行処理, which fills mlstSelTenpo
''' with the ticked codes and closes the form with DialogResult.Yes only when at least one row is
''' ticked. F1 or cmdExit closes it with Cancel.
''' </summary>
Public Class frmH0520MT_配信

    Public mintInTenpo As Integer
    Public mdtbInTenpo As DataTable
    Public mlstSelTenpo As New List(Of Integer)

    ''' <summary>
    ''' The word for "store" is taken from the global message with " 未登録" removed, and it is reused
    ''' in the title, the column header and the empty-selection warning.
    ''' </summary>
    Private mstr店舗 As String = gstrMsg店舗未登録.Replace(" 未登録", "")

#Region " フォームロード "
    Private Sub frmH0520MT_配信_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        With Me
            ' KeyPreview lets the form's KeyDown handle the function keys even while the grid has
            ' focus.
            .KeyPreview = True                                              'キープレビュー

            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.Fixed3D

            .lblTITLE.Text = "配信" & mstr店舗 & "設定"
            .Text = .lblTITLE.Text

        End With

        With dgvBody
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False                                          'ヘッダー非表示
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan

            ' mdtbInTenpo must be set before the form loads, because the row count below is read
            ' from it directly.
            .DataSource = mdtbInTenpo

            ' The name column is made 16 pixels narrower once the table has more than ten rows:
            ' with 11 rows it gets 230, and with 10 or fewer it gets 246.
            If 10 < mdtbInTenpo.Rows.Count Then
                .Columns(1).Width = 230
            Else
                .Columns(1).Width = 246
            End If
            .Columns(1).HeaderText = mstr店舗 & "名称*"
        End With

        Me.Height = 480

    End Sub
    Private Sub frmH0520MT_配信_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown

        ' Preselection runs after Load has bound the grid, so the rows exist. Only the first row
        ' whose code equals mintInTenpo is checked; if none matches, nothing is preselected. The
        ' bound store table is shared, so the ticks of an earlier save are cleared first.
        subProc_全解除()
        sub店舗選択(mintInTenpo)

    End Sub
#End Region

#Region " キー動作 "
    Private Sub frmH0520MT_配信_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1   '終了(F1)   

                ' Each shortcut is checked against the Visible state of its button, so hiding a
                ' button also turns off its key.
                If cmdExit.Visible = True Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If

            Case Keys.F5   '全選択(F5)

                If cmd全選択.Visible = True Then
                    subProc_全選択()
                End If

            Case Keys.F6   '全解除(F6)

                If cmd全解除.Visible = True Then
                    subProc_全解除()
                End If

            Case Keys.F12  '確定(F12)


                '**************************************************************************
                '　フォームを閉じる。

                If cmdSelect.Visible = True Then

                    ' genmMode selects the wording of the confirmation message, and the form
                    ' closes only when the checks pass.
                    If fnc実行処理(genmMode) = True Then

                        ' A result of Yes tells the caller that mlstSelTenpo now holds the ticked
                        ' store codes.
                        Me.DialogResult = Windows.Forms.DialogResult.Yes
                        Me.Close()
                    Else
                        'NO処理なし
                    End If
                Else
                    'NO処理なし
                End If
        End Select

    End Sub
#End Region

#Region " クリック動作 "
    Private Sub cmdExit_Click1(sender As System.Object, e As System.EventArgs) Handles cmdExit.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub cmd全選択_Click(sender As System.Object, e As System.EventArgs) Handles cmd全選択.Click

        subProc_全選択()

    End Sub

    Private Sub cmd全解除_Click(sender As System.Object, e As System.EventArgs) Handles cmd全解除.Click

        subProc_全解除()

    End Sub

    Private Sub cmdSelect_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelect.Click

        '**************************************************************************
        '　フォームを閉じる。

        If fnc実行処理(genmMode) = True Then

            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Else
            'NO処理なし
        End If

    End Sub
#End Region

    Private Sub subChangeState(ByVal mode As Integer)

    End Sub

    '=========================================================================================
    '　機能：全選択ボタンを押下した際の処理
    '　戻値：なし
    '　備考：ボディのチェックボックスを全て選択状態にする
    '=========================================================================================
    Private Sub subProc_全選択()
        ' Writing 1 into every SEL cell is enough for fncSetSelectTenpo, whose CBool turns 1 into
        ' True and 0 into False. With no rows, the loop does not run.
        Dim intIdx As Integer

        'ボディのカウントを取得
        Dim intRowCnt As Integer = dgvBody.RowCount - 1

        '**************************************************************************
        '　ボディのチェックを全て選択
        For intIdx = 0 To intRowCnt

            '選択フラグ
            dgvBody.Rows.Item(intIdx).Cells("SEL").Value = 1

        Next intIdx

    End Sub

    '=========================================================================================
    '　機能：全解除ボタンを押下した際の処理
    '　戻値：なし
    '　備考：
    '=========================================================================================
    Private Sub subProc_全解除()
        Dim intIdx As Integer

        '**************************************************************************
        '　ボディのチェックを全て解除
        For intIdx = 0 To dgvBody.RowCount - 1

            '選択フラグ
            dgvBody.Rows.Item(intIdx).Cells("SEL").Value = 0
        Next intIdx

    End Sub

    '=========================================================================================
    '　機能：実行処理
    '　戻値：〔True　：OK〕　〔False　：NG〕
    '　備考：
    '=========================================================================================
    Private Function fnc実行処理(ByVal enmMode As 処理Mode) As Boolean

        Dim result As DialogResult
        Dim strMsg As String = ""
        Dim strMode As String = ""

        '処理モードをスイッチ
        Select Case enmMode
            Case 処理Mode.新規
                ' Only the 新規 and 変更 modes have wording for the message, so any other mode gets no
                ' mode text.
                strMode = "　新規登録処理　"
            Case 処理Mode.変更
                strMode = "　変更登録処理　"
        End Select

        '確認メッセージ
        If gblnIni実行chk = True Then
            strMsg = strMode & "を実行してもよろしいですか？　"
            result = System.Windows.Forms.MessageBox.Show(strMsg, _
                                                          "確認", _
                                                         MessageBoxButtons.YesNo, _
                                                         MessageBoxIcon.Question)

            ' Only an explicit No stops the process here, so the form stays open with its ticks
            ' unchanged.
            If result = Windows.Forms.DialogResult.No Then
                'NO処理なし
                Return False
            Else
                'YES処理　以下の処理を行う
            End If
        Else
            'NO処理なし
        End If

        '配信店舗選択していない場合は、中断
        If fncSetSelectTenpo(mlstSelTenpo) = 0 Then
            strMsg = "配信" & mstr店舗 & "が選択されていません。"
            System.Windows.Forms.MessageBox.Show(strMsg, _
                                                 "確認", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Exclamation)
            ' Returning False keeps the dialog open, so the user can tick stores and confirm
            ' again.
            Return False
        End If

        Return True

    End Function


    Private Function fncSetSelectTenpo(ByRef lstSelTenpo As List(Of Integer)) As Integer

        Dim intRow As Integer = 0
        ' The list is cleared on every call, so a repeated F12 after a failed attempt does not
        ' pile up codes.
        lstSelTenpo.Clear()
        ' The box clicked last is still in edit (F12 leaves the grid focused): commit its tick first.
        dgvBody.EndEdit()

        ' Codes are added in grid order, one for each ticked row, and a code that appears on two
        ' ticked rows is added twice.
        For intRow = 0 To dgvBody.RowCount - 1

            With dgvBody.Rows(intRow)

                If CBool(.Cells("SEL").Value) = True Then
                    lstSelTenpo.Add(CInt(.Cells("CD").Value))
                End If

            End With
        Next

        Return lstSelTenpo.Count

    End Function

    Private Sub sub店舗選択(ByVal intTenpo As Integer)

        For intRow As Integer = 0 To dgvBody.RowCount - 1
            ' CD is compared as an integer. For example, with mintInTenpo = 5, the first row whose
            ' CD is 5 is ticked and the loop stops.
            If CInt(dgvBody.Rows(intRow).Cells("CD").Value) = intTenpo Then
                dgvBody.Rows(intRow).Cells("SEL").Value = 1
                ' Refresh repaints the grid so that the tick set in code shows at once.
                dgvBody.Refresh()
                Exit For
            End If
        Next

    End Sub

End Class
