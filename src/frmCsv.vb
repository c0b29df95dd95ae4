' Imports a CSV of reserved price changes in three steps driven by function keys. F11 picks the
' file and derives the OK, NG and write-NG output paths. F10 checks every line and splits it into
' those files. F12 writes the checked rows to the BAINM_K and BAIHN_K tables. The output paths
' live only in label texts, so btn11_Click must run before the read, and the read must leave a
' non-empty OK file before btn12_Click will write anything. Check_CreateFile builds the keyed
' DataTable mdtbOkFile and writes it back sorted; ExecuteWrite then groups that file by store and
' code into batches in gobjBAIHN.mudtM, and Insert commits each batch in its own transaction,
' while ReShowFuncBtn decides which keys are live at each stage and gblnCancel is polled by both
' loops.
Imports MyLib
Public Class frmCsv
    ''' <summary>
    ''' Accepted rows of the current read, keyed by TENPO, CD and JAN; Check_CreateFile replaces it
    ''' on every read, and its row count becomes the OK count shown on screen.
    ''' </summary>
    Private mdtbOkFile As DataTable
    ''' <summary>
    ''' Counts the batches in one ExecuteWrite run that had no code and got a new one, so each gets
    ''' its own name suffix: "-1", "-2" and so on.
    ''' </summary>
    Private mintNumber As Integer = 0

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Public Sub New(ByVal strFileName As String)
        Me.new()

    End Sub


    ''' <summary>
    ''' Starts in the file-selection stage: "13B" shows only F1 (close), F3 (reset) and F11 (choose
    ''' file).
    ''' </summary>
    Private Sub frmCsv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'フォーム初期処理
        subInit_HeadPanel()
        'コントロールのクリア
        ClearControl()
        ' ファンクションボタン制御（表示）
        ReShowFuncBtn("13B")
    End Sub

    Private Sub frmCsv_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown runs after the form is painted, so the prompt is set here and Refresh makes it
        ' appear at once.
        lblMessage.Text = " F11.CSV指定で ＣＳＶファイルを指定して下さい"
        Me.lblMessage.Refresh()

    End Sub

    Private Sub frmCsv_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Receives function keys before the focused control because subInit_HeadPanel sets KeyPreview;
    ''' a key only fires its button when ReShowFuncBtn has made that button visible and it is
    ''' enabled, so hidden stages cannot be reached from the keyboard.
    ''' </summary>
    Private Sub frmCsv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                '終了
                If Me.btn01.Visible And Me.btn01.Enabled Then
                    btn01_Click(sender, e)
                End If
            Case Keys.F2
                If Me.btn02.Visible And Me.btn02.Enabled Then
                    btn02_Click(sender, e)
                End If
            Case Keys.F3
                If Me.btn03.Visible And Me.btn03.Enabled Then
                    btn03_Click(sender, e)
                End If

            Case Keys.F4
                If Me.btn04.Visible And Me.btn04.Enabled Then
                    btn04_Click(sender, e)
                End If
            Case Keys.F5

                If Me.btn05.Visible And Me.btn05.Enabled Then
                    btn05_Click(sender, e)
                End If
            Case Keys.F6
                If Me.btn06.Visible And Me.btn06.Enabled Then
                    btn06_Click(sender, e)
                End If
            Case Keys.F7
                If Me.btn07.Visible And Me.btn07.Enabled Then
                    btn07_Click(sender, e)
                End If
            Case Keys.F8
                If Me.btn08.Visible And Me.btn08.Enabled Then
                    btn08_Click(sender, e)
                End If
            Case Keys.F9

                If Me.btn09.Visible And Me.btn09.Enabled Then
                    btn09_Click(sender, e)
                End If
            Case Keys.F10
                If Me.btn10.Visible And Me.btn10.Enabled Then
                    btn10_Click(sender, e)
                End If
            Case Keys.F11
                If Me.btn11.Visible And Me.btn11.Enabled Then
                    btn11_Click(sender, e)
                End If
            Case Keys.F12
                If Me.btn12.Visible And Me.btn12.Enabled Then
                    btn12_Click(sender, e)
                End If
            Case Keys.ShiftKey

            Case Else
                'Do Nothing
        End Select
    End Sub
    Private Sub btn01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn01.Click
        Me.Close()
    End Sub
    Private Sub btn02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn02.Click

    End Sub
    ''' <summary>
    ''' Sets gblnCancel and returns the screen to the file-selection stage. Both long loops call
    ''' Application.DoEvents every 500 lines, so this click can be handled mid-run; the loop then
    ''' sees the flag at its next check. Only Check_CreateFile resets the flag to False.
    ''' </summary>
    Private Sub btn03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn03.Click
        gblnCancel = True

        ReShowFuncBtn("13B")
        ClearControl()
        lblMessage.Text = ""
        Me.Refresh()

    End Sub
    Private Sub btn04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn04.Click

    End Sub
    Private Sub btn05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn05.Click

    End Sub
    Private Sub btn06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn06.Click

    End Sub
    Private Sub btn07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn07.Click

    End Sub
    Private Sub btn08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn08.Click

    End Sub
    Private Sub btn09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn09.Click

    End Sub
    ''' <summary>
    ''' Read step: a first pass counts the data lines and rejects a file whose first line looks like
    ''' data; then Check_CreateFile checks every line and writes the OK and NG files. On success the
    ''' screen moves to the write stage ("13C"); on failure the buttons stay at "13A", so the read
    ''' can be retried.
    ''' </summary>
    Private Sub btn10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn10.Click

        ' Concatenating with "" gives an empty string if the label text is Nothing, and FileExists
        ' then returns False for it.
        Dim strPathFile As String = "" & Me.lblFileName.Text
        Dim strUserMsg As String = ""
        Dim strData As String

        Dim intLineCount As Integer = 0 'ファイルのLine合計


        intLineCount = 0

        'ファイルの存在確認
        If Not My.Computer.FileSystem.FileExists(strPathFile) Then
            strUserMsg = "該当のファイルが在りません。" & vbCrLf &
                         "　　処理を中止します。"
            MessageBox.Show(strUserMsg, "確認", MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        ' F10 is disabled for the whole run so that DoEvents inside Check_CreateFile cannot start
        ' a second read; it is re-enabled at the end on every path.
        btn10.Enabled = False
        lblReadCount.Text = ""
        lblCheckOK_Count.Text = ""
        lblCheckNG_Count.Text = ""
        Me.Cursor = Cursors.WaitCursor

        ' A Maximum of 10 only serves until the real line count is known below.
        pbr1.Value = 0
        pbr1.Maximum = 10
        lblMessage.Text = " 読込み、内容のチェック中・・・ "

        Me.pbr1.Refresh()
        Me.lblMessage.Refresh()

        'ログファイル出力（スタート時）
        gobjCommDB.psbログ出力("読込処理 開始 " & strPathFile)

        ' ﾌｧｲﾙ読込・チェック
        intLineCount = 0
        ' The first line is handed to CheckTitleLine and is not counted, so intLineCount is the
        ' number of lines after the header, blank lines included.
        Dim blnFirstLine As Boolean = True

        Try
            Using sr As New System.IO.StreamReader(strPathFile, System.Text.Encoding.Default)
                Do While sr.EndOfStream = False
                    strData = sr.ReadLine()

                    ' CheckTitleLine returns True when the line holds more than five numeric
                    ' fields, that is when it looks like data, which is the error case here.
                    If blnFirstLine Then
                        If CheckTitleLine(strData) Then
                            strUserMsg = "１行目は項目名である必要があります。 ご確認下さい。"
                            Exit Do
                        End If
                        blnFirstLine = False
                    Else
                        intLineCount += 1
                    End If
                Loop
            End Using

            lblReadCount.Text = intLineCount.ToString("#,##0")
            lblReadCount.Refresh()
            ' The +1 covers the header line. Check_CreateFile sets pbr1.Value to its physical line
            ' counter, which also counts the header, so for a 1,001-line file the Maximum is 1,001
            ' and the counter can never exceed it.
            pbr1.Maximum = intLineCount + 1
        Catch ex As Exception
            strUserMsg = ex.Message
        End Try

        ' The full check runs only when the first pass ended with no message, so a data-like first
        ' line or an I/O error never touches the output files.
        If strUserMsg = "" Then
            strUserMsg = Check_CreateFile(strPathFile)

        End If

        Cursor = Cursors.Default

        ' The bar is filled on both success and failure so it does not stay partly drawn.
        pbr1.Value = pbr1.Maximum

        ' "13C" swaps F10 for F12. The read counts are now on screen for the user to check before
        ' writing.
        If strUserMsg = "" Then
            lblMessage.Text = "エラーの有無を確認して F12 実行でデータを書込みます"  '読込完了 
            ReShowFuncBtn("13C")
        Else
            lblMessage.Text = "読込処理に失敗しました"
            strUserMsg = strUserMsg & vbCrLf &
                         "          処理を中止します。"
            MessageBox.Show(strUserMsg, "確認", MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
        End If


        gobjCommDB.psbログ出力("読込処理 終了")

        btn10.Enabled = True
        Refresh()

    End Sub 'Private Sub btn10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn10.Click

    ''' <summary>
    ''' Choosing a file derives every output path from its name and the current date, and writes
    ''' them into labels that all later steps read back. A cancelled dialog leaves every field and
    ''' the button stage unchanged.
    ''' </summary>
    Private Sub btn11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn11.Click
        ' [ファイルの場所]

        Dim iniSocDir As String = gstrIniCSV_READ_PATH
        Dim DlgResult As DialogResult
        Dim pathName As String
        With OpenFileDialog1
            .Title = "ＣＳＶファイルの選択"
            .InitialDirectory = iniSocDir
            ' [ファイルの種類]
            .Filter = "csv Files(*.csv)|*.csv|All files (*.*)|*.*"
            .FilterIndex = 1
            ' ダイアログボックスを閉じる前に現在のディレクトリを復元
            .RestoreDirectory = True
            .Multiselect = False
            .FileName = ""
        End With

        ' ダイアログ表示
        DlgResult = OpenFileDialog1.ShowDialog()
        Refresh()
        ' キャンセルされた場合は中止
        If DlgResult = DialogResult.OK Then

            lblFileName.Text = OpenFileDialog1.FileName
            pathName = My.Computer.FileSystem.GetName(OpenFileDialog1.FileName)

            ' A reservation name the user has already typed is kept. Otherwise the file name is
            ' used with every ".csv" removed (case-insensitive, because of CompareMethod.Text),
            ' passed to GetByteSizeStr with 42, and prefixed with "CSV ".
            If Trim(txtTOKUBAI_NM.Text) = "" Then
                txtTOKUBAI_NM.Text = Replace("" & pathName, ".csv", "", 1, -1, CompareMethod.Text)
                txtTOKUBAI_NM.Text = "CSV " & MyLib.Tool.GetByteSizeStr(txtTOKUBAI_NM.Text, 42)
            End If
            ' ファイル情報示
            Dim curDate As String = Now.ToString("yyyyMMdd_")
            Dim path2 As String
            path2 = curDate & pathName

            ' The OK and NG check files go under subfolders of the read path, and the write-NG
            ' file goes under the write path; the ".Info" companions used for the reports are
            ' these names with ".Info" appended.
            iniSocDir = System.IO.Path.Combine(gstrIniCSV_READ_PATH, "Read_OK_FILE")
            lblCheckOK_File.Text = System.IO.Path.Combine(iniSocDir, "OK" & path2)
            iniSocDir = System.IO.Path.Combine(gstrIniCSV_READ_PATH, "Read_NG_FILE")
            lblCheckNG_File.Text = System.IO.Path.Combine(iniSocDir, "NG" & path2)
            iniSocDir = System.IO.Path.Combine(gstrIniCSV_WRITE_PATH, "Write_NG_FILE")
            lblWriteNG_File.Text = System.IO.Path.Combine(iniSocDir, "NG" & path2)


            ' "13A" makes F10 available. F11 stays hidden, so choosing another file first needs
            ' F3, which clears these paths.
            ReShowFuncBtn("13A")
            lblMessage.Text = " F10.読込み で指定のＣＳＶファイルを読込みます"
            Refresh()

        End If
    End Sub
    ''' <summary>
    ''' Write step: needs a non-empty OK file and a reservation name, asks for confirmation only
    ''' when gblnIni実行chk is set (with No as the default button), and then runs ExecuteWrite on the
    ''' OK file.
    ''' </summary>
    Private Sub btn12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn12.Click

        Dim strFilePathName As String = Me.lblCheckOK_File.Text
        Dim strMsg As String = ""
        ' OrElse keeps GetFileInfo from running on a missing file; an OK file of zero length means
        ' no line passed the check.
        If Not My.Computer.FileSystem.FileExists(strFilePathName) OrElse
            My.Computer.FileSystem.GetFileInfo(strFilePathName).Length = 0 Then
            strMsg = "書込みデータは在りません。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Trim(Me.txtTOKUBAI_NM.Text) = "" Then
            strMsg = "予約名称を設定してください。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
            ActiveControl = txtTOKUBAI_NM
            Exit Sub
        End If

        If gblnIni実行chk Then '登録処理実行の為のチェック有り
            strMsg = "ＣＳＶファイルの取込を実行します。" & vbCrLf &
                     "　　　　 よろしいですか？"

            If MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> _
                    Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        btn12.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        pbr1.Value = 0
        ' Sized from the OK count shown on screen, with +1 so that ExecuteWrite's line counter,
        ' which counts every OK-file line, stays within range.
        pbr1.Maximum = fncCheck_CInt(Me.lblCheckOK_Count.Text) + 1
        lblMessage.Text = " データベースへ書込み中・・・ "
        Refresh()

        ' ExecuteWrite returns an empty string on success; otherwise the message describes the
        ' first failure or the cancel, and the counts it has set on screen show how far it got.
        strMsg = ExecuteWrite(strFilePathName)
        If strMsg <> "" Then
            MessageBox.Show(strMsg &
                            "　　　　処理を中止します。", "確認", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
        Else
            strMsg = "データベースへの書込みを終了しました。" & vbCrLf &
                     "結果の件数を確認して下さい。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
        End If

        pbr1.Value = pbr1.Maximum
        lblMessage.Text = ""
        Me.Cursor = Cursors.Default
        btn12.Enabled = True
        ' "13" leaves only F1 and F3, so the same OK file cannot be written twice without going
        ' back through F3 and F11.
        ReShowFuncBtn("13")
        Refresh()

    End Sub

    ' **********************************************************************************
    '   処理名  ： サブ処理（フォーム制御）
    ' 
    '   機能    ： 共通項目のフォーム制御処理を行う。
    '               主に初期表示、キー入力以外の操作を行う
    '
    ' **********************************************************************************
    '-----------------------------------------------------------------------------------

    Private Sub subInit_HeadPanel()
        With Me
            'フォーム
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            ' KeyPreview is what routes F1 to F12 to frmCsv_KeyDown whichever control has focus.
            .KeyPreview = True
            .Text = " "            ' なんか入るので消す
            .FormBorderStyle = FormBorderStyle.Fixed3D       ' サイズ変更不可
        End With

    End Sub 'Private Sub subInit_HeadPanel()
    '-----------------------------------------------------------------------------------

    ' **********************************************************************************
    '   処理名  ： サブ処理（フォーム制御）
    ' 
    '   機能    ： コントロールのクリア
    '
    ' **********************************************************************************
    '-----------------------------------------------------------------------------------

    Private Sub ClearControl()

        ' Clearing lblCheckOK_File, lblCheckNG_File and lblWriteNG_File also clears the paths that
        ' F10, F12 and the report buttons depend on, so after this a new file must be chosen.
        Me.lblFileName.Text = ""
        Me.lblCheckOK_File.Text = ""
        Me.lblCheckNG_File.Text = ""
        Me.lblWriteNG_File.Text = ""
        lblReadCount.Text = ""
        lblCheckOK_Count.Text = ""
        lblCheckNG_Count.Text = ""
        lbl書込対象Count.Text = ""
        lblWriteOK_Count.Text = ""
        lblWriteNG_Count.Text = ""
        txtTOKUBAI_NM.Text = ""

        pbr1.Value = 0
    End Sub 'Private Sub ClearControl()
    '-----------------------------------------------------------------------------------


    Private Sub btnReportReadErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportReadErr.Click
        Dim intCount As Integer
        Dim strFile As String
        Dim intType As Integer
        Dim strMsg As String

        ' The count is read back from the label text produced by Check_CreateFile, so an empty or
        ' zero count means there is nothing to report.
        intCount = MyLib.Tool.TrimCInt(Me.lblCheckNG_Count.Text, "/: ,")
        ' The report reads the ".Info" companion, whose lines come from MakeErrStr or the
        ' blank-line format: line number, message, field name, value, store, code, JAN, and an
        ' empty last field.
        strFile = Me.lblCheckNG_File.Text & ".Info"
        intType = 1

        strMsg = "該当のエラー情報はありません。"

        If intCount = 0 OrElse Not My.Computer.FileSystem.FileExists(strFile) OrElse
            My.Computer.FileSystem.GetFileInfo(strFile).Length = 0 Then
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Type 1 selects the read-error report layout in ShowReport.
        ShowReport(strFile, intType, Me)

    End Sub

    Private Sub btnReportWriteErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportWriteErr.Click
        Dim intCount As Integer
        Dim strFile As String
        Dim intType As Integer
        Dim strMsg As String

        ' Same check as the read-error report, but on the write-NG counts and the ".Info" file
        ' written by ExecuteWrite, whose lines come from MakeErrInfoStr; type 2 selects the
        ' matching layout.
        intCount = Tool.TrimCInt(Me.lblWriteNG_Count.Text, "/: ,")
        strFile = Me.lblWriteNG_File.Text & ".Info"
        intType = 2

        strMsg = "該当のエラー情報はありません。"

        If intCount = 0 OrElse Not My.Computer.FileSystem.FileExists(strFile) OrElse
              My.Computer.FileSystem.GetFileInfo(strFile).Length = 0 Then
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ShowReport(strFile, intType, Me)

    End Sub

    ''' <summary>
    ''' Builds the report chosen by intReportType over the given ".Info" file, runs it in landscape
    ''' and shows it in frmView modally; the form's message and progress bar are reset only after
    ''' the viewer closes.
    ''' </summary>
    Public Sub ShowReport(ByVal strFileName As String, ByVal intReportType As Integer, ByVal frm As Form)
        Dim rptError As DataDynamics.ActiveReports.ActiveReport = Nothing

        Me.Cursor = Cursors.WaitCursor

        pbr1.Value = 3
        pbr1.Maximum = 10

        lblMessage.Text = " エラーレポート作成中・・・ "
        Refresh()

        ' Only the values 1 and 2 are assigned a report class.
        Select Case intReportType
            Case 1
                rptError = New rptErrList(strFileName)
            Case 2
                rptError = New rptErrListWrite(strFileName)
        End Select

        rptError.Document.Printer.Landscape = True
        rptError.Run()

        frmView.Viewer1.Document = rptError.Document
        Me.Cursor = Cursors.Default
        ' ShowDialog blocks until the viewer is closed, so the lines after it run once the user
        ' has finished with the report.
        frmView.ShowDialog()
        Refresh()

        lblMessage.Text = ""
        pbr1.Value = pbr1.Maximum

    End Sub

    '-----------------------------------------------------------------------------------
    Private Sub ReShowFuncBtn(ByVal strShowBtn As String)

        Dim i As Integer
        Dim blnBtnEnable As Boolean

        '全て使用不可
        blnBtnEnable = False
        ' Every button and its label are hidden first, so the argument lists the complete set that
        ' ends up visible, not additions to the current set.
        btn01.Visible = blnBtnEnable
        lbl01.Visible = blnBtnEnable
        btn02.Visible = blnBtnEnable
        lbl02.Visible = blnBtnEnable
        btn03.Visible = blnBtnEnable
        lbl03.Visible = blnBtnEnable
        btn04.Visible = blnBtnEnable
        lbl04.Visible = blnBtnEnable
        btn05.Visible = blnBtnEnable
        lbl05.Visible = blnBtnEnable
        btn06.Visible = blnBtnEnable
        lbl06.Visible = blnBtnEnable
        btn07.Visible = blnBtnEnable
        lbl07.Visible = blnBtnEnable
        btn08.Visible = blnBtnEnable
        lbl08.Visible = blnBtnEnable
        btn09.Visible = blnBtnEnable
        lbl09.Visible = blnBtnEnable
        btn10.Visible = blnBtnEnable
        lbl10.Visible = blnBtnEnable
        btn11.Visible = blnBtnEnable
        lbl11.Visible = blnBtnEnable
        btn12.Visible = blnBtnEnable
        lbl12.Visible = blnBtnEnable

        '指定されたボタン
        blnBtnEnable = True
        ' Each character turns on one key: "1" to "9" for F1 to F9, and "A", "B", "C" (either
        ' case) for F10, F11, F12. "13C" therefore shows F1, F3 and F12; unknown characters are
        ' ignored.
        For i = 0 To strShowBtn.Length - 1

            Select Case strShowBtn.Substring(i, 1)
                Case "1"
                    btn01.Visible = blnBtnEnable
                    lbl01.Visible = blnBtnEnable
                Case "2"
                    btn02.Visible = blnBtnEnable
                    lbl02.Visible = blnBtnEnable
                Case "3"
                    btn03.Visible = blnBtnEnable
                    lbl03.Visible = blnBtnEnable
                Case "4"
                    btn04.Visible = blnBtnEnable
                    lbl04.Visible = blnBtnEnable
                Case "5"
                    btn05.Visible = blnBtnEnable
                    lbl05.Visible = blnBtnEnable
                Case "6"
                    btn06.Visible = blnBtnEnable
                    lbl06.Visible = blnBtnEnable
                Case "7"
                    btn07.Visible = blnBtnEnable
                    lbl07.Visible = blnBtnEnable
                Case "8"
                    btn08.Visible = blnBtnEnable
                    lbl08.Visible = blnBtnEnable
                Case "9"
                    btn09.Visible = blnBtnEnable
                    lbl09.Visible = blnBtnEnable
                Case "A", "a"
                    btn10.Visible = blnBtnEnable
                    lbl10.Visible = blnBtnEnable
                Case "B", "b"
                    btn11.Visible = blnBtnEnable
                    lbl11.Visible = blnBtnEnable
                Case "C", "c"
                    btn12.Visible = blnBtnEnable
                    lbl12.Visible = blnBtnEnable
            End Select
        Next

    End Sub 'Private Sub ReShowFuncBtn(ByVal strShowBtn As String)
    '-----------------------------------------------------------------------------------

    Private Function GetPdfFileName() As String
        Return ""
    End Function
    '-----------------------------------------------------------------------------------

    ' **********************************************************************************
    '   処理名  ： Read File Check and Create Write File
    ' 
    '   機能    ： ＣＳＶの各行の入力データが正しいかをチェック
    '               ＯＫのデータは 書込用テーブルへセット
    ' 
    '   戻り値  ： "" = 正常 End
    '               メッセージ = エラー
    '
    '   備考    ： 
    '
    ' **********************************************************************************
    '-----------------------------------------------------------------------------------
    Private Function Check_CreateFile(ByVal strSocFile As String) As String
        '処理結果ファイル

        Dim strOKFile As String = lblCheckOK_File.Text
        ' The three output paths come from the labels set by btn11_Click: the OK file, the NG file
        ' with the raw rejected lines, and its ".Info" companion with one error description per
        ' rejected line.
        Dim strOutFile1 As String = lblCheckNG_File.Text
        Dim strOutFile2 As String = lblCheckNG_File.Text & ".Info"

        Dim strData As String = ""
        Dim intRecCnt As Integer = 0
        Dim strFields() As String
        Dim strMsg As String = ""
        Dim intErrCounts As Integer = 0

        Dim strLineErrList As String = ""
        Dim blnTitleLine As Boolean = True  'タイトルLineチェック  True:１行めがタイトルLine

        ' A fresh table, so rows from an earlier read cannot collide with this one's primary key.
        ' gblnCancel is cleared so that an F3 pressed before this run does not stop it at once.
        mdtbOkFile = CreateCsvTable()
        gblnCancel = False

        Try

            ' 処理後ファイル
            If System.IO.File.Exists(strOKFile) Then
                ' Old outputs are deleted because the writers below open in append mode; without
                ' the deletes, a second read on the same day would add to the previous results.
                System.IO.File.Delete(strOKFile)
            End If
            ' エラーファイル
            If System.IO.File.Exists(strOutFile1) Then
                System.IO.File.Delete(strOutFile1)
            End If
            ' エラーファイル（Info）
            If System.IO.File.Exists(strOutFile2) Then
                System.IO.File.Delete(strOutFile2)
            End If

            '読込ファイルをオープン
            Using fs As IO.Stream = IO.File.Open(strSocFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                Using sr As New System.IO.StreamReader(fs, System.Text.Encoding.Default)


                    ' Both error writers stay open for the whole loop, so NG lines appear in
                    ' source order.
                    Using swErr As New System.IO.StreamWriter(strOutFile1, True, System.Text.Encoding.Default)
                        Using swErrInfo As New System.IO.StreamWriter(strOutFile2, True, System.Text.Encoding.Default)

                            Do While sr.EndOfStream = False
                                ' intRecCnt counts physical lines including the header, so it
                                ' matches the line number a user sees in an editor, and that
                                ' number is what goes into the error files and the LINE column.
                                intRecCnt += 1
                                strData = sr.ReadLine()

                                ' The header is skipped here without any check, because
                                ' btn10_Click has already checked it.
                                If blnTitleLine = True Then
                                    blnTitleLine = False

                                ElseIf strData.Length = 0 Then

                                    ' A blank line counts as an error but goes only to the Info
                                    ' file, not to the NG data file, since there is no data to
                                    ' copy. It is reported as the line number, "空白行" and six empty
                                    ' fields.
                                    intErrCounts += 1
                                    strLineErrList = String.Format("{0},{1},{2},{3},{4},{5},{6},{7}", _
                                            intRecCnt, "空白行", "", "", "", "", "", "", "")

                                    ' エラーファイル2 Info
                                    swErrInfo.WriteLine(strLineErrList)

                                Else
                                    ' Split does no quote handling, so a value that contains a
                                    ' comma changes the field count.
                                    strFields = strData.Split(",")


                                    ' A wrong field count stops the whole read rather than
                                    ' rejecting the one line; the files written so far stay as
                                    ' they are, and the caller shows the message.
                                    If strFields.Length <> 16 Then
                                        strMsg = "項目数が不正です。"
                                        Exit Do
                                    End If

                                    'CODE項目チェックセット
                                    strLineErrList = Check_Value(strFields, intRecCnt)
                                    ' Check_Value returns an empty string when the line is valid,
                                    ' or one formatted error line for the first problem it finds.
                                    If strLineErrList <> "" Then
                                        intErrCounts += 1

                                        ' エラーファイル1
                                        swErr.WriteLine(strData)
                                        ' エラーファイル2 Info
                                        swErrInfo.WriteLine(strLineErrList)

                                    Else
                                        ' intURI and intSIR start at -1 and are passed to
                                        ' GetTaxKubn, then on to AddOkFileTable, which copies a
                                        ' price instead of computing tax when the value is 2.
                                        Dim intURI As Integer = -1
                                        Dim intSIR As Integer = -1

                                        ' The store and JAN are checked against the item master
                                        ' here; any result other than 1 rejects the line as 商品未登録.
                                        If GetTaxKubn(Tool.TrimCInt(strFields(CSV.TENPO), "/: ,"), Tool.TrimCLng(strFields(CSV.JAN), "/: ,"), intURI, intSIR) = 1 Then
                                            ' AddOkFileTable returns False on any exception,
                                            ' including the primary-key clash from a second line
                                            ' with the same TENPO, CD and JAN, and every False is
                                            ' reported as 商品ｺｰﾄﾞ重複.
                                            If AddOkFileTable(strFields, intRecCnt, intURI, intSIR) = False Then
                                                intErrCounts += 1
                                                strLineErrList = MakeErrStr(intRecCnt, "商品ｺｰﾄﾞ重複", CSV.JAN, strFields)
                                                swErrInfo.WriteLine(strLineErrList)
                                                swErr.WriteLine(strData)
                                            End If
                                        Else
                                            intErrCounts += 1
                                            strLineErrList = MakeErrStr(intRecCnt, "商品未登録", CSV.JAN, strFields)
                                            swErrInfo.WriteLine(strLineErrList)
                                            swErr.WriteLine(strData)
                                        End If

                                        '処理中表示
                                        If intRecCnt Mod 500 = 0 Then
                                            ' The progress update and the cancel check below run
                                            ' only for lines that passed Check_Value. A stretch of
                                            ' rejected lines therefore neither moves the bar nor
                                            ' notices F3, and the bar only moves when a passing
                                            ' line falls on a multiple of 500.
                                            pbr1.Value = intRecCnt
                                            Application.DoEvents()
                                        End If
                                        ' キャンセルされた
                                        If gblnCancel Then
                                            ' After a cancel the loop ends with the outputs
                                            ' written so far, and the caller treats the message as
                                            ' a failure, so the screen does not reach the write
                                            ' stage.
                                            strMsg = "ユーザーにより中止されました。"
                                            Exit Do
                                        End If
                                    End If
                                End If

                            Loop

                        End Using
                    End Using
                End Using
            End Using

            'OK CSVファイルにセット
            If mdtbOkFile.Rows.Count > 0 Then

                ' Nothing is written when no row was accepted, which leaves the OK file absent;
                ' btn12_Click then refuses to write.
                Using swOK As New System.IO.StreamWriter(strOKFile, True, System.Text.Encoding.Default)
                    Dim dvFile As DataView

                    dvFile = mdtbOkFile.DefaultView
                    ' With CD descending, the rows without a code (0) come last within each store,
                    ' after every store-and-code group; ExecuteWrite relies on rows with the same
                    ' store and code being adjacent.
                    dvFile.Sort = "TENPO, CD desc, JAN"
                    For Each drwV As DataRowView In dvFile
                        strData = ""
                        For i As Integer = 0 To mdtbOkFile.Columns.Count - 1
                            ' Values go out in the column order of CreateCsvTable, with LINE
                            ' first, which is why ExecuteWrite reads TENPO at index 1 and NEW_DKIN
                            ' at index 16. Text fields are written as read.
                            strData &= "," & drwV.Item(i).ToString()
                        Next
                        ' Substring(1) drops the leading comma added before the first column.
                        swOK.WriteLine(strData.Substring(1))
                    Next
                End Using
            End If

            With Me
                ' These counts are what btn12_Click and btnReportReadErr_Click read back from the
                ' screen.
                .lblCheckOK_Count.Text = mdtbOkFile.Rows.Count.ToString("#,##0")
                .lblCheckNG_Count.Text = intErrCounts.ToString("#,##0")
            End With
            '
        Catch ex As Exception
            ' Any I/O or conversion failure ends the read with the exception text as the message,
            ' and it is also logged with the source file name.
            strMsg = ex.Message
            gobjCommDB.psbログ出力("読込失敗 FileName=" & strSocFile & "  " & ex.Message)

        End Try

        Return strMsg
    End Function 'Private Function Check_CreateFile(ByVal strSocFile As String) As String

    ''' <summary>
    ''' Defines the layout of accepted rows, which is also the column layout of the OK file. The
    ''' primary key TENPO, CD, JAN makes Rows.Add throw on a duplicate, and Check_CreateFile counts
    ''' that as 商品ｺｰﾄﾞ重複.
    ''' </summary>
    Private Function CreateCsvTable() As DataTable

        Dim dtbWork As New DataTable
        Dim columnKey(2) As DataColumn

        ' LINE keeps the source line number so that write errors can point back to the original
        ' CSV line.
        dtbWork.Columns.Add("LINE", GetType(Integer))
        dtbWork.Columns.Add("TENPO", GetType(Integer))
        dtbWork.Columns.Add("CD", GetType(Integer))
        dtbWork.Columns.Add("S_DATE", GetType(Integer))
        dtbWork.Columns.Add("JAN", GetType(Int64))
        dtbWork.Columns.Add("JAN_NM", GetType(String))
        dtbWork.Columns.Add("BUMON", GetType(String))
        dtbWork.Columns.Add("BUMON_NM", GetType(String))

        dtbWork.Columns.Add("TAXNO", GetType(Integer))
        dtbWork.Columns.Add("NEW_UKINS", GetType(Decimal))
        dtbWork.Columns.Add("NEW_UKIN", GetType(Decimal))
        dtbWork.Columns.Add("TAXNO2", GetType(Integer))
        dtbWork.Columns.Add("NEW_UKINS_K2", GetType(Decimal))
        dtbWork.Columns.Add("NEW_UKIN_K2", GetType(Decimal))

        dtbWork.Columns.Add("TAXNO_D", GetType(Integer))
        dtbWork.Columns.Add("NEW_DKINS", GetType(Decimal))
        dtbWork.Columns.Add("NEW_DKIN", GetType(Decimal))

        dtbWork.Columns("TENPO").DefaultValue = 0
        dtbWork.Columns("CD").DefaultValue = 0
        dtbWork.Columns("JAN").DefaultValue = 0

        ' With CD in the key, the same JAN may appear under different codes of one store, but only
        ' once within one store and code.
        columnKey(0) = dtbWork.Columns("TENPO")
        columnKey(1) = dtbWork.Columns("CD")
        columnKey(2) = dtbWork.Columns("JAN")
        dtbWork.PrimaryKey = columnKey

        Return dtbWork
    End Function

    ''' <summary>
    ''' Converts one validated CSV line into a row of mdtbOkFile. When only one of a price pair is
    ''' given, it fills in the other. Returns False instead of throwing, so a conversion error or a
    ''' duplicate key becomes a rejected line.
    ''' </summary>
    Private Function AddOkFileTable(ByVal strFields() As String, ByVal intLine As Integer, intURITAX As Integer, intSIRTAX As Integer) As Boolean
        Dim drwNew As DataRow
        Dim decUKIN As Decimal
        Dim decDKIN As Decimal
        Dim decUKIN_K2 As Decimal
        Dim decDKINS As Decimal
        Dim decUKINS As Decimal
        Dim decUKINS_K2 As Decimal
        Dim intSTRDATE As Integer
        Dim intTAXNO As Integer
        Dim intTAXNO2 As Integer
        Dim intTAXNO_D As Integer
        Dim taxInfo As clsTAXMF.TaxInfo

        drwNew = mdtbOkFile.NewRow

        Try
            'intSTRDATE
            intSTRDATE = Tool.TrimCInt(strFields(CSV.S_DATE), "/: ,")

            ' These are implicit string-to-Decimal conversions; a value that does not convert
            ' throws into the Catch below and the line is rejected.
            decUKIN = strFields(CSV.NEW_UKIN)
            decUKINS = strFields(CSV.NEW_UKINS)
            decUKIN_K2 = strFields(CSV.NEW_UKIN_K2)
            decUKINS_K2 = strFields(CSV.NEW_UKINS_K2)

            decDKIN = strFields(CSV.NEW_DKIN)
            decDKINS = strFields(CSV.NEW_DKINS)

            intTAXNO = Tool.TrimCInt(strFields(CSV.TAXNO), "/: ,")
            intTAXNO2 = Tool.TrimCInt(strFields(CSV.TAXNO2), "/: ,")
            intTAXNO_D = Tool.TrimCInt(strFields(CSV.TAXNO_D), "/: ,")

            drwNew.Item("LINE") = intLine

            drwNew.Item("TENPO") = Tool.TrimCInt(strFields(CSV.TENPO), "/: ,")
            drwNew.Item("CD") = Tool.TrimCInt(strFields(CSV.CD), "/: ,")
            drwNew.Item("S_DATE") = intSTRDATE
            drwNew.Item("JAN") = Tool.TrimCLng(strFields(CSV.JAN), "/: ,")
            drwNew.Item("JAN_NM") = "" & strFields(CSV.JAN_NM)
            drwNew.Item("BUMON") = "" & strFields(CSV.BUMON)
            drwNew.Item("BUMON_NM") = "" & strFields(CSV.BUMON_NM)

            drwNew.Item("TAXNO") = intTAXNO
            drwNew.Item("NEW_UKIN") = decUKIN
            drwNew.Item("NEW_UKINS") = decUKINS
            drwNew.Item("TAXNO2") = intTAXNO2
            drwNew.Item("NEW_UKIN_K2") = decUKIN_K2
            drwNew.Item("NEW_UKINS_K2") = decUKINS_K2

            drwNew.Item("TAXNO_D") = intTAXNO_D
            drwNew.Item("NEW_DKIN") = decDKIN
            drwNew.Item("NEW_DKINS") = decDKINS

            ' Each pair holds a price without tax (UKIN) and with tax (UKINS), since UKINS is
            ' filled with GetPriceWithTax(UKIN) and UKIN with GetPriceWithoutTax(UKINS). A pair is
            ' completed only when exactly one side is non-zero. For example, UKIN 100 with UKINS 0
            ' fills UKINS from the tax rate of TAXNO on S_DATE, while both zero or both set are
            ' stored as given.
            If decUKINS = 0 AndAlso decUKIN <> 0 Then
                ' When GetTaxKubn left 2, the given price is copied to the other side unchanged,
                ' with no tax calculation.
                If intURITAX = 2 Then
                    drwNew.Item("NEW_UKINS") = decUKIN
                Else
                    ' If no tax entry is found, the missing side stays at the value read from the
                    ' CSV, that is 0.
                    taxInfo = gobjTaxmf.GetTaxInfo(intTAXNO, intSTRDATE)
                    If Not taxInfo Is Nothing Then
                        drwNew.Item("NEW_UKINS") = gobj共通TAX.GetPriceWithTax(decUKIN, taxInfo.RITU, 0,
                                                                     gint端数処理)
                    End If
                End If
            ElseIf decUKINS <> 0 AndAlso decUKIN = 0 Then
                If intURITAX = 2 Then
                    drwNew.Item("NEW_UKIN") = decUKINS
                Else
                    taxInfo = gobjTaxmf.GetTaxInfo(intTAXNO, intSTRDATE)
                    If Not taxInfo Is Nothing Then
                        drwNew.Item("NEW_UKIN") = gobj共通TAX.GetPriceWithoutTax(decUKINS, taxInfo.RITU, 0,
                                                                     gint端数処理)
                    End If
                End If
            End If

            ' The second selling-price pair follows the same rules but uses TAXNO2 for the rate,
            ' still under intURITAX.
            If decUKINS_K2 = 0 AndAlso decUKIN_K2 <> 0 Then
                If intURITAX = 2 Then
                    drwNew.Item("NEW_UKINS_K2") = decUKIN_K2
                Else
                    taxInfo = gobjTaxmf.GetTaxInfo(intTAXNO2, intSTRDATE)
                    If Not taxInfo Is Nothing Then
                        drwNew.Item("NEW_UKINS_K2") = gobj共通TAX.GetPriceWithTax(decUKIN_K2, taxInfo.RITU, 0,
                                                                     gint端数処理)
                    End If
                End If
            ElseIf decUKINS_K2 <> 0 AndAlso decUKIN_K2 = 0 Then
                If intURITAX = 2 Then
                    drwNew.Item("NEW_UKIN_K2") = decUKINS_K2
                Else
                    taxInfo = gobjTaxmf.GetTaxInfo(intTAXNO2, intSTRDATE)
                    If Not taxInfo Is Nothing Then
                        drwNew.Item("NEW_UKIN_K2") = gobj共通TAX.GetPriceWithoutTax(decUKINS_K2, taxInfo.RITU, 0,
                                                                     gint端数処理)
                    End If
                End If
            End If


            ' The DKIN pair uses TAXNO_D for the rate and intSIRTAX instead of intURITAX for the
            ' copy rule.
            If decDKINS = 0 AndAlso decDKIN <> 0 Then
                If intSIRTAX = 2 Then
                    drwNew.Item("NEW_DKINS") = decDKIN
                Else
                    taxInfo = gobjTaxmf.GetTaxInfo(intTAXNO_D, intSTRDATE)
                    If Not taxInfo Is Nothing Then
                        drwNew.Item("NEW_DKINS") = gobj共通TAX.GetPriceWithTax(decDKIN, taxInfo.RITU, 0,
                                                                     gint端数処理)
                    End If
                End If
            ElseIf decDKINS <> 0 AndAlso decDKIN = 0 Then
                If intSIRTAX = 2 Then
                    drwNew.Item("NEW_DKIN") = decDKINS
                Else
                    taxInfo = gobjTaxmf.GetTaxInfo(intTAXNO_D, intSTRDATE)
                    If Not taxInfo Is Nothing Then
                        drwNew.Item("NEW_DKIN") = gobj共通TAX.GetPriceWithoutTax(decDKINS, taxInfo.RITU, 0,
                                                                     gint端数処理)
                    End If
                End If
            End If

            ' The row is added only after every field is set, so a conversion failure above leaves
            ' the table unchanged. This Add is also where a duplicate key throws.
            mdtbOkFile.Rows.Add(drwNew)

        Catch ex As Exception
            ' Every exception maps to False; Check_CreateFile writes the line to both NG files.
            Return False
        End Try
        Return True
    End Function
    ' **********************************************************************************
    '   処理名  ： CSVの値チェック
    ' 
    '   機能    ： 
    '
    '   戻り値  ： "" = 正常 End
    '
    '   備考    ： 
    '
    ' **********************************************************************************
    '-----------------------------------------------------------------------------------
    Private Function Check_Value(ByVal strFields() As String, ByVal intLine As Integer) As String
        Dim decTenpo As Decimal
        Dim decNum As Decimal
        Dim intWork As Integer
        Dim intSTRDATE As Integer

        ' The checks run in a fixed order and return at the first failure, so a line reports at
        ' most one error, the one for the earliest failing field.
        decTenpo = Tool.TrimCInt(strFields(CSV.TENPO), "/: ,")

        ' Store 0, which includes an empty field, is rejected together with stores that the store
        ' table reports as 未登録.
        If decTenpo = 0 OrElse fncGetNM_MyTable(gdtbTENPO, decTenpo) = "未登録" Then
            Return MakeErrStr(intLine, "店舗 未登録", CSV.TENPO, strFields)
        End If

        intSTRDATE = Tool.TrimCInt(strFields(CSV.S_DATE), "/: ,")
        ' S_DATE must convert to a number of exactly eight digits. An empty field gives 0 and
        ' fails, and so does any value with a leading zero, since it disappears in the conversion.
        If intSTRDATE.ToString.Length <> 8 Then
            Return MakeErrStr(intLine, "値 不正", CSV.S_DATE, strFields)
        End If

        decNum = Tool.TrimCInt(strFields(CSV.CD), "/: ,")
        ' CD must be at most 999; 0 is allowed and means Insert will assign a new code at write
        ' time.
        If decNum > 999 Then
            Return MakeErrStr(intLine, "値 不正", CSV.CD, strFields)
        End If

        intWork = Tool.TrimCInt(strFields(CSV.TAXNO), "/: ,")
        ' The tax code is looked up for the line's own S_DATE, so a code that is only valid for
        ' other dates fails here.
        If gobjTaxmf.GetTaxInfo(intWork, intSTRDATE) Is Nothing Then
            Return MakeErrStr(intLine, "税ﾏｽﾀｰに無し", CSV.TAXNO, strFields)
        End If

        ' All six price fields must be numeric after trimming; an empty field is not numeric and
        ' fails.
        If Not IsNumeric(Trim(strFields(CSV.NEW_UKIN))) Then
            Return MakeErrStr(intLine, "値 不正", CSV.NEW_UKIN, strFields)
        End If
        If Not IsNumeric(Trim(strFields(CSV.NEW_UKINS))) Then
            Return MakeErrStr(intLine, "値 不正", CSV.NEW_UKINS, strFields)
        End If

        If Not IsNumeric(Trim(strFields(CSV.NEW_UKIN_K2))) Then
            Return MakeErrStr(intLine, "値 不正", CSV.NEW_UKIN_K2, strFields)
        End If
        If Not IsNumeric(Trim(strFields(CSV.NEW_UKINS_K2))) Then
            Return MakeErrStr(intLine, "値 不正", CSV.NEW_UKINS_K2, strFields)
        End If

        intWork = Tool.TrimCInt(strFields(CSV.TAXNO2), "/: ,")
        ' A second tax code of 0 means the second price pair is unused, so any non-zero price in
        ' it is an error; a non-zero code must exist in the tax master for S_DATE.
        If intWork = 0 Then
            If Tool.TrimCDec(strFields(CSV.NEW_UKIN_K2), "/: ,") <> 0 Then
                Return MakeErrStr(intLine, "税ｺｰﾄﾞ=0 で金額有り", CSV.NEW_UKIN_K2, strFields)
            End If
            If Tool.TrimCDec(strFields(CSV.NEW_UKINS_K2), "/: ,") <> 0 Then
                Return MakeErrStr(intLine, "税ｺｰﾄﾞ=0 で金額有り", CSV.NEW_UKINS_K2, strFields)
            End If
        ElseIf gobjTaxmf.GetTaxInfo(intWork, intSTRDATE) Is Nothing Then
            Return MakeErrStr(intLine, "税ﾏｽﾀｰに無し", CSV.TAXNO2, strFields)
        End If


        If Not IsNumeric(Trim(strFields(CSV.NEW_DKIN))) Then
            Return MakeErrStr(intLine, "値 不正", CSV.NEW_DKIN, strFields)
        End If
        If Not IsNumeric(Trim(strFields(CSV.NEW_DKINS))) Then
            Return MakeErrStr(intLine, "値 不正", CSV.NEW_DKINS, strFields)
        End If

        intWork = Tool.TrimCInt(strFields(CSV.TAXNO_D), "/: ,")
        ' Same rule for the D prices and TAXNO_D.
        If intWork = 0 Then
            If Tool.TrimCDec(strFields(CSV.NEW_DKIN), "/: ,") <> 0 Then
                Return MakeErrStr(intLine, "税ｺｰﾄﾞ=0 で金額有り", CSV.NEW_DKIN, strFields)
            End If
            If Tool.TrimCDec(strFields(CSV.NEW_DKINS), "/: ,") <> 0 Then
                Return MakeErrStr(intLine, "税ｺｰﾄﾞ=0 で金額有り", CSV.NEW_DKINS, strFields)
            End If
        ElseIf gobjTaxmf.GetTaxInfo(intWork, intSTRDATE) Is Nothing Then
            Return MakeErrStr(intLine, "税ﾏｽﾀｰに無し", CSV.TAXNO_D, strFields)
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Builds one 8-field line for the Info file: line number, message, the field's display name
    ''' from gstrFieldNM, its raw value, then the raw TENPO, CD and JAN values, and an empty last
    ''' field.
    ''' </summary>
    Private Function MakeErrStr(ByVal intLine As Integer, ByVal strErr As String, ByVal enmCsv As CSV, ByVal strFields() As String) As String
        Dim strLines(7) As String

        strLines(0) = intLine.ToString
        strLines(1) = strErr
        strLines(2) = gstrFieldNM(enmCsv)
        strLines(3) = strFields(enmCsv)
        strLines(4) = strFields(CSV.TENPO)
        strLines(5) = strFields(CSV.CD)
        strLines(6) = strFields(CSV.JAN)
        strLines(7) = ""

        Return String.Join(",", strLines)

    End Function

    ''' <summary>
    ''' Counts the fields that are numeric; more than five means the line looks like data, for
    ''' example a 16-field data row, while a header of field names gives 0 and returns False.
    ''' </summary>
    Private Function CheckTitleLine(ByVal str1Line As String) As Boolean
        Dim intCnt As Integer = 0
        Dim strArray() As String

        strArray = str1Line.Split(",")
        For Each str As String In strArray
            If IsNumeric(str) Then intCnt += 1
        Next

        If intCnt > 5 Then

            Return True
        End If

        Return False
    End Function


    '-----------------------------------------------------------------------------------
    Public Sub subMoveToBackDir(ByVal strFileName As String, Optional ByVal blnErr As Boolean = False)
    End Sub
    '-----------------------------------------------------------------------------------
    ' **********************************************************************************
    '   処理名  ： データベースへの書込処理
    ' 
    '   機能    ： 
    '
    '   戻り値  ： 
    '
    '   備考    ： 
    '
    ' **********************************************************************************
    '-----------------------------------------------------------------------------------
    Private Function ExecuteWrite(ByVal strFileName As String) As String
        ' Reads the OK file line by line and gathers consecutive rows with the same store and code
        ' into gobjBAIHN.mudtM, holding at most gintMAX伝票行 rows. A batch is sent to Insert when
        ' the key changes, when it is full, or at the end of the file. The first failed Insert
        ' ends the run.
        Dim strMsg As String = ""
        Dim intCountM As Integer = 0

        Dim intCD As Integer
        Dim intTENPO As Integer
        Dim strTenpoCD As String
        Dim strTenpoCD_Old As String
        Dim intOKCount As Integer
        Dim intErrCount As Integer
        Dim intLineCount As Integer

        ' Overflow rows are copied into the write-NG file as read.
        Dim strNGFile As String = lblWriteNG_File.Text
        ' The write-error Info companion; its lines come from MakeErrInfoStr.
        Dim strOutFile2 As String = lblWriteNG_File.Text & ".Info"
        Dim strInfo As String
        Dim strData As String = ""
        Dim strFields() As String

        strTenpoCD_Old = ""
        intOKCount = 0
        intErrCount = 0
        intLineCount = 0


        ' Store-and-code keys whose batch has already been committed. A later row with the same
        ' non-zero code must not be written, because Insert deletes and rewrites the whole store
        ' and code, which would erase the committed batch.
        Dim lstWriteOK_TenpoCD As New List(Of String)
        gobjCommDB.psbログ出力("書込処理 開始 " & strFileName)

        Try

            If System.IO.File.Exists(strNGFile) Then
                System.IO.File.Delete(strNGFile)
            End If

            If System.IO.File.Exists(strOutFile2) Then
                System.IO.File.Delete(strOutFile2)
            End If

            ' Resets the name suffix, so the first batch given a new code in this run is named
            ' with "-1".
            mintNumber = 0
            Using fs As IO.Stream = IO.File.Open(strFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                Using sr As New System.IO.StreamReader(fs, System.Text.Encoding.Default)

                    Using swNG As New System.IO.StreamWriter(strNGFile, True, System.Text.Encoding.Default)
                        Using swErr As New System.IO.StreamWriter(strOutFile2, True, System.Text.Encoding.Default)

                            Do While sr.EndOfStream = False

                                strData = sr.ReadLine()
                                strFields = strData.Split(",")

                                intLineCount += 1
                                ' The indexes follow the column order of CreateCsvTable: 0 LINE, 1
                                ' TENPO, 2 CD, 3 S_DATE, 4 JAN, 8 TAXNO and so on up to 16
                                ' NEW_DKIN.
                                intTENPO = Tool.TrimCInt(strFields(1), "/: ,")
                                intCD = Tool.TrimCInt(strFields(2), "/: ,")

                                ' Builds a fixed-width key from the store and the code; store 12
                                ' with code 5 gives "00012" & "0005" = "000120005".
                                strTenpoCD = intTENPO.ToString.PadLeft(5, "0"c) &
                                    intCD.ToString.PadLeft(4, "0"c)

                                If intCountM > 0 Then
                                    ' The pending batch is flushed before the current row is
                                    ' placed: when it is full, or when this row starts a new store
                                    ' and code.
                                    If intCountM >= gintMAX伝票行 OrElse
                                        strTenpoCD_Old <> strTenpoCD Then
                                        ' After a successful Insert the key of the flushed batch
                                        ' is recorded, so the Contains check below sees it
                                        ' straight away for the current row.
                                        If Insert(intCountM) = 1 Then
                                            intOKCount += intCountM
                                            lstWriteOK_TenpoCD.Add(strTenpoCD_Old)
                                            intCountM = 0
                                        Else
                                            strMsg = "書込みに失敗しました。"
                                            ' Passing Nothing with a count writes one "書込失敗" line
                                            ' for each buffered row. Rows after this point are
                                            ' neither processed nor counted.
                                            strInfo = MakeErrInfoStr(Nothing, intCountM)
                                            swErr.Write(strInfo)

                                            intErrCount += intCountM
                                            intCountM = 0
                                            Exit Do
                                        End If


                                    End If

                                End If

                                ' Worked case with gintMAX伝票行 = 3 and five rows for store 12, code
                                ' 5. Rows 1 to 3 are buffered; row 4 flushes them and records
                                ' "000120005", so row 4 and then row 5 go to the NG file as
                                ' "最大行ｵｰﾊﾞｰ". Rows with code 0 never match here: each full batch
                                ' is given a new code by Insert instead.
                                If intCD > 0 AndAlso lstWriteOK_TenpoCD.Contains(strTenpoCD) Then

                                    swNG.WriteLine(strData)

                                    strInfo = MakeErrInfoStr(strFields, -1)    ' 店舗ｺｰﾄﾞがMAXの為
                                    swErr.WriteLine(strInfo)

                                    strTenpoCD_Old = strTenpoCD
                                    intErrCount += 1

                                Else
                                    ' The old key is updated on both branches so that the next
                                    ' row's key comparison uses this row.
                                    strTenpoCD_Old = strTenpoCD

                                    ' セット
                                    intCountM += 1
                                    ' The array is reallocated at the start of each batch and used
                                    ' from index 1 to intCountM; index 0 stays empty, and the size
                                    ' gintMAX伝票行 leaves room for a full batch.
                                    If intCountM = 1 Then
                                        ReDim gobjBAIHN.mudtM(gintMAX伝票行)
                                    End If
                                    gobjBAIHN.mintTenpo = intTENPO
                                    gobjBAIHN.mintCd = intCD

                                    With gobjBAIHN.mudtM(intCountM)
                                        ' intchkDelete receives the LINE column, the source line
                                        ' number; MakeErrInfoStr reports it for rows whose write
                                        ' failed.
                                        .intchkDelete = Tool.TrimCInt(strFields(0), "/: ,")
                                        .lngJAN = Tool.TrimCLng(strFields(4), "/: ,")
                                        .intSTRDATE = Tool.TrimCInt(strFields(3), "/: ,")

                                        .decUKINS = Tool.TrimCDec(strFields(9), "/: ,")
                                        .decDKINS = Tool.TrimCDec(strFields(15), "/: ,")
                                        .decUKIN = Tool.TrimCDec(strFields(10), "/: ,")
                                        .decDKIN = Tool.TrimCDec(strFields(16), "/: ,")

                                        .intTAXNO = Tool.TrimCInt(strFields(8), "/: ,")
                                        .intTAXNO2 = Tool.TrimCInt(strFields(11), "/: ,")
                                        .intTAXNO_D = Tool.TrimCInt(strFields(14), "/: ,")

                                        .decUKINS_K2 = Tool.TrimCDec(strFields(12), "/: ,")
                                        .decUKIN_K2 = Tool.TrimCDec(strFields(13), "/: ,")
                                    End With

                                    '処理中表示
                                    If intLineCount Mod 500 = 0 Then
                                        ' Progress is counted over every OK-file line, but it is
                                        ' updated, and cancel is checked, only on the buffering
                                        ' path, never for rows diverted to the NG file.
                                        pbr1.Value = intLineCount
                                        Application.DoEvents()
                                    End If
                                    ' キャンセルされた
                                    If gblnCancel Then
                                        strMsg = "ユーザーにより中止されました。"
                                        Exit Do
                                    End If


                                End If


                            Loop

                            '残り保存
                            If intCountM > 0 AndAlso Not gblnCancel Then
                                ' After a cancel the buffered batch is dropped without writing or
                                ' counting it, and earlier committed batches stay in the database.
                                If Insert(intCountM) = 1 Then
                                    intOKCount += intCountM
                                    lstWriteOK_TenpoCD.Add(strTenpoCD_Old)
                                Else
                                    strMsg = "書込みに失敗しました。"
                                    strInfo = MakeErrInfoStr(Nothing, intCountM)
                                    swErr.Write(strInfo)

                                    intErrCount += intCountM
                                End If
                            End If


                        End Using
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' An exception also drops any batch still buffered; the counts below show only what
            ' had been processed before it.
            strMsg = "エラーが発生しました。" & vbCrLf & ex.Message
        Finally

        End Try

        With Me
            ' lbl書込対象Count counts every OK-file line read, including the rows diverted to NG; the
            ' OK count covers only committed rows.
            .lbl書込対象Count.Text = intLineCount.ToString("#,##0") '読込確定数
            .lblWriteOK_Count.Text = intOKCount.ToString("#,##0")    'OK
            .lblWriteNG_Count.Text = intErrCount.ToString("#,##0")      'ERR
        End With


        gobjCommDB.psbログ出力("書込処理 終了")

        Return strMsg
    End Function
    ''' <summary>
    ''' Builds Info text in one of two forms. A negative count means one overflowed row described
    ''' from its fields. Otherwise the text has one "書込失敗" line for each of the first intCountM
    ''' buffered rows, each ending in vbCrLf, which is why the callers use Write for that form and
    ''' WriteLine for the single-row form.
    ''' </summary>
    Private Function MakeErrInfoStr(ByVal strFields() As String, ByVal intCountM As Integer) As String
        Dim i As Integer
        Dim strValue As String
        Dim strLines(5) As String

        strValue = ""
        ' In the overflow form the fields are raw OK-file values: LINE, TENPO, CD and JAN at
        ' indexes 0, 1, 2 and 4.
        If intCountM < 0 Then
            strLines(0) = strFields(0)
            strLines(1) = "最大行ｵｰﾊﾞｰ"
            strLines(2) = strFields(1)
            strLines(3) = strFields(2)
            strLines(4) = strFields(4)
            strLines(5) = ""
            strValue = String.Join(",", strLines)
        Else
            ' The store and code come from gobjBAIHN as it is after the failed Insert, so for a
            ' batch that had code 0 this is the newly assigned code.
            For i = 1 To intCountM
                strLines(0) = gobjBAIHN.mudtM(i).intchkDelete.ToString
                strLines(1) = "書込失敗"
                strLines(2) = gobjBAIHN.mintTenpo.ToString
                strLines(3) = gobjBAIHN.mintCd.ToString
                strLines(4) = gobjBAIHN.mudtM(i).lngJAN.ToString
                strLines(5) = ""
                strValue &= String.Join(",", strLines) & vbCrLf
            Next
        End If

        Return strValue
    End Function
    ' **********************************************************************************
    '   処理名  ： データベースへの書込処理
    ' 
    '   機能    ： 
    '
    '   戻り値  ： 
    '
    '   備考    ： 
    '
    ' **********************************************************************************
    '-----------------------------------------------------------------------------------
    Private Function Insert(ByVal intCountM As Integer) As Integer
        ' Writes the batch in gobjBAIHN for one store and code in a single transaction: the header
        ' row in BAINM_K, then the item rows in BAIHN_K. Returns 1 only when every statement
        ' returned 1, returns -2 when no new code could be assigned, and otherwise returns the
        ' failing statement's result.
        Dim intRtn As Integer = -1
        Dim dbTransaction As System.Data.OracleClient.OracleTransaction
        Dim strNm As String = ""

        ' Called first; the inserts below read gobjCommDB.mintSYSDATE and mintSYSDATE_Time.
        gobjCommDB.pfcGetSysdate()

        ' A batch with a given code replaces that reservation under the entered name.
        If gobjBAIHN.mintCd <> 0 Then
            strNm = txtTOKUBAI_NM.Text
        Else
            ' A batch without a code gets the store's highest code plus 1, and that code is kept
            ' in gobjBAIHN.mintCd for the statements below. A result of 0 or less returns -2
            ' before any transaction is started.
            gobjBAIHN.mintCd = GetMaxCD(gobjBAIHN.mintTenpo) + 1
            If gobjBAIHN.mintCd <= 0 Then
                Return -2
            End If
            ' The suffix keeps the names apart when one store's rows without a code need several
            ' batches; for example, two full batches become "name-1" and "name-2".
            mintNumber = mintNumber + 1
            strNm = txtTOKUBAI_NM.Text & "-" & (mintNumber).ToString


        End If

        ' One transaction covers the delete and insert of both tables, so a failure leaves the
        ' earlier contents of this store and code as they were.
        dbTransaction = gobjCommDB.mcnnMate.BeginTransaction()

        ' 値無し
        intRtn = DelInsert_BAINM(strNm, dbTransaction)

        ' The item rows are written only if the header row succeeded.
        If intRtn = 1 Then
            intRtn = DelInsert_BAIHN(intCountM, dbTransaction)
        End If

        If intRtn = 1 Then
            dbTransaction.Commit()
            gobjCommDB.psbログ出力(Application.ProductName &
                                   " ,予約売価変更 CSV登録 " &
                                   " ,店舗 : " & gobjBAIHN.mintTenpo.ToString &
                                   " ,予約番号 : " & gobjBAIHN.mintCd.ToString &
                                   " ," & intCountM & "件 登録しました。")
        Else
            ' Any result other than 1 rolls back both tables and is logged through the error log
            ' with the store, code and row count.
            dbTransaction.Rollback()
            gobjCommDB.psbログ出力ERR(Application.ProductName,
                                      " ,予約売価変更 CSV登録 " &
                                   " ,店舗 : " & gobjBAIHN.mintTenpo.ToString &
                                   " ,予約番号 : " & gobjBAIHN.mintCd.ToString &
                                   " ," & intCountM & "件の登録に失敗しました。", Nothing)
        End If

        Return intRtn

    End Function

    ''' <summary>
    ''' Replaces the header row of the reservation: it deletes any row for the company, store and
    ''' code, then inserts a new one, all inside the caller's transaction.
    ''' </summary>
    Private Function DelInsert_BAINM(ByVal strNM As String,
        ByVal dbTransaction As System.Data.OracleClient.OracleTransaction) As Integer

        Dim intRtn As Integer = -1
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()

        sb.AppendLine("delete from BAINM_K ")
        sb.AppendLine("  where KAISYA = " & gintIni会社.ToString)
        sb.AppendLine("    and TENPO  = " & gobjBAIHN.mintTenpo.ToString)
        sb.AppendLine("    and CD     = " & gobjBAIHN.mintCd.ToString)

        intRtn = dbWrite(sb.ToString, gobjCommDB.mcnnMate, dbTransaction)

        ' A result of 0 or more from the delete lets the insert run, so deleting no row is not an
        ' error; the caller treats only 1 from the insert as success.
        If intRtn >= 0 Then

            sb.Remove(0, sb.Length)   'サクっとクリアしたいね。
            sb.AppendLine("insert into BAINM_K ( ")

            sb.AppendLine("  KAISYA ")
            sb.AppendLine(" ,TENPO  ")
            sb.AppendLine(" ,CD     ")
            sb.AppendLine(" ,STRDATE")
            sb.AppendLine(" ,NM     ")
            sb.AppendLine(" ,SETDATE")
            sb.AppendLine(" ,HENDATE")
            sb.AppendLine(" ,KOSDATE")
            sb.AppendLine(" ,KOSTIME")
            sb.AppendLine(" ,TNMTNO ")
            sb.AppendLine(" ,PGMID  ")
            sb.AppendLine(" )  values (  ")

            sb.AppendLine("   " & gintIni会社.ToString)
            sb.AppendLine(" , " & gobjBAIHN.mintTenpo.ToString)
            sb.AppendLine(" , " & gobjBAIHN.mintCd.ToString)
            ' The header takes its start date from the first buffered row, mudtM(1); the other
            ' rows of the batch may have different dates.
            sb.AppendLine(" , " & gobjBAIHN.mudtM(1).intSTRDATE.ToString)

            ' Single quotes in the name are doubled so that the name stays one SQL string literal.
            sb.AppendLine(" , '" & strNM.Replace("'", "''") & "'")
            sb.AppendLine(" , " & gobjCommDB.mintSYSDATE.ToString)
            sb.AppendLine(" , " & "0")
            sb.AppendLine(" , " & gobjCommDB.mintSYSDATE.ToString)
            sb.AppendLine(" , " & gobjCommDB.mintSYSDATE_Time.ToString)
            sb.AppendLine(" , " & gintIni端末.ToString)
            sb.AppendLine(" , '" & Me.ProductName & "'")
            sb.AppendLine(" )")

            intRtn = dbWrite(sb.ToString, gobjCommDB.mcnnMate, dbTransaction)

        End If

        Return intRtn

    End Function
    ''' <summary>
    ''' Replaces all item rows of the reservation: it deletes every row for the company, store and
    ''' code, then inserts one row for each buffered entry from 1 to intCountM.
    ''' </summary>
    Private Function DelInsert_BAIHN(ByVal intCountM As Integer,
           ByVal dbTransaction As System.Data.OracleClient.OracleTransaction) As Integer
        Dim intRtn As Integer = -1
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()

        sb.AppendLine("delete from BAIHN_K ")
        sb.AppendLine("  where KAISYA = " & gintIni会社.ToString)
        sb.AppendLine("    and TENPO  = " & gobjBAIHN.mintTenpo.ToString)
        sb.AppendLine("    and CD     = " & gobjBAIHN.mintCd.ToString)

        intRtn = dbWrite(sb.ToString, gobjCommDB.mcnnMate, dbTransaction)

        ' As for the header, deleting no rows is allowed; the inserts then run one statement per
        ' row.
        If intRtn >= 0 Then

            ' The StringBuilder is cleared at the top of each pass, so every statement is built
            ' from scratch.
            For i As Integer = 1 To intCountM

                sb.Remove(0, sb.Length)   'サクっとクリアしたいね。
                sb.AppendLine("insert into BAIHN_K ( ")

                sb.AppendLine("  KAISYA ")
                sb.AppendLine(" ,TENPO  ")
                sb.AppendLine(" ,CD     ")
                sb.AppendLine(" ,JAN    ")
                sb.AppendLine(" ,STRDATE")

                sb.AppendLine(" ,UKINS  ")
                sb.AppendLine(" ,DKINS  ")

                sb.AppendLine(" ,UKIN   ")
                sb.AppendLine(" ,DKIN   ")

                sb.AppendLine(" ,TAXNO  ")
                sb.AppendLine(" ,TAXNO2 ")
                sb.AppendLine(" ,TAXNO_D")

                sb.AppendLine(" ,UKINS_K2")
                sb.AppendLine(" ,UKIN_K2")

                sb.AppendLine(" ,SETDATE")
                sb.AppendLine(" ,HENDATE")
                sb.AppendLine(" ,KOSDATE")
                sb.AppendLine(" ,KOSTIME")
                sb.AppendLine(" ,TNMTNO ")
                sb.AppendLine(" ,PGMID  ")

                sb.AppendLine(" )  values (  ")

                sb.AppendLine("   " & gintIni会社.ToString)
                sb.AppendLine(" , " & gobjBAIHN.mintTenpo.ToString)
                sb.AppendLine(" , " & gobjBAIHN.mintCd.ToString)

                With gobjBAIHN
                    sb.AppendLine(" , " & .mudtM(i).lngJAN.ToString)
                    sb.AppendLine(" , " & .mudtM(i).intSTRDATE.ToString)

                    sb.AppendLine(" , " & .mudtM(i).decUKINS.ToString)
                    sb.AppendLine(" , " & .mudtM(i).decDKINS.ToString)

                    sb.AppendLine(" , " & .mudtM(i).decUKIN.ToString)
                    sb.AppendLine(" , " & .mudtM(i).decDKIN.ToString)

                    sb.AppendLine(" , " & .mudtM(i).intTAXNO.ToString)
                    sb.AppendLine(" , " & .mudtM(i).intTAXNO2.ToString)
                    sb.AppendLine(" , " & .mudtM(i).intTAXNO_D.ToString)

                    sb.AppendLine(" , " & .mudtM(i).decUKINS_K2.ToString)
                    sb.AppendLine(" , " & .mudtM(i).decUKIN_K2.ToString)

                End With


                sb.AppendLine(" , " & gobjCommDB.mintSYSDATE.ToString)
                sb.AppendLine(" , " & "0")
                sb.AppendLine(" , " & gobjCommDB.mintSYSDATE.ToString)
                sb.AppendLine(" , " & gobjCommDB.mintSYSDATE_Time.ToString)
                sb.AppendLine(" , " & gintIni端末.ToString)
                sb.AppendLine(" , '" & Me.ProductName & "'")

                sb.AppendLine(" )")

                intRtn = dbWrite(sb.ToString, gobjCommDB.mcnnMate, dbTransaction)

                ' The first insert that does not return 1 stops the loop, and its result is
                ' returned so that Insert rolls back.
                If intRtn <> 1 Then
                    Exit For
                End If

            Next
        End If

        ' When every insert succeeded this is the last insert's result, which is 1.
        Return intRtn

    End Function

End Class
