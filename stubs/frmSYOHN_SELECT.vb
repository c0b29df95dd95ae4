' Stand-in for the maker's product pick dialog (frmSYOHN_SELECT): lists a store's undeleted products of table SYOHN, one or several picked.
Imports System.Data.OracleClient

Namespace frmSYOHN_SELECT

    Public Class mFrmSYOHN_SELECT
        Inherits Form

        Public Structure SYOHN_OUT
            Public lngCD As Long
        End Structure

        Public CommDB As clsCommDB.mclsCommDB
        Public mintInKaisya As Integer
        Public mintInTENPO As Integer
        Public mintSyohnTenpoLock As Integer    ' <> 0: products are kept under store 0
        Public mblnMultiSelect As Boolean
        Public mbln初期表示 As Boolean           ' set by the callers; the list is always filled on showing
        Public WithEvents rbn定価 As New RadioButton With {.Text = "定価", .AutoSize = True}
        Public WithEvents rbn売単価 As New RadioButton With {.Text = "売単価", .AutoSize = True, .Checked = True}
        Public mblnOutFlag As Boolean
        Public mintOutSYOHN_Max As Integer
        Public mudtOutSYOHN() As SYOHN_OUT

        Private WithEvents txtFind As New TextBox
        Private ReadOnly grid As New DataGridView

        Public Sub New()
            Text = "商品選択"
            frmMASTER_GET.PickUi.Build(Me, grid, txtFind, AddressOf OK_Click, rbn定価, rbn売単価)
            grid.Columns.Add("CD", "コード")
            grid.Columns.Add("NM", "名称")
            grid.Columns.Add("KIN", "売単価")
            grid.Columns(2).DefaultCellStyle.Format = "#,0"
            grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mblnOutFlag = False
            mintOutSYOHN_Max = 0
            grid.MultiSelect = mblnMultiSelect
            LoadList()
        End Sub

        Private Sub Filter_Changed(sender As Object, e As EventArgs) Handles txtFind.TextChanged, rbn定価.CheckedChanged
            If Visible Then LoadList()
        End Sub

        Private Sub LoadList()
            Dim strKin As String = If(rbn定価.Checked, "TEIKA", "UKIN")
            grid.Columns(2).HeaderText = If(rbn定価.Checked, rbn定価.Text, rbn売単価.Text)
            frmMASTER_GET.PickUi.Fill(grid, CommDB.mcnnMate, "SELECT CD, NM, " & strKin & " FROM SYOHN" &
                " WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND DELDATE = 0" &
                " AND (CAST(CD AS VARCHAR(20)) LIKE :KEY OR NM LIKE :KEY) ORDER BY CD",
                ":KAISYA", mintInKaisya, ":TENPO", If(mintSyohnTenpoLock <> 0, 0, mintInTENPO), ":KEY", "%" & txtFind.Text & "%")
        End Sub

        ' The selected lines, top to bottom, become mudtOutSYOHN; with none selected the dialog stays open.
        Private Sub OK_Click(sender As Object, e As EventArgs)
            Dim rows As New List(Of Integer)
            For Each r As DataGridViewRow In grid.SelectedRows
                rows.Add(r.Index)
            Next
            If rows.Count = 0 Then Return
            rows.Sort()
            ReDim mudtOutSYOHN(rows.Count - 1)
            For i As Integer = 0 To rows.Count - 1
                mudtOutSYOHN(i).lngCD = CLng(grid.Rows(rows(i)).Cells(0).Value)
            Next
            mintOutSYOHN_Max = rows.Count
            mblnOutFlag = True
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
