Imports System.IO
Imports DataDynamics.ActiveReports

''' <summary>Read-error report of frmCsv: the check-error .Info file (frmCsv.MakeErrStr, 8 columns). Made like rptErrListWrite.</summary>
Public Class rptErrList
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Source of the detail rows. It is opened by the file-name constructor, read one line per
    ''' FetchData, and closed at end of data or in ReportEnd.
    ''' </summary>
    Private m_reader As StreamReader
    ''' <summary>
    ''' Count of detail bands formatted so far, used only for alternate-row shading. DataInitialize
    ''' resets it, so every run starts on a shaded row.
    ''' </summary>
    Private m_intLine As Integer = 0

    Public Sub New()
        MyBase.New()
        ' The section fields are cleared here, and InitializeReport then loads the layout and
        ' rebinds them by section name.
        PageHeader = Nothing
        Detail = Nothing
        PageFooter = Nothing
        InitializeReport()
    End Sub
    Public Sub New(ByVal strFileName As String)
        Me.New()
        ' The shown name drops ".Info", so "a.csv.Info" becomes "ファイル名称：a.csv". The label is then
        ' hidden, so this text is set but not printed.
        lblFileName.Text = "ファイル名称：" & strFileName.Replace(".Info", "")
        ' Encoding.Default reads the file with the system's ANSI code page, so the .Info file is
        ' expected in that encoding.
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
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private lblDate As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private lblFileName As DataDynamics.ActiveReports.Label
    Private txtLine As DataDynamics.ActiveReports.TextBox
    Private TextBox As DataDynamics.ActiveReports.TextBox
    Private TextBox2 As DataDynamics.ActiveReports.TextBox
    Private TextBox4 As DataDynamics.ActiveReports.TextBox
    Private TextBox3 As DataDynamics.ActiveReports.TextBox
    Private txtCD As DataDynamics.ActiveReports.TextBox
    Private txtJAN As DataDynamics.ActiveReports.TextBox
    Private TextBox1 As DataDynamics.ActiveReports.TextBox

    Public Sub InitializeReport()
        ' The layout comes from the embedded resource MT0520_K.rptErrList.rpx. The controls below
        ' are picked by position, so their order in that layout must stay as these indexes expect.
        Me.LoadLayout(Me.GetType, "MT0520_K.rptErrList.rpx")
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)

        'コントロールプロパティ
        Me.lblTitle = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Line62 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Line)
        Me.Line = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Line)
        Me.Label = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.Label2 = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.Label)
        Me.Label5 = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.Label)
        Me.Label7 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblDate = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Label12 = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Label)
        Me.txtPage = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.TextBox)
        Me.lblFileName = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        ' Detail controls are also fetched by index. A control of another type at one of these
        ' positions makes its CType throw while the report is being built.
        Me.txtLine = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.TextBox2 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.TextBox4 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.TextBox3 = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtCD = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtJAN = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.TextBox1 = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
    End Sub
    Private Sub rptErrList_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        ' The print timestamp is taken once, when data starts, so every page header shows the same
        ' time.
        Me.lblDate.Text = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")
        ' These eight unbound fields are filled for each record in FetchData, and the names used
        ' there must match these.
        Fields.Add("LINE")
        Fields.Add("CAUSE")
        Fields.Add("ITEM")
        Fields.Add("VALUE")
        Fields.Add("TENPO")
        Fields.Add("CD")
        Fields.Add("JAN")
        Fields.Add("ETC")
        m_intLine = 0
    End Sub

    Private Sub rptErrList_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        ' Reaching EndOfStream ends the data. Every other call consumes exactly one line and
        ' yields one detail record, so a file of n lines gives n rows and an empty file gives
        ' none.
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
            ' The check-error line of frmCsv.MakeErrStr: line, message, item name, value, store,
            ' code, product, blank. A comma inside a value moves the columns after it.
            strColumn = strLine.Split(kugiri)

            ' Fields take the split parts by position. A line must split into at least eight parts
            ' because indexes 0–7 are read, and any parts after index 7 are ignored.
            Me.Fields("LINE").Value = strColumn(0)
            Me.Fields("CAUSE").Value = strColumn(1)
            Me.Fields("ITEM").Value = strColumn(2)
            Me.Fields("VALUE").Value = strColumn(3)
            Me.Fields("TENPO").Value = strColumn(4)
            Me.Fields("CD").Value = strColumn(5)
            Me.Fields("JAN").Value = strColumn(6)
            Me.Fields("ETC").Value = strColumn(7)

            ' Setting EOF to False tells the engine a record was supplied and that FetchData
            ' should be called again.
            eArgs.EOF = False
        End If

    End Sub

    Private Sub rptErrList_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' ReportEnd also closes the reader, which covers a run that stops before FetchData reaches
        ' the end of the file.
        If m_reader Is Nothing = False Then
            m_reader.Close()
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Even counts (0, 2, 4…) get WhiteSmoke and odd counts the default color, so the rows
        ' alternate and the first detail row is shaded.
        If m_intLine Mod 2 = 0 Then
            Me.Detail.BackColor = Color.WhiteSmoke
        Else
            Me.Detail.BackColor = Color.Empty
        End If
        ' The counter advances once per formatted band, after the color for that band has been
        ' chosen.
        m_intLine = m_intLine + 1
    End Sub

End Class
