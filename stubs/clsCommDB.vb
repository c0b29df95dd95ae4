' Stand-in for clsCommDB: the maker's shared start-up class (system settings file, database connection, system date,
' log, settings write-back). Written from the callers in src/ (modH0520MT.fncStartMain / fncInitDB, frmMT0520_K, frmCsv).
Imports System.IO
Imports System.Data.OracleClient
Imports System.Xml.Serialization

Namespace clsCommDB

    Public Class mclsCommDB

        Public mstrPATH As String
        Public Xml初期設定 As New Xml初期設定Data
        Public mcnnMate As New OracleConnection
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public gintSYS_TYPE As Integer
        Public mstrUSER_DIR As String = ""
        Public gstrUSER_ID As String = ""
        Public mbln起動終了No_Log As Boolean

        ' <mstrPATH>\INI\初期設定.xml (backslashes work on Linux with MONO_IOMAP=all).
        Private Function IniFile() As String
            Return mstrPATH & "\INI\初期設定.xml"
        End Function

        ' Reads the system settings file into Xml初期設定; False when it is missing or unreadable.
        Public Function pfc共通開始(obj As Object) As Boolean
            Try
                Using fs As New FileStream(IniFile(), FileMode.Open, FileAccess.Read)
                    Xml初期設定 = CType(New XmlSerializer(GetType(Xml初期設定Data)).Deserialize(fs), Xml初期設定Data)
                End Using
            Catch ex As Exception
                Return False
            End Try
            If Not mbln起動終了No_Log Then psbログ出力(Application.ProductName & " 開始")
            Return True
        End Function

        ' Opens mcnnMate with the connection string in Xmlオラクル; False (logged) when it cannot.
        Public Function pfcDBOpen() As Boolean
            Try
                If mcnnMate.State <> ConnectionState.Closed Then mcnnMate.Close()
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                psbログ出力ERR("pfcDBOpen", "データベース接続失敗", ex)
                Return False
            End Try
        End Function

        ' The database server's date and time (the local clock when the database cannot answer).
        Public Sub pfcGetSysdate()
            Dim d As DateTime = DateTime.Now
            Try
                If mcnnMate.State = ConnectionState.Open Then
                    Using cmd As OracleCommand = mcnnMate.CreateCommand()
                        cmd.CommandText = "select localtimestamp"
                        Using rdr As OracleDataReader = cmd.ExecuteReader()
                            If rdr.Read() Then d = CDate(rdr.Item(0))
                        End Using
                    End Using
                End If
            Catch ex As Exception
            End Try
            mintSYSDATE = d.Year * 10000 + d.Month * 100 + d.Day
            mintSYSDATE_Time = d.Hour * 10000 + d.Minute * 100 + d.Second
        End Sub

        ' Log line, only when XmlLOG is true.
        Public Sub psbログ出力(msg As String)
            If String.Equals(Trim(Xml初期設定.XmlLOG), "true", StringComparison.OrdinalIgnoreCase) Then WriteLog(msg)
        End Sub

        ' Error log line, always written.
        Public Sub psbログ出力ERR(prog As String, msg As String, Optional ex As Exception = Nothing)
            WriteLog("[ERR] " & prog & " " & msg & If(ex Is Nothing, "", " : " & ex.Message))
        End Sub

        ' Appends to <XmlLOG_PATH>\yyyyMMdd.log; a relative XmlLOG_PATH is taken inside the program folder.
        Private Sub WriteLog(msg As String)
            Try
                Dim dir As String = Path.Combine(If(mstrPATH, ""), If(Xml初期設定.XmlLOG_PATH, ""))
                If dir <> "" Then Directory.CreateDirectory(dir)
                Dim t As DateTime = DateTime.Now
                File.AppendAllText(Path.Combine(dir, t.ToString("yyyyMMdd") & ".log"),
                                   t.ToString("yyyy/MM/dd HH:mm:ss") & " " & msg & vbCrLf)
            Catch ex As Exception
            End Try
        End Sub

        ' Writes Xml初期設定 back to the settings file it was read from.
        Public Sub psb共通終了()
            If Not mbln起動終了No_Log Then psbログ出力(Application.ProductName & " 終了")
            Try
                Using ms As New MemoryStream()
                    Call New XmlSerializer(GetType(Xml初期設定Data)).Serialize(ms, Xml初期設定)
                    File.WriteAllBytes(IniFile(), ms.ToArray())
                End Using
            Catch ex As Exception
                psbログ出力ERR("psb共通終了", IniFile(), ex)
            End Try
        End Sub

    End Class

    ' The system settings file (INI\初期設定.xml): every value is text; numbers and True/False convert where read.
    Public Class Xml初期設定Data
        Public Xml会社, Xml店舗, Xml名称, Xml端末, Xml端末名称, Xml担当者, Xml複数起動, Xmlオラクル As String
        Public XmlCSV_READ_PATH, XmlCSV_READ_PATHLast, XmlCSV_READ_Last As String
        Public XmlCSV_WRITE_PATH, XmlCSV_WRITE_PATHLast, XmlCSV_WRITE_Last As String
        Public XmlEXCEL_PATH, XmlPDF_PATH, XmlLOG_PATH, XmlLOG As String
        Public Xml端末Level, Xml担当Level, XmlメンテMode, Xml実行チェック, XmlSuperPassWord, XmlPrintNo, Xml検索 As String
        Public Xml処理店舗, Xml週開始曜日, Xmlプリンター, Xml合計検証, Xml複数実行, Xml履歴実行, XmlMATE As String
        Public Xml発仕分配, Xml伝票変更Pass, Xml伝票削除Pass, Xml下代表示 As String
    End Class

End Namespace
