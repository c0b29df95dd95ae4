' Stand-in for the commercial report engine DataDynamics.ActiveReports: a report reads its layout (a plain XML .rpx
' embedded in the program), fetches records through events and lays the rows out in a Document that a Viewer shows.
' Written from the callers in src (rptErrListWrite, rptErrList, frmCsv.ShowReport). No paging, no printing engine.
'
' Layout format (.rpx):
'   <Report><PageHeader>|<Detail>|<PageFooter>  each holding, in order, controls
'   <Label Name Text Left Top [Visible]/>  <Line Name Left Top Width/>  <TextBox Name DataField Text Left Top Width/>
Imports System.Linq
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Class ARControl
        Public Name As String = ""
        Public Text As String = ""
        Public Visible As Boolean = True
        Public Left, Top, Width As Integer
    End Class
    Public Class Label : Inherits ARControl
    End Class
    Public Class Line : Inherits ARControl
    End Class
    Public Class TextBox : Inherits ARControl
        Public DataField As String = ""
    End Class

    Public Class Section
        Public ReadOnly Controls As New List(Of ARControl)
        Public BackColor As Color = Color.Empty
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class
    Public Class PageHeader : Inherits Section
    End Class
    Public Class Detail : Inherits Section
    End Class
    Public Class PageFooter : Inherits Section
    End Class

    Public Class Field
        Public Value As Object
    End Class
    Public Class FieldCollection : Inherits Dictionary(Of String, Field)
        Public Overloads Sub Add(ByVal name As String)
            Me(name) = New Field
        End Sub
    End Class

    Public Class ReportPrinter
        Public Landscape As Boolean
    End Class

    ''' <summary>What Run lays out: the page header's controls and one row per record (detail text boxes
    ''' left to right; Columns are those text boxes), with the detail's BackColor of that row.</summary>
    Public Class Document
        Public ReadOnly Printer As New ReportPrinter
        Public ReadOnly Header As New List(Of ARControl)
        Public ReadOnly Columns As New List(Of TextBox)
        Public ReadOnly Rows As New List(Of String())
        Public ReadOnly RowColors As New List(Of Color)
        ''' <summary>Visible, non-empty texts of the page header, top to bottom, left to right.</summary>
        Public ReadOnly Property HeaderTexts As List(Of String)
            Get
                Return Header.Where(Function(c) c.Visible AndAlso Not TypeOf c Is Line AndAlso c.Text <> "").OrderBy(Function(c) c.Top).ThenBy(Function(c) c.Left).Select(Function(c) c.Text).ToList()
            End Get
        End Property
    End Class

    Public Class ActiveReport
        Public Class FetchEventArgs : Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public ReadOnly Sections As New Dictionary(Of String, Section)
        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New Document
        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)
        Public Event ReportEnd(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>Reads the layout embedded in the assembly of type under resourceName.</summary>
        Public Sub LoadLayout(ByVal type As Type, ByVal resourceName As String)
            Dim doc As New XmlDocument
            Using s As IO.Stream = type.Assembly.GetManifestResourceStream(resourceName)
                If s Is Nothing Then Throw New IO.FileNotFoundException("Report layout not embedded: " & resourceName)
                doc.Load(s)
            End Using
            Sections.Clear()
            For Each xs As XmlElement In doc.DocumentElement.SelectNodes("*")
                Dim sec As Section
                Select Case xs.Name
                    Case "PageHeader" : sec = New PageHeader
                    Case "Detail" : sec = New Detail
                    Case "PageFooter" : sec = New PageFooter
                    Case Else : Throw New XmlException("Unknown section " & xs.Name)
                End Select
                For Each xc As XmlElement In xs.SelectNodes("*")
                    Dim c As ARControl
                    Select Case xc.Name
                        Case "Label" : c = New Label
                        Case "Line" : c = New Line
                        Case "TextBox" : c = New TextBox With {.DataField = xc.GetAttribute("DataField")}
                        Case Else : Throw New XmlException("Unknown control " & xc.Name)
                    End Select
                    c.Name = xc.GetAttribute("Name")
                    c.Text = xc.GetAttribute("Text")
                    c.Visible = xc.GetAttribute("Visible") <> "False"
                    c.Left = CInt(Val(xc.GetAttribute("Left")))
                    c.Top = CInt(Val(xc.GetAttribute("Top")))
                    c.Width = CInt(Val(xc.GetAttribute("Width")))
                    sec.Controls.Add(c)
                Next
                Sections(xs.Name) = sec
            Next
        End Sub

        ''' <summary>DataInitialize, then FetchData until EOF: each record's fields go into the detail text
        ''' boxes (by DataField), Detail.Format runs, and the texts become a row of Document. Then ReportEnd.</summary>
        Public Sub Run()
            Dim det As Section = Sections("Detail")
            Dim cols As List(Of TextBox) = det.Controls.OfType(Of TextBox)().OrderBy(Function(c) c.Left).ToList()
            Fields.Clear()
            Document.Rows.Clear()
            Document.RowColors.Clear()
            Document.Columns.Clear()
            Document.Columns.AddRange(cols)
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                Dim ea As New FetchEventArgs
                RaiseEvent FetchData(Me, ea)
                If ea.EOF Then Exit Do
                For Each c As TextBox In cols
                    If Fields.ContainsKey(c.DataField) Then c.Text = CStr(Fields(c.DataField).Value)
                Next
                det.OnFormat()
                Document.Rows.Add(cols.Select(Function(c) c.Text).ToArray())
                Document.RowColors.Add(det.BackColor)
            Loop
            RaiseEvent ReportEnd(Me, EventArgs.Empty)
            Document.Header.Clear()
            If Sections.ContainsKey("PageHeader") Then
                For Each c As ARControl In Sections("PageHeader").Controls
                    ' The document is one page.
                    If TypeOf c Is TextBox AndAlso CType(c, TextBox).DataField.StartsWith("Page") Then c.Text = "1"
                    Document.Header.Add(c)
                Next
            End If
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Viewer

    ''' <summary>Shows a Document: the page header's texts and lines at their places, the rows below in a grid
    ''' whose columns start under the first detail text box.</summary>
    Public Class Viewer : Inherits UserControl
        Private m_doc As Document
        Public Sub New()
            AddHandler Grid.VisibleChanged, Sub() Grid.ClearSelection()
        End Sub
        Public ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .RowHeadersVisible = False, .ColumnHeadersVisible = False, .CellBorderStyle = DataGridViewCellBorderStyle.None,
            .BackgroundColor = Color.White, .BorderStyle = BorderStyle.None, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

        Public Property Document As Document
            Get
                Return m_doc
            End Get
            Set(ByVal value As Document)
                m_doc = value
                Controls.Clear()
                Grid.Columns.Clear()
                If value Is Nothing Then Return
                Dim head As New Panel With {.Dock = DockStyle.Top, .BackColor = Color.White, .Height = 0}
                For Each c As ARControl In value.Header
                    If Not c.Visible Then Continue For
                    If TypeOf c Is Line Then
                        head.Controls.Add(New Panel With {.BackColor = Color.Black, .Bounds = New Rectangle(c.Left, c.Top, c.Width, 1)})
                    ElseIf c.Text <> "" Then
                        head.Controls.Add(New System.Windows.Forms.Label With {.Text = c.Text, .AutoSize = True, .Location = New Point(c.Left, c.Top)})
                    End If
                    head.Height = Math.Max(head.Height, c.Top + If(TypeOf c Is Line, 4, 20))
                Next
                For Each c As TextBox In value.Columns
                    Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Width = Math.Max(c.Width, 20), .SortMode = DataGridViewColumnSortMode.NotSortable})
                Next
                For i As Integer = 0 To value.Rows.Count - 1
                    Dim r As Integer = Grid.Rows.Add(value.Rows(i))
                    If Not value.RowColors(i).IsEmpty Then Grid.Rows(r).DefaultCellStyle.BackColor = value.RowColors(i)
                Next
                Dim body As New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.White,
                    .Padding = New Padding(If(value.Columns.Count > 0, value.Columns(0).Left, 0), 0, 0, 0)}
                body.Controls.Add(Grid)
                Controls.Add(body)
                Controls.Add(head)
            End Set
        End Property
    End Class

End Namespace
