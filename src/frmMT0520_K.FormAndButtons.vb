' Runs a Windows Forms screen that builds a grid of product codes for a store and special-sale
' code and then runs an update for that grid. Load reads the screen settings and prepares the
' working folders, Shown loads the database data, and FormClosed writes the settings back and
' closes the shared connection. Product codes gather in glstJan from three sources: a
' handheld-terminal file (F5), a department pick (F6) and a product pick (F7). Each source then
' calls DispJanList to show them. F12 runs fnc実行処理 for the current mode. sub画面初期化 resets the
' screen, mode and working arrays between jobs, and sub処理区分画面設定 colours the form for each mode.
Imports System.IO
Imports System.Xml.Serialization

Partial Public Class frmMT0520_K
    Inherits Form

    ''' <summary>
    ''' VB arrays are declared by upper bound, so this holds C_MAX_Fkey + 1 flags, and mctrlKey
    ''' below holds C_MAX_項目 + 1 controls.
    ''' </summary>
    Private mblnFkeyUse(C_MAX_Fkey) As Boolean
    Private mctrlKey(C_MAX_項目) As Control
    ''' <summary>
    ''' Set in Load: True only when gintSYS_TYPE is 1. mstrUserDir is then "\" &amp; USER_DIR &amp;
    ''' "\" &amp; USER_ID and is put into the handheld file path in btn05_Click; otherwise it stays
    ''' empty and that path is built directly under the startup folder.
    ''' </summary>
    Private mblnModeASP As Boolean = False
    Private mstrUserDir As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "初期処理関連"

    ''' <summary>
    ''' Gives each master name in the screen definition a default label when the XML leaves it
    ''' unset. When the XML supplies a name, that name is used to build the matching "未登録" (and
    ''' department "扱い") messages instead; the supplier name has only the default branch.
    ''' </summary>
    Private Sub subCheckMasterName()

        If mXml画面定義.XmlTENPO Is Nothing Then
            mXml画面定義.XmlTENPO = "店舗"
        Else
            gstrMsg店舗未登録 = mXml画面定義.XmlTENPO & " 未登録"
        End If

        If mXml画面定義.XmlBUMON Is Nothing Then
            mXml画面定義.XmlBUMON = "部門"
        Else
            gstrMsg部門未登録 = mXml画面定義.XmlBUMON & " 未登録"
            gstrMsg部門扱い = mXml画面定義.XmlBUMON & "扱い"
        End If

        If mXml画面定義.XmlSIIRE Is Nothing Then
            mXml画面定義.XmlSIIRE = "仕入先"
        End If

        If mXml画面定義.XmlSYOHN Is Nothing Then
            mXml画面定義.XmlSYOHN = "商品"
        Else
            gstrMsg商品未登録 = mXml画面定義.XmlSYOHN & " 未登録"
        End If

        If mXml画面定義.XmlTANTO Is Nothing Then
            mXml画面定義.XmlTANTO = "担当者"
        Else
            gstrMsg担当者未登録 = mXml画面定義.XmlTANTO & " 未登録"
        End If

    End Sub

#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Order matters here: fncStartMain must succeed or End stops the whole process, and the screen
    ''' definition has to be read before subCheckMasterName and the header setup use mXml画面定義.
    ''' </summary>
    Private Sub frmMT0520_K_Load(sender As Object, e As EventArgs) Handles MyBase.Load
#Enable Warning IDE1006 ' 命名スタイル

        genmMode = 処理Mode.新規

        If Not fncStartMain() Then
            End
        End If

        subXml_画面定義_Read()
        lbl特売CD.Text = Replace(lbl特売CD.Text, "*", " ")
        subCheckMasterName()
        subInit_HeadPanel()
        ReShowFuncBtn("1")
        subSet_MrsPropaty()

        mblnModeASP = False
        mstrUserDir = ""
        If gobjCommDB.gintSYS_TYPE = 1 Then
            mblnModeASP = True
            mstrUserDir = "\" & gobjCommDB.mstrUSER_DIR & "\" & gobjCommDB.gstrUSER_ID
        End If

        ' Makes sure the OK/NG subfolders under the CSV read path and the NG subfolder under the
        ' CSV write path exist, so later file moves into them have a target.
        If Not Directory.Exists(Path.Combine(gstrIniCSV_READ_PATH, "Read_OK_FILE")) Then
            Directory.CreateDirectory(Path.Combine(gstrIniCSV_READ_PATH, "Read_OK_FILE"))
        End If
        If Not Directory.Exists(Path.Combine(gstrIniCSV_READ_PATH, "Read_NG_FILE")) Then
            Directory.CreateDirectory(Path.Combine(gstrIniCSV_READ_PATH, "Read_NG_FILE"))
        End If
        If Not Directory.Exists(Path.Combine(gstrIniCSV_WRITE_PATH, "Write_NG_FILE")) Then
            Directory.CreateDirectory(Path.Combine(gstrIniCSV_WRITE_PATH, "Write_NG_FILE"))
        End If

    End Sub

#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' The first reset passes True so the key controls are initialised. Refresh paints the form
    ''' before the slower subInitDB runs. The header of grid column 5 then shows whether list prices
    ''' are tax-exclusive (DeepSkyBlue) or tax-inclusive (Blue).
    ''' </summary>
    Private Sub frmMT0520_K_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
#Enable Warning IDE1006 ' 命名スタイル

        sub画面初期化(True)
        Timer1.Enabled = True
        Me.Refresh()
        subInitDB()

        If gbln定価_税抜 Then
            mrsMEISAI.ColumnHeaders(5, 0).Caption = "定価 (税抜)"
            mrsMEISAI.ColumnHeaders(5, 0).BackColor = Color.DeepSkyBlue
        Else
            mrsMEISAI.ColumnHeaders(5, 0).Caption = "定価 (税込)"
            mrsMEISAI.ColumnHeaders(5, 0).BackColor = Color.Blue
        End If

    End Sub

#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' The operator, level and last CSV write path are copied into Xml初期設定 before psb共通終了 runs. The
    ''' connection is closed only if open, and gobjCommDB is then set to Nothing, so no later code
    ''' on this form can use it.
    ''' </summary>
    Private Sub frmMT0520_K_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
#Enable Warning IDE1006 ' 命名スタイル

        gobjCommDB.Xml初期設定.Xml担当者 = glngIni担当者.ToString
        ' Format with "0" turns the integer level into plain digits, e.g. 3 becomes "3".
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
        gobjCommDB.psb共通終了()

        If gobjCommDB.mcnnMate.State = ConnectionState.Open Then
            gobjCommDB.mcnnMate.Close()
        End If
        gobjCommDB = Nothing

    End Sub

    ''' <summary>
    ''' Shows a wait message, loads the initial data and fills the store and special-sale lists.
    ''' fncInitDB returns an empty string on success; any other text is shown and End terminates the
    ''' application.
    ''' </summary>
    Private Sub subInitDB()

        Me.Cursor = Cursors.WaitCursor
        lblMessage.Text = " 初期情報を取得中・・・  しばらくお待ち下さい"
        lblMessage.Refresh()

        Dim strMsg As String = fncInitDB()
        If strMsg <> "" Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        subMF_Index_Get_Tenpo(cboTenpo)
        sub画面初期化(False)

        ' A terminal assigned to a specific store gets that store fixed and the store inputs
        ' disabled. The head-office store code leaves them editable, starting at gintIni店舗. Focus
        ' goes to the special-sale code either way.
        If gintIni処理店舗 <> C_本部店舗 Then
            txtTenpo.Text = gintIni処理店舗.ToString
            txtTenpo.Enabled = False
            cboTenpo.Enabled = False
            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni処理店舗)
            txtTOKUBAI.Focus()
        Else
            txtTenpo.Text = gintIni店舗.ToString
            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni店舗)
            txtTOKUBAI.Focus()
        End If

        ' The special-sale list depends on the store, so it is filled only after txtTenpo has its
        ' final value.
        subMF_Index_Get_BaiNM(txtTenpo.Text, cboTOKUBAI)

        mblnChk_Cancel = False
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "イベント関連"

#Disable Warning IDE1006 ' 命名スタイル
    Private Sub frmMT0520_K_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
#Enable Warning IDE1006 ' 命名スタイル

        ' F1 to F12 call the matching button handler only when that button is visible and enabled,
        ' so a key does nothing that a mouse click could not.
        Select Case e.KeyCode
            Case Keys.F1
                If btn01.Visible And btn01.Enabled Then
                    btn01_Click(sender, e)
                End If
            Case Keys.F2
                If btn02.Visible And btn02.Enabled Then
                    btn02_Click(sender, e)
                End If
            Case Keys.F3
                If btn03.Visible And btn03.Enabled Then
                    btn03_Click(sender, e)
                End If
            Case Keys.F4
                If btn04.Visible And btn04.Enabled Then
                    btn04_Click(sender, e)
                End If
            Case Keys.F5
                If btn05.Visible And btn05.Enabled Then
                    btn05_Click(sender, e)
                End If
            Case Keys.F6
                If btn06.Visible And btn06.Enabled Then
                    btn06_Click(sender, e)
                End If
            Case Keys.F7
                If btn07.Visible And btn07.Enabled Then
                    btn07_Click(sender, e)
                End If
            Case Keys.F8
                If btn08.Visible And btn08.Enabled Then
                    btn08_Click(sender, e)
                End If
            Case Keys.F9
                If btn09.Visible And btn09.Enabled Then
                    btn09_Click(sender, e)
                End If
            Case Keys.F10
                If btn10.Visible And btn10.Enabled Then
                    btn10_Click(sender, e)
                End If
            Case Keys.F11
                If btn11.Visible And btn11.Enabled Then
                    btn11_Click(sender, e)
                End If
            Case Keys.F12
                If btn12.Visible And btn12.Enabled Then
                    btn12_Click(sender, e)
                End If
            Case Keys.ShiftKey
            ' Up moves focus to the previous control, except in the grid, which handles its own
            ' arrows, and in txtTenpo, where focus stays. mblnFlgUpKey is True only while
            ' SelectNextControl runs, so code reacting to that focus change can tell it is a
            ' backward move.
            Case Keys.Up
                If Me.ActiveControl IsNot mrsMEISAI Then
                    If Me.ActiveControl Is txtTenpo Then
                        Exit Sub
                    End If
                    mblnFlgUpKey = True
                    Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                    mblnFlgUpKey = False
                End If
            Case Keys.Down
                ' Down moves forward except in the grid and in txtSDate.
                If Me.ActiveControl IsNot mrsMEISAI AndAlso Me.ActiveControl IsNot txtSDate Then
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End If
        End Select

    End Sub

    'F1 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn01_Click(sender As Object, e As EventArgs) Handles btn01.Click
#Enable Warning IDE1006 ' 命名スタイル

        Close()

    End Sub

    'F2 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn02_Click(sender As Object, e As EventArgs) Handles btn02.Click
#Enable Warning IDE1006 ' 命名スタイル

    End Sub

    'F3 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Resets the screen but keeps the store lock set in subInitDB, then returns focus to the key
    ''' entry.
    ''' </summary>
    Private Sub btn03_Click(sender As Object, e As EventArgs) Handles btn03.Click
#Enable Warning IDE1006 ' 命名スタイル

        sub画面初期化(False)
        lblMessage.Text = ""
        subSetFocus_KeyControl()

    End Sub

    'F4 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn04_Click(sender As Object, e As EventArgs) Handles btn04.Click
#Enable Warning IDE1006 ' 命名スタイル

    End Sub

    'F5 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn05_Click(sender As Object, e As EventArgs) Handles btn05.Click
#Enable Warning IDE1006 ' 命名スタイル

        Dim intCnt As Integer
        Dim strLine As String
        Dim strPath As String
        Dim strMsg As String = ""

        strLine = ""
        intCnt = 0
        ' The path is startup folder + user folder (empty outside ASP mode) + C_DIR_HANDY + "\" +
        ' C_FILE_BAIHEN.
        strPath = Application.StartupPath & mstrUserDir & C_DIR_HANDY & "\" & C_FILE_BAIHEN

        If Not File.Exists(strPath) Then
            strMsg = "取込み用のハンディーデータはありません"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            ' FileShare.None blocks any other process from opening the file while it is read;
            ' disposing the reader at the end of Using also closes the stream.
            Dim objStream As Stream = File.Open(strPath, FileMode.Open, FileAccess.Read, FileShare.None)
            Using objReader As New StreamReader(objStream, System.Text.Encoding.Default)
                Do While Not objReader.EndOfStream
                    strLine = objReader.ReadLine()
                    intCnt += 1
                    ' Each line must be at least 30 characters long, or Substring throws
                    ' and the catch shows the message; codes read before that line stay in
                    ' glstJan.
                    glstJan.Add(fncCheck_CLng(strLine.Substring(17, 13)))
                Loop
                ' The grid is redrawn only when at least one line was read, so an empty file
                ' leaves the screen unchanged.
                If intCnt > 0 Then
                    DispJanList()
                End If
            End Using
        Catch ex As Exception
            strMsg = "エラーが発生しました。" & vbCrLf & ex.Message
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    'F6 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn06_Click(sender As Object, e As EventArgs) Handles btn06.Click
#Enable Warning IDE1006 ' 命名スタイル

        Dim frmBumon As Frm部門選択.mFrm部門選択
        ' The key list starts with "999999", so each selected department is appended as ", code"
        ' and the list is never empty, e.g. picking 3 and 7 gives "999999, 3, 7".
        Dim strKey As String = "999999"
        Dim intTenpo As Integer

        intTenpo = fncCheck_CInt(txtTenpo.Text)

        frmBumon = New Frm部門選択.mFrm部門選択
        With frmBumon
            .mcnnMate = gobjCommDB.mcnnMate
            .gobjcommDB = gobjCommDB
            .mstr名称 = mXml画面定義.XmlBUMON
            ' Because .gobjcommDB was just given gobjCommDB, this flag is set on the object the
            ' form itself holds.
            .gobjcommDB.mbln起動終了No_Log = True
            .ShowDialog()

            If .mblnOutFlag = True Then
                For i = 0 To .mintBumon_Max - 1
                    If .mudtBUMON_SET(i).blnBSEL Then
                        strKey = strKey & ", " & .mudtBUMON_SET(i).intCd.ToString
                    End If
                Next
                lblMessage.Text = " 該当部門の商品情報を取得中・・・"
                lblMessage.Refresh()
                Me.Cursor = Cursors.WaitCursor

                ' The grid is redrawn only when GetSyohnInBumon returns a count above zero.
                If GetSyohnInBumon(intTenpo, strKey) > 0 Then
                    '商品選択後に明細表示
                    DispJanList()
                End If

                Me.Cursor = Cursors.Default
                lblMessage.Text = ""
                lblMessage.Refresh()
            End If
        End With
    End Sub

    'F7 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Opens the product picker in multi-select mode with the current company, store and price-type
    ''' radio state.
    ''' </summary>
    Private Sub btn07_Click(sender As Object, e As EventArgs) Handles btn07.Click
#Enable Warning IDE1006 ' 命名スタイル

        Dim frmSel As frmSYOHN_SELECT.mFrmSYOHN_SELECT
        Dim i As Integer


        frmSel = New frmSYOHN_SELECT.mFrmSYOHN_SELECT
        frmSel.CommDB = gobjCommDB

        With frmSel
            .mintInKaisya = gintIni会社
            '@@@ 2013.05.06 障害ID:9388 Start
            .mintInTENPO = fncCheck_CInt(txtTenpo.Text)
            '@@@ 2013.05.06 障害ID:9388 End
            .mblnMultiSelect = True
            .rbn定価.Checked = rbn定価.Checked
            .rbn売単価.Checked = rbn売単価.Checked
            .mbln初期表示 = False
        End With

        frmSel.ShowDialog()
        Me.Refresh()

        '商品選択後に明細表示
        ActiveControl = Me.mrsMEISAI
        ' Products are taken only when the picker reports OK with at least one selection. A screen
        ' still in Free mode is switched to 新規 first, so the grid is coloured and editable as a
        ' new entry.
        If frmSel.mblnOutFlag = True And 0 < frmSel.mintOutSYOHN_Max Then
            If genmMode = 処理Mode.Free Then
                genmMode = 処理Mode.新規
                sub処理区分画面設定(genmMode)
            End If
            lblMessage.Text = " 商品情報を取得中・・・"
            lblMessage.Refresh()
            Me.Cursor = Cursors.WaitCursor
            With frmSel
                For i = 0 To .mintOutSYOHN_Max - 1
                    ' 2014.02.13 障害ID:10722 start
                    glstJan.Add(.mudtOutSYOHN(i).lngCD)
                    ' 2014.02.13 障害ID:10722 end
                Next
                DispJanList()
            End With
        End If
        frmSel = Nothing
    End Sub

    'F8 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' The special-sale list is reloaded after the CSV dialog closes, so it reflects whatever that
    ''' dialog changed.
    ''' </summary>
    Private Sub btn08_Click(sender As System.Object, e As System.EventArgs) Handles btn08.Click
#Enable Warning IDE1006 ' 命名スタイル

        Dim frmCsv As frmCsv
        frmCsv = New frmCsv
        frmCsv.ShowDialog()
        Me.Refresh()
        subMF_Index_Get_BaiNM(txtTenpo.Text, cboTOKUBAI)


    End Sub

    'F9 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn09_Click(sender As Object, e As EventArgs) Handles btn09.Click
#Enable Warning IDE1006 ' 命名スタイル

        Call Set値引額()

    End Sub

    'F10 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn10_Click(sender As Object, e As EventArgs) Handles btn10.Click
#Enable Warning IDE1006 ' 命名スタイル

    End Sub

    'F11 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    Private Sub btn11_Click(sender As Object, e As EventArgs) Handles btn11.Click
#Enable Warning IDE1006 ' 命名スタイル

    End Sub

    'F12 ｷｭｰﾎﾞﾀﾝ
#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' The button is disabled while the update runs and re-enabled on every exit path, which blocks
    ''' a double submit.
    ''' </summary>
    Private Sub btn12_Click(sender As Object, e As EventArgs) Handles btn12.Click
#Enable Warning IDE1006 ' 命名スタイル
        Dim blnFlag As Boolean
        Dim strMsg As String
        Dim intTOKUBAI As Integer
        Dim intTenpo As Integer


        strMsg = "続いて残りの対象データを表示します"

        'ボタン無効化
        Me.btn12.Enabled = False

        '更新・登録処理実行
        blnFlag = fnc実行処理(genmMode)

        Me.Cursor = Cursors.Default
        If blnFlag Then
            ' When codes remain in glstJan after the update, the grid is cleared and 21-element
            ' detail arrays (bounds 0 to 20) are allocated. The next special-sale code is the
            ' store's highest code plus one, e.g. 105 gives 106, and a negative result from
            ' GetMaxCD stops here.
            If 0 < glstJan.Count Then
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                gudtMeisai = New clsBAIHN.mclsBAIHN.Data_M(20) {}
                gudtEtc = New EtcInfo(20) {}
                mrsMEISAI.Clear()
                mrsMEISAI.MaxMRows = 1
                intTenpo = fncCheck_CInt(txtTenpo.Text)
                intTOKUBAI = GetMaxCD(intTenpo)
                If intTOKUBAI < 0 Then
                    btn12.Enabled = True
                    Exit Sub
                Else
                    txtTOKUBAI.Text = (intTOKUBAI + 1).ToString
                End If
                '明細表示
                DispJanList()
            Else
                '画面初期化
                Call sub画面初期化(False)
                '20119:特売コードと予約番号を残す 
                gblnFlgGuidMsg残す = True
                ' With nothing left, the screen is reset and focus returns to the key entry;
                ' gblnFlgGuidMsg残す is set before that so the code and reservation number stay.
                subSetFocus_KeyControl()
            End If
            Call subMF_Index_Get_BaiNM(txtTenpo.Text, cboTOKUBAI)
        End If
        btn12.Enabled = True

    End Sub

#End Region

#Region "ファイル出力処理関連"

    ''' <summary>
    '''マイ定義ファイル出力処理
    ''' </summary>
    Private Sub subSaveMyXML()

        Dim objFile As StreamWriter
        Dim objXmlSerializer As XmlSerializer
        Dim strFilePath As String


        ' Overwrites (append False) the file at gstrAPL_PATH & C_FILE_MyXML with the serialized
        ' screen definition, after refreshing its store, reservation number, sale name and
        ' apply-date entries from gudt項目Data.
        strFilePath = gstrAPL_PATH & C_FILE_MyXML
        objFile = New StreamWriter(strFilePath, False, System.Text.Encoding.Default)
        objXmlSerializer = New XmlSerializer(GetType(XmlData))

        mXml画面定義.Xml店舗 = fncMake1Line(gudt項目Data(KeyCtrl.店舗))
        mXml画面定義.Xml予約番号 = fncMake1Line(gudt項目Data(KeyCtrl.予約番号))
        mXml画面定義.Xml特売名称 = fncMake1Line(gudt項目Data(KeyCtrl.特売名称))
        mXml画面定義.Xml適用日付 = fncMake1Line(gudt項目Data(KeyCtrl.適用日付))

        objXmlSerializer.Serialize(objFile, mXml画面定義)
        objFile.Close()
    End Sub

#End Region

#Region "画面制御関連"

    ''' <summary>
    ''' mblnChk_Cancel stays True for the whole reset and is cleared at the end. With blnKeyInit
    ''' True only the key controls are initialised. With False the key panel and inputs are also
    ''' re-enabled, the grid is emptied and the working arrays and code lists are replaced.
    ''' </summary>
    Private Sub sub画面初期化(ByVal blnKeyInit As Boolean)

        mblnChk_Cancel = True
        subInit_KeyControl(blnKeyInit)
        genmMode = 処理Mode.Free
        sub処理区分画面設定(genmMode)
        lblCount.Visible = False
        ReShowFuncBtn("138")

        If Not blnKeyInit Then
            With Me
                If Not .pnlKey.Enabled Then
                    .pnlKey.Enabled = True
                End If
                ' Store inputs are re-enabled only for the head-office store, so a store-fixed
                ' terminal keeps the lock set in subInitDB.
                If gintIni処理店舗 = C_本部店舗 AndAlso Not .txtTenpo.Enabled Then
                    If Not .txtTenpo.Enabled Then
                        .txtTenpo.Enabled = True
                    End If
                    If Not .cboTenpo.Enabled Then
                        .cboTenpo.Enabled = True
                    End If
                End If
                If Not .txtTOKUBAI.Enabled Then
                    .txtTOKUBAI.Enabled = True
                End If
                If Not .cboTOKUBAI.Enabled Then
                    .cboTOKUBAI.Enabled = True
                End If
            End With

            If 0 < mrsMEISAI.MaxMRows Then
                mrsMEISAI.Clear()
                mrsMEISAI.MaxMRows = 0
            End If

            ' Fresh 21-element arrays (bounds 0 to 20) replace the previous job's details, and
            ' gintReadMax returns to zero to match.
            gudtMeisai = New clsBAIHN.mclsBAIHN.Data_M(20) {}
            gudtEtc = New EtcInfo(20) {}
            gintReadMax = 0
            glstJan.Clear()
            glstSameJan.Clear()
        End If

        mblnChk_Cancel = False
        mblnNextJAN = False

    End Sub

    ''' <summary>
    ''' Sets the form and key panel background, the mode label and the grid edit type for each mode.
    ''' Only 削除 makes the grid read-only. In Free mode the label is blank, with its text colour set
    ''' to the background colour.
    ''' </summary>
    Private Sub sub処理区分画面設定(ByVal enmMode As 処理Mode)

        Select Case enmMode

            Case 処理Mode.新規
                Me.BackColor = gcolB新規
                Me.pnlKey.BackColor = gcolB新規
                Me.lbl処理区分.Text = gstr新規処理
                Me.lbl処理区分.ForeColor = gcolF新規
                Me.mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.OverwriteOrUserSetting
            Case 処理Mode.変更
                Me.BackColor = gcolB変更
                Me.pnlKey.BackColor = gcolB変更
                Me.lbl処理区分.Text = gstr変更処理
                Me.lbl処理区分.ForeColor = gcolF商品選択
                Me.mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.OverwriteOrUserSetting
            Case 処理Mode.削除
                Me.BackColor = gcolB削除
                Me.pnlKey.BackColor = gcolB削除
                Me.lbl処理区分.Text = gstr削除処理
                Me.lbl処理区分.ForeColor = gcolF削除
                Me.mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.ReadOnly
            Case 処理Mode.Free
                Me.BackColor = gcolBフリー
                Me.pnlKey.BackColor = gcolBフリー
                Me.lbl処理区分.Text = ""
                Me.lbl処理区分.ForeColor = gcolBフリー
                Me.mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.OverwriteOrUserSetting
        End Select

    End Sub

#End Region


End Class
