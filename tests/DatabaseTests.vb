''' <summary>The module's database calls and the settings file, through the program's own start.</summary>
Public Class DatabaseTests

    <Fact>
    Public Sub GetMaxCD_GivesZeroHighestOrMinusOneAt999()
        ' MainForm reloads the sample data, so BAIHN_K starts empty and GetMaxCD(1) has nothing to
        ' count.
        MainForm()
        Assert.Equal(0, GetMaxCD(1))
        Exec("insert into BAIHN_K (KAISYA, TENPO, CD, JAN) values (1, 1, 5, 1), (1, 1, 12, 1), (1, 2, 999, 1)")
        ' Store 1 holds codes 5 and 12, so 12 comes back; store 2's 999 does not count for store
        ' 1.
        Assert.Equal(12, GetMaxCD(1))
        ' Store 2 already uses 999, so GetMaxCD(2) shows a message box, answered here with OK, and
        ' returns -1.
        Answer(Press(DialogResult.OK))
        Assert.Equal(-1, GetMaxCD(2))
    End Sub

    <Fact>
    Public Sub GetSyohnInBumon_FollowsTheStoreLock()
        MainForm()
        ' With store 2's department 30 gone from SYOHN and gintSyohnTenpoLock at 0, the lookup
        ' finds nothing and gives -1.
        Exec("delete from SYOHN where TENPO = 2 and BUMON = 30")
        glstJan.Clear()
        Assert.Equal(-1, GetSyohnInBumon(2, "999999, 30"))
        Try
            ' With gintSyohnTenpoLock at 1, the same department string still finds two codes and
            ' appends them to glstJan in this order.
            gintSyohnTenpoLock = 1
            Assert.Equal(1, GetSyohnInBumon(2, "999999, 30"))
            Assert.Equal({4901234501003L, 4901234501102L}, glstJan.ToArray)
        Finally
            ' Both are shared globals that later tests read, so they are put back even when an
            ' assert fails.
            gintSyohnTenpoLock = 0
            glstJan.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub GetTaxKubn_Class9FollowsTheDepartment()
        MainForm()
        Dim intURI As Integer = -1, intSIR As Integer = -1
        ' For this product the call returns 1 and sets intURI to 1 and intSIR to 0 through its
        ' ByRef arguments.
        Assert.Equal(1, GetTaxKubn(1, 4901234500808L, intURI, intSIR))
        Assert.Equal({1, 0}, {intURI, intSIR})
        Assert.Equal(-1, GetTaxKubn(1, 4901234500501L, intURI, intSIR))
    End Sub

    <Fact>
    Public Sub DbWrite_RolledBackLeavesNothing()
        MainForm()
        Dim tran = gobjCommDB.mcnnMate.BeginTransaction()
        Assert.Equal(1, dbWrite("insert into BAINM_K (KAISYA, TENPO, CD, NM) values (1, 1, 7, 'x')", gobjCommDB.mcnnMate, tran))
        ' A failing statement gives -1 instead of throwing, so the test still reaches the
        ' rollback.
        Assert.Equal(-1, dbWrite("insert into NO_SUCH_TABLE values (1)", gobjCommDB.mcnnMate, tran))
        tran.Rollback()
        ' The rollback also undoes the insert that succeeded.
        Assert.Equal(0L, Exec("select count(*) from BAINM_K"))
    End Sub

    <Fact>
    Public Sub SettingsWrittenOnCloseAreReadAtStart()
        Dim f As frmMT0520_K = MainForm()
        glngIni担当者 = 7
        gintIni担当Level = 3
        gstrIniCSV_WRITE_PATHLast = "CSV_LAST"
        Try
            ' The FormClosed handler writes the settings; calling it directly keeps the window
            ' open for later tests.
            Invoke(f, "frmMT0520_K_FormClosed", f, New FormClosedEventArgs(CloseReason.UserClosing))
            ' A new mclsCommDB and zeroed globals mean the values checked below can only come from
            ' the written file.
            gobjCommDB = New clsCommDB.mclsCommDB
            glngIni担当者 = 0 : gintIni担当Level = 0 : gstrIniCSV_WRITE_PATHLast = ""
            Assert.True(fncStartMain())
            Assert.Equal({7L, 3L}, {glngIni担当者, CLng(gintIni担当Level)})
            Assert.Equal("CSV_LAST", gstrIniCSV_WRITE_PATHLast)
        Finally
            ' Xml担当者 goes back to "1" and the database link is rebuilt, so later tests start with
            ' the usual settings.
            gobjCommDB.Xml初期設定.Xml担当者 = "1"
            Assert.Equal("", fncInitDB())
        End Try
    End Sub

End Class
