' Stand-in for the maker's department pick dialog (Frm部門選択): every department of table BUMON with a check box.
Imports System.Data.OracleClient

Namespace Frm部門選択

    Public Class mFrm部門選択
        Inherits Form

        Public Structure BUMON_SET
            Public blnBSEL As Boolean
            Public intCd As Integer
        End Structure

        Public mcnnMate As OracleConnection
        Public gobjcommDB As clsCommDB.mclsCommDB
        Public mstr名称 As String = "部門"
        Public mblnOutFlag As Boolean
        Public mintBumon_Max As Integer
        Public mudtBUMON_SET() As BUMON_SET

        Private ReadOnly grid As New DataGridView

        Public Sub New()
            frmMASTER_GET.PickUi.Build(Me, grid, Nothing, AddressOf OK_Click)
            grid.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "SEL", .HeaderText = "選択", .FillWeight = 30})
            grid.Columns.Add("CD", "コード")
            grid.Columns.Add("NM", "名称")
            grid.Columns(1).ReadOnly = True
            grid.Columns(2).ReadOnly = True
        End Sub

        ' The company comes from the settings (Xml会社); without them every company's rows are listed.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mblnOutFlag = False
            Text = mstr名称 & "選択"
            grid.Columns(1).HeaderText = mstr名称 & "コード"
            grid.Columns(2).HeaderText = mstr名称 & "名称"
            Dim intKaisya As Integer = 0
            If gobjcommDB IsNot Nothing AndAlso gobjcommDB.Xml初期設定 IsNot Nothing Then intKaisya = CInt(Val(gobjcommDB.Xml初期設定.Xml会社))
            frmMASTER_GET.PickUi.Fill(grid, mcnnMate, "SELECT CD, NM FROM BUMON WHERE (:KAISYA = 0 OR KAISYA = :KAISYA) ORDER BY CD",
                                      ":KAISYA", intKaisya)
        End Sub

        ' Every line goes back with its check state.
        Private Sub OK_Click(sender As Object, e As EventArgs)
            grid.EndEdit()
            mintBumon_Max = grid.Rows.Count
            ReDim mudtBUMON_SET(Math.Max(mintBumon_Max - 1, 0))
            For i As Integer = 0 To mintBumon_Max - 1
                mudtBUMON_SET(i).blnBSEL = CBool(grid.Rows(i).Cells(0).Value)
                mudtBUMON_SET(i).intCd = CInt(grid.Rows(i).Cells(1).Value)
            Next
            mblnOutFlag = True
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
