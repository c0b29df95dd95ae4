Imports System.IO
Imports System.Reflection
Imports Npgsql

''' <summary>
''' Shared test helpers: the test database, the main window as Sub Main opens it, and a timer that
''' answers the program's modal message boxes and dialogs.
''' </summary>
Friend Module TestSupport

    Private mblnReady As Boolean
    Private mfrmMain As frmMT0520_K
    Private ReadOnly mActions As New Queue(Of Action(Of Form))
    ''' <summary>Texts of the message boxes answered so far.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private mSeen As Form
    Private WithEvents mTimer As New Timer With {.Interval = 100}

    ''' <summary>
    ''' Points the program's settings at the test database and fills it afresh with the schema and the
    ''' sample data (company 1, stores 1-3, products, tax codes 1 = 8 % and 2 = 10 %).
    ''' </summary>
    Public Sub ResetDatabase()
        If Not mblnReady Then
            Dim strIni As String = Path.Combine(Application.StartupPath, "INI", "初期設定.xml")
            File.WriteAllText(strIni, File.ReadAllText(strIni).Replace("Database=mt0520k<", "Database=mt0520k_test<"))
            mblnReady = True
        End If
        Exec(File.ReadAllText(Path.Combine(Application.StartupPath, "schema.sql")) &
             File.ReadAllText(Path.Combine(Application.StartupPath, "sample_data.sql")))
    End Sub

    Public Function Exec(ByVal strSQL As String) As Object
        Using cnn As New NpgsqlConnection("Host=localhost;Username=mt0520k;Password=mt0520k;Database=mt0520k_test")
            cnn.Open()
            Using cmd As New NpgsqlCommand(strSQL, cnn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>The main window, opened once as Sub Main does and reset to its first state.</summary>
    Public Function MainForm() As frmMT0520_K
        If mfrmMain Is Nothing Then
            ResetDatabase()
            mfrmMain = New frmMT0520_K()
            mfrmMain.Show()
            Application.DoEvents()
        Else
            ResetDatabase()
            Invoke(mfrmMain, "sub画面初期化", False)
            Invoke(mfrmMain, "subInitDB")
        End If
        Messages.Clear()
        mActions.Clear()
        Return mfrmMain
    End Function

    ''' <summary>Calls a private member of a form, as its own event handlers do.</summary>
    Public Function Invoke(ByVal obj As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
    End Function

    ''' <summary>
    ''' Queues answers for the next modal windows: each action gets the newest open modal form, in
    ''' turn. Message boxes get the button named by their result (OK, Yes, No).
    ''' </summary>
    Public Sub Answer(ParamArray actions() As Action(Of Form))
        For Each act In actions
            mActions.Enqueue(act)
        Next
        mTimer.Start()
    End Sub

    Public Function Press(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f)
                   Messages.Add(MessageText(f))
                   PressLater(f.Controls.OfType(Of Button).First(Function(b) b.Text = result.ToString))
               End Sub
    End Function

    Public Function Click(ByVal strButton As String) As Action(Of Form)
        Return Sub(f) PressLater(CType(f.Controls.Find(strButton, True)(0), Button))
    End Function

    ''' <summary>Clicks once the tick has returned, so a message box the click opens is answered too.</summary>
    Public Sub PressLater(ByVal btn As Button)
        btn.BeginInvoke(New MethodInvoker(AddressOf btn.PerformClick))
    End Sub

    Private Function MessageText(ByVal f As Form) As String
        Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(fld Is Nothing, f.Text, CStr(fld.GetValue(f)))
    End Function

    Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        If mActions.Count = 0 Then mTimer.Stop() : Return
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim f As Form = Application.OpenForms(i)
            If f.Modal AndAlso f.Visible Then
                ' A window is answered on the tick after it was first seen, once it is laid out.
                If f Is mSeen Then mActions.Dequeue()(f)
                mSeen = f
                Return
            End If
        Next
    End Sub

End Module

''' <summary>Starting a new list as the clerk does: store 1, number 0, a name and an apply date, then codes.</summary>
Friend Module ListSupport

    Public Function NewList(ByVal ParamArray codes() As Long) As frmMT0520_K
        Dim f As frmMT0520_K = MainForm()
        f.txtTenpo.Text = "1"
        f.txtTOKUBAI.Text = "0"
        f.txtTOKUBAI_NM.Text = "テスト予約"
        f.txtSDate.Text = "2027/01/15"
        glstJan.AddRange(codes)
        Invoke(f, "DispJanList")
        Return f
    End Function

    ''' <summary>Ticks just the given stores in the 配信 dialog and confirms it.</summary>
    Public Function TickStores(ByVal ParamArray stores() As Integer) As Action(Of Form)
        Return Sub(dlg)
                   Dim dgv = CType(dlg.Controls.Find("dgvBody", True)(0), DataGridView)
                   For Each row As DataGridViewRow In dgv.Rows
                       row.Cells("SEL").Value = Array.IndexOf(stores, CInt(row.Cells("CD").Value)) >= 0
                   Next
                   Click("cmdSelect")(dlg)
               End Sub
    End Function

End Module
