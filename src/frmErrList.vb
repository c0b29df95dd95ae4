''' <summary>
''' Lists each entry of the shared glstSameJan collection in a read-only grid, one row per entry
''' with its Cause then its Jan, plus a total count. glstSameJan must be filled before the form
''' loads, and the dialog is closed with btn01 because the control box is hidden.
''' </summary>
Public Class frmErrList
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .KeyPreview = True
            .FormBorderStyle = FormBorderStyle.FixedToolWindow
        End With

        With DataGridView1
            .AllowUserToAddRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        End With
    End Sub
    Public Sub New(ByVal owner As frmMT0520_K)
        Me.New()
    End Sub

    Private Sub frmErrList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '一覧に表示
        DataGridView1.RowCount = glstSameJan.Count
        For i As Integer = 0 To DataGridView1.RowCount - 1
            With DataGridView1.Rows(i)
                .Cells(0).Value = glstSameJan(i).Cause
                .Cells(1).Value = glstSameJan(i).Jan
            End With
        Next
        ' 件数
        lblCount.Text = DataGridView1.RowCount.ToString("#,##0") & "件"
    End Sub

    Private Sub btn01_Click(sender As Object, e As EventArgs) Handles btn01.Click
        Me.Close()
    End Sub
End Class
