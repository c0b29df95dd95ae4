' Prints an error list report from a comma-separated text file, with one detail row per line of
' the file. The file-name constructor opens the reader. DataInitialize registers six fields and
' resets the row counter. FetchData then reads one line per call into those fields until the
' stream ends, and ReportEnd closes the reader if it is still set. Detail_Format uses the shared
' counter to shade alternate rows.
Imports System.IO
Imports DataDynamics.ActiveReports

Public Class rptErrListWrite
    Inherits DataDynamics.ActiveReports.ActiveReport
    Private m_reader As StreamReader
    Private m_intLine As Integer = 0

    ''' <summary>
    ''' Clears the section references and then calls InitializeReport, which loads the layout and
    ''' rebinds every section and control.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        PageHeader = Nothing
        Detail = Nothing
        PageFooter = Nothing
        InitializeReport()
    End Sub
    Public Sub New(ByVal strFileName As String)
        ' Me.New() must run first, because lblFileName only exists after InitializeReport has
        ' bound it from the layout.
        Me.New()
        ' Replace removes every ".Info" occurrence, so "C:\a\list.Info" is shown as "C:\a\list".
        lblFileName.Text = "ファイル名称：" & strFileName.Replace(".Info", "")
        ' The reader decodes the file with the system default encoding and stays open until
        ' FetchData reaches the end or ReportEnd closes it.
        m_reader = New StreamReader(strFileName, System.Text.Encoding.Default)
        lblFileName.Visible = False
    End Sub

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private lblTitle As DataDynamics.ActiveReports.Label
    Private Line62 As DataDynamics.ActiveReports.Line
    Private Line As DataDynamics.ActiveReports.Line
    Private Label As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Label8 As DataDynamics.ActiveReports.Label
    Private Label9 As DataDynamics.ActiveReports.Label
    Private lblDate As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private lblFileName As DataDynamics.ActiveReports.Label
    Private txtLine As DataDynamics.ActiveReports.TextBox
    Private TextBox As DataDynamics.ActiveReports.TextBox
    Private TextBox3 As DataDynamics.ActiveReports.TextBox
    Private txtJAN As DataDynamics.ActiveReports.TextBox
    Private txtCD As DataDynamics.ActiveReports.TextBox
    Private TextBox1 As DataDynamics.ActiveReports.TextBox

    Public Sub InitializeReport()
        ' Loads the layout from the embedded resource. The controls below are picked by position,
        ' so their order in the layout must match these indexes, or a cast fails or a field points
        ' at the wrong control.
        Me.LoadLayout(Me.GetType, "MT0520_K.rptErrListWrite.rpx")
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)

        'コントロールプロパティ
        Me.lblTitle = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Line62 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Line)
        Me.Line = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Line)
        Me.Label = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.Label)
        Me.Label5 = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.Label)
        Me.Label7 = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.Label)
        Me.Label8 = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.Label)
        Me.Label9 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblDate = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Label12 = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Label)
        Me.txtPage = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.TextBox)
        Me.lblFileName = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        Me.txtLine = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.TextBox3 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtJAN = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtCD = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.TextBox1 = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
    End Sub
    Private Sub rptErrListWrite_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        ' The print timestamp is set once per run, when data initialization starts.
        Me.lblDate.Text = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")
        ' FetchData writes values under these names, so the two lists must use identical names.
        Fields.Add("LINE")
        Fields.Add("CAUSE")
        Fields.Add("TENPO")
        Fields.Add("CD")
        Fields.Add("JAN")
        Fields.Add("ETC")
        ' Resetting the counter here makes the first detail row of each run shaded.
        m_intLine = 0
    End Sub

    Private Sub rptErrListWrite_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        ' At end of stream, EOF = True stops further fetches and the reader is closed straight
        ' away.
        If m_reader.EndOfStream = True Then
            eArgs.EOF = True
            If m_reader Is Nothing = False Then
                m_reader.Close()
            End If
        Else
            Dim strLine As String = ""
            Dim strColumn() As String
            Dim kugiri As Char() = New Char() {","c}

            strLine = m_reader.ReadLine
            ' Each line needs at least six comma-separated values, or the index access below
            ' throws. Extra values are ignored. For example, "3,E1,10,20,30,40" gives LINE "3",
            ' CAUSE "E1", TENPO "10", CD "20", JAN "30" and ETC "40".
            strColumn = strLine.Split(kugiri)

            Me.Fields("LINE").Value = strColumn(0)
            Me.Fields("CAUSE").Value = strColumn(1)
            Me.Fields("TENPO").Value = strColumn(2)
            Me.Fields("CD").Value = strColumn(3)
            Me.Fields("JAN").Value = strColumn(4)
            Me.Fields("ETC").Value = strColumn(5)

            ' Setting EOF to False tells the engine a record is ready, so it formats a detail row
            ' and then calls FetchData again.
            eArgs.EOF = False
        End If

    End Sub

    Private Sub rptErrListWrite_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' Closes the reader when the report ends before the stream is exhausted. A second Close on
        ' an already closed StreamReader does not throw.
        If m_reader Is Nothing = False Then
            m_reader.Close()
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The counter is read before it is incremented, so rows 0, 2, 4 get WhiteSmoke and rows 1,
        ' 3, 5 use the default background.
        If m_intLine Mod 2 = 0 Then
            Me.Detail.BackColor = Color.WhiteSmoke
        Else
            Me.Detail.BackColor = Color.Empty
        End If
        m_intLine = m_intLine + 1
    End Sub

End Class
