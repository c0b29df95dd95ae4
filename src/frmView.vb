''' <summary>Shows an error report (frmCsv.ShowReport sets Viewer1.Document, then ShowDialog).</summary>
Public Class frmView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The viewer fills the form's whole client area; whatever document it shows has to be assigned
    ''' before the form is displayed.
    ''' </summary>
    Friend WithEvents Viewer1 As DataDynamics.ActiveReports.Viewer.Viewer

    Public Sub New()
        Me.Viewer1 = New DataDynamics.ActiveReports.Viewer.Viewer
        ' Dock Fill keeps the viewer sized to the form, covering the 1000×600 client area and any
        ' later resize.
        Me.Viewer1.Dock = DockStyle.Fill
        Me.Controls.Add(Me.Viewer1)
        Me.Text = "エラーリスト"
        Me.ClientSize = New Size(1000, 600)
        Me.StartPosition = FormStartPosition.CenterParent
        ' KeyPreview lets the form's KeyDown handler see Esc even while the viewer control has
        ' focus.
        Me.KeyPreview = True
    End Sub

    Private Sub frmView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Esc closes the viewer.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
