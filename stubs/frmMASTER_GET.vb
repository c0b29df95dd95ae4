' Stand-in for the maker's master search dialog (frmMASTER_GET): picks a store (code and name) of table TENPO; also holds the small layout / fill helpers the pick dialogs share.
Imports System.Data.OracleClient

Namespace frmMASTER_GET

    Public Class mfrmMASTER_GET
        Inherits Form

        Public mcnnMate As OracleConnection
        Public mobjCmn As clsCommDB.mclsCommDB
        Public intDispSort_03, intDispSort_07, intDispSort_06, intDispSort_05, intDispSort_08, intDispSort_09, intDispSort_14,
               intDispSort_22, intDispSort_23, intDispSort_1308, intDispSort_1306, intDispSort_1303, intDispSort_10, intDispSort_04 As Integer
        Public mintKaisya As Integer
        Public mintMasterNo As Integer = 3      ' 3 = store master TENPO, the only one here
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String = ""

        Private WithEvents txtFind As New TextBox
        Private ReadOnly grid As New DataGridView

        Public Sub New()
            Text = "店舗検索"
            PickUi.Build(Me, grid, txtFind, AddressOf OK_Click)
            grid.Columns.Add("CD", "コード")
            grid.Columns.Add("NM", "名称")
        End Sub

        ' Created once and shown many times: every showing starts from a fresh list and no pick.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mblnOutFlag = False
            txtFind.Text = ""
            LoadList()
        End Sub

        Private Sub txtFind_TextChanged(sender As Object, e As EventArgs) Handles txtFind.TextChanged
            If Visible Then LoadList()
        End Sub

        Private Sub LoadList()
            PickUi.Fill(grid, mcnnMate, "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA" &
                        " AND (CAST(CD AS VARCHAR(20)) LIKE :KEY OR NM LIKE :KEY) ORDER BY CD",
                        ":KAISYA", mintKaisya, ":KEY", "%" & txtFind.Text & "%")
        End Sub

        Private Sub OK_Click(sender As Object, e As EventArgs)
            If grid.CurrentRow Is Nothing Then Return
            mlngOutCD = CLng(grid.CurrentRow.Cells(0).Value)
            mstrOutNM = CStr(grid.CurrentRow.Cells(1).Value)
            mblnOutFlag = True
            DialogResult = DialogResult.OK
        End Sub

    End Class

    ' Layout and list filling shared by the pick dialogs (store, product, department).
    Friend Module PickUi

        ' Filter box (if any) and extras on top, the list in the middle, OK / Cancel (btnOK / btnCancel) at the bottom.
        Friend Sub Build(frm As Form, grid As DataGridView, txt As TextBox, onOK As EventHandler, ParamArray extras() As Control)
            frm.ClientSize = New Size(520, 420)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.MinimizeBox = False : frm.MaximizeBox = False : frm.ShowInTaskbar = False
            grid.Dock = DockStyle.Fill
            grid.AllowUserToAddRows = False : grid.AllowUserToDeleteRows = False
            grid.RowHeadersVisible = False : grid.MultiSelect = False
            grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            If txt IsNot Nothing Then
                top.Controls.Add(New Label With {.Text = "コード・名称の一部", .AutoSize = True, .Margin = New Padding(3, 8, 3, 0)})
                txt.Width = 180
                top.Controls.Add(txt)
            End If
            top.Controls.AddRange(extras)
            Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            Dim ok As New Button With {.Name = "btnOK", .Text = "OK"}
            Dim cancel As New Button With {.Name = "btnCancel", .Text = "キャンセル", .DialogResult = DialogResult.Cancel}
            AddHandler ok.Click, onOK
            bottom.Controls.AddRange(New Control() {cancel, ok})
            frm.Controls.Add(grid)
            If top.Controls.Count > 0 Then frm.Controls.Add(top)
            frm.Controls.Add(bottom)
            frm.AcceptButton = ok : frm.CancelButton = cancel
        End Sub

        ' Refills the grid from a query; prm is name, value, name, value, ...  A leading check box column starts unticked.
        Friend Sub Fill(grid As DataGridView, cnn As OracleConnection, sql As String, ParamArray prm() As Object)
            grid.Rows.Clear()
            Dim first As Integer = If(TypeOf grid.Columns(0) Is DataGridViewCheckBoxColumn, 1, 0)
            Try
                Using cmd As OracleCommand = cnn.CreateCommand()
                    cmd.CommandText = sql
                    For i As Integer = 0 To prm.Length - 2 Step 2
                        cmd.Parameters.AddWithValue(CStr(prm(i)), prm(i + 1))
                    Next
                    Using rdr As OracleDataReader = cmd.ExecuteReader()
                        While rdr.Read()
                            Dim v(grid.ColumnCount - 1) As Object
                            v(0) = False
                            For c As Integer = first To v.Length - 1
                                v(c) = rdr(c - first)
                            Next
                            grid.Rows.Add(v)
                        End While
                    End Using
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, grid.FindForm().Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

    End Module

End Namespace
