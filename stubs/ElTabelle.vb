' Stand-in for the commercial multi-row grid control: a keyed-cell grid (one line per record, a DataGridView
' inside), written only from what frmMT0520_K and its designer call.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection

Namespace GrapeCity.Win.MultiRow
    ''' <summary>Two form files import this namespace; nothing in it is used.</summary>
    Public Class NamespaceMarker
    End Class
End Namespace

Namespace GrapeCity.Win.ElTabelle

    Public Enum EditType
        OverwriteOrUserSetting
        [ReadOnly]
        SingleClick
    End Enum

    Public Enum DirectionMode
        Blocked
        Horizontal
    End Enum

    Public Enum MKeyAction
        NextColumn
    End Enum

    Public Class MPosition
        Public ReadOnly MRow, Row, Column As Integer
        Public Sub New(mrow As Integer, row As Integer, column As Integer)
            Me.MRow = mrow
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    Public Class MCellNotifyEventArgs
        Inherits EventArgs
        ''' <summary>The notify number of the clicked cell's template.</summary>
        Public ReadOnly Name As Integer
        Public Sub New(name As Integer)
            Me.Name = name
        End Sub
    End Class

    Public Class MEnterEditEventArgs
        Inherits EventArgs
    End Class

    Public Class MLeaveCellEventArgs
        Inherits CancelEventArgs
    End Class

    Friend Class CellDef
        Friend Key, Caption, Kind As String
        Friend Width, Notify As Integer
        Friend RO As Boolean
        Friend Function Blank() As Object
            If Kind = "T" Then Return ""
            If Kind = "C" Then Return 0
            Return 0D
        End Function
    End Class

    ''' <summary>
    ''' The cell template. Text form: cells separated by ";", each "key,caption,width,kind,readonly,notify" where kind is
    ''' T (text), N (number), M (amount: thousands separators, 0 shown blank) or C (check box); readonly 1 = shown only;
    ''' notify &lt;&gt; 0 = a click on the cell raises CellNotify with that number. Blanks and line breaks around cells are ignored.
    ''' </summary>
    <TypeConverter(GetType(TemplateDataConverter))>
    Public Class TemplateData
        Friend ReadOnly Cells As New List(Of CellDef)
        Public Sub New(text As String)
            For Each rec In text.Split(";"c)
                If rec.Trim() = "" Then Continue For
                Dim f = rec.Split(","c)
                Cells.Add(New CellDef With {.Key = f(0).Trim(), .Caption = f(1).Trim(), .Width = CInt(f(2)),
                          .Kind = f(3).Trim().ToUpperInvariant(), .RO = f(4).Trim() = "1", .Notify = CInt(f(5))})
            Next
        End Sub
    End Class

    Public Class TemplateDataConverter
        Inherits TypeConverter
        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As CultureInfo, value As Object) As Object
            If TypeOf value Is String Then Return New TemplateData(CStr(value))
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    ''' <summary>One cell of the sheet (row, key).</summary>
    Public Class MCell
        Private ReadOnly s As MultiRowSheet, r, c As Integer
        Friend Sub New(s As MultiRowSheet, r As Integer, c As Integer)
            Me.s = s
            Me.r = r
            Me.c = c
        End Sub
        Public Property Value As Object
            Get
                Dim v = s.g(c, r).Value
                Return If(TypeOf v Is String, s.Parse(c, CStr(v)), v)
            End Get
            Set(v As Object)
                s.g(c, r).Value = v
                If s.Editing(r, c) Then s.KeepValue(v)
            End Set
        End Property
        ''' <summary>The shown text; while the cell is being edited, the text typed so far.</summary>
        Public Property Text As String
            Get
                If s.Editing(r, c) Then Return s.g.EditingControl.Text
                Return s.Fmt(c, Value)
            End Get
            Set(v As String)
                If s.Editing(r, c) Then s.g.EditingControl.Text = v Else Value = s.Parse(c, v)
            End Set
        End Property
    End Class

    Public Class MHeaderCell
        Private ReadOnly col As DataGridViewColumn
        Friend Sub New(col As DataGridViewColumn)
            Me.col = col
        End Sub
        Public Property Caption As String
            Get
                Return col.HeaderText
            End Get
            Set(v As String)
                col.HeaderText = v
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return col.HeaderCell.Style.BackColor
            End Get
            Set(v As Color)
                col.HeaderCell.Style.BackColor = v
            End Set
        End Property
    End Class

    Public Class MColumnHeaders
        Private ReadOnly g As DataGridView
        Friend Sub New(g As DataGridView)
            Me.g = g
        End Sub
        ''' <summary>Header of cell column col (one header line: row is always 0).</summary>
        Default Public ReadOnly Property Item(col As Integer, row As Integer) As MHeaderCell
            Get
                Return New MHeaderCell(g.Columns(col))
            End Get
        End Property
        Public Property AllowResize As DirectionMode
            Get
                Return If(g.AllowUserToResizeColumns, DirectionMode.Horizontal, DirectionMode.Blocked)
            End Get
            Set(v As DirectionMode)
                g.AllowUserToResizeColumns = v <> DirectionMode.Blocked
            End Set
        End Property
    End Class

    Public Class MRowHeaders
        Private ReadOnly g As DataGridView
        Friend Sub New(g As DataGridView)
            Me.g = g
        End Sub
        Public Property MaxMHeaders As Integer
            Get
                Return If(g.RowHeadersVisible, 1, 0)
            End Get
            Set(v As Integer)
                g.RowHeadersVisible = v > 0
            End Set
        End Property
    End Class

    Public Class MRowFooters
        ''' <summary>Kept only: no footer lines are drawn.</summary>
        Public Property MaxMFooters As Integer
    End Class

    Public Class MShortcuts
        Friend ReadOnly Map As New Dictionary(Of Keys, Object)
        Public Sub Add(key As Keys, actions As MKeyAction())
            Map(key) = actions
        End Sub
        ''' <summary>Command numbers are kept only; the key still reaches the form.</summary>
        Public Sub Add(key As Keys, commands As Integer())
            Map(key) = commands
        End Sub
    End Class

    Friend Class Grid
        Inherits DataGridView
        Friend Sheet As MultiRowSheet
        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            Return Sheet.HandleKey(keyData) OrElse MyBase.ProcessDialogKey(keyData)
        End Function
        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            Return Sheet.HandleKey(e.KeyData) OrElse MyBase.ProcessDataGridViewKey(e)
        End Function
        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            Sheet.HookForm()
            Sheet.FocusIn()
            If IsHandleCreated Then BeginInvoke(New Action(AddressOf StartEdit))
        End Sub
        ''' <summary>After ActiveControl = sheet Mono may leave the keys nowhere: take them while the sheet is the active control.</summary>
        Private Sub StartEdit()
            Dim f = FindForm()
            If f Is Nothing OrElse f.ActiveControl IsNot Sheet Then Return
            For Each o As Form In Application.OpenForms
                If o IsNot f AndAlso o.Visible AndAlso (o.Modal OrElse o Is Form.ActiveForm) Then Return
            Next
            If Not ContainsFocus Then Focus()
            If Focused AndAlso CurrentCell IsNot Nothing AndAlso Not IsCurrentCellInEditMode AndAlso Not CurrentCell.ReadOnly Then BeginEdit(Sheet.HighlightEditText)
        End Sub
        ''' <summary>Focus leaving the grid is no cell move: the form checks the cell in its Validated handler.</summary>
        Protected Overrides Sub OnLeave(e As EventArgs)
            Sheet.quiet = True
            Try
                MyBase.OnLeave(e)
            Finally
                Sheet.quiet = False
            End Try
        End Sub
    End Class

    ''' <summary>The line grid: rows are records (MRows), columns are the template's cells.</summary>
    Public Class MultiRowSheet
        Inherits UserControl
        Implements ISupportInitialize

        Friend WithEvents g As New Grid
        Private defs As New List(Of CellDef)
        Private mData As TemplateData
        Private mEdit As EditType
        Private mAlt As Boolean, mPattern As Color()
        Private busy, lastDown As Integer, hooked As Form, sawKey As Keys, validatedOnce As Boolean
        Friend quiet As Boolean
        Private kept As Object, hasKept As Boolean

        Public ReadOnly Property ColumnHeaders As MColumnHeaders
        Public ReadOnly Property RowHeaders As MRowHeaders
        Public ReadOnly Property RowFooters As New MRowFooters
        Public ReadOnly Property Shortcuts As New MShortcuts
        Public Property KeepHighlighted As Boolean
        Public Property HighlightEditText As Boolean
        Public Property ExitOnArrows As Boolean
        Public Property AllowUserToAddMRows As Boolean

        ''' <summary>Raised when the cursor enters a cell.</summary>
        Public Event EnterEdit As EventHandler(Of MEnterEditEventArgs)
        ''' <summary>Raised before the cursor leaves a cell, while Active* still name it; Cancel keeps it there.</summary>
        Public Event LeaveCell As EventHandler(Of MLeaveCellEventArgs)
        ''' <summary>Raised by a click (or Space) on a cell whose template has a notify number; the value is not changed.</summary>
        Public Event CellNotify As EventHandler(Of MCellNotifyEventArgs)

        Public Sub New()
            g.Sheet = Me
            ColumnHeaders = New MColumnHeaders(g)
            RowHeaders = New MRowHeaders(g)
            g.Dock = DockStyle.Fill
            g.AllowUserToAddRows = False
            g.AllowUserToDeleteRows = False
            g.AllowUserToResizeRows = False
            g.RowHeadersVisible = False
            g.EditMode = DataGridViewEditMode.EditOnEnter
            g.SelectionMode = DataGridViewSelectionMode.CellSelect
            g.MultiSelect = False
            g.EnableHeadersVisualStyles = False
            g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            g.ColumnHeadersHeight = 36
            g.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            Controls.Add(g)
        End Sub

        ''' <summary>
        ''' Both methods are empty in this stub, so each property the designer sets between
        ''' BeginInit and EndInit takes effect at once, in the order it is set. The
        ''' ISupportInitialize contract is meant to let a control hold such settings until EndInit
        ''' and apply them together.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property Data As TemplateData
            Get
                Return mData
            End Get
            Set(d As TemplateData)
                Dim n = g.RowCount
                quiet = True
                g.Rows.Clear()
                g.Columns.Clear()
                mData = d
                defs = d.Cells
                For Each def In defs
                    Dim col As New DataGridViewTextBoxColumn()
                    col.Name = def.Key
                    col.HeaderText = def.Caption
                    col.Width = def.Width
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    col.ValueType = GetType(String)
                    If def.Kind = "N" OrElse def.Kind = "M" Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    g.Columns.Add(col)
                Next
                quiet = False
                EditType = mEdit
                MaxMRows = n
            End Set
        End Property

        ''' <summary>Line count; new lines get each cell's blank value (0 for numbers and checks, "" for text).</summary>
        Public Property MaxMRows As Integer
            Get
                Return g.RowCount
            End Get
            Set(n As Integer)
                quiet = True
                Try
                    While g.RowCount > n
                        g.Rows.RemoveAt(g.RowCount - 1)
                    End While
                    While g.RowCount < n
                        Dim r = g.Rows.Add()
                        For c = 0 To defs.Count - 1
                            g(c, r).Value = defs(c).Blank
                        Next
                    End While
                Finally
                    quiet = False
                End Try
            End Set
        End Property

        ''' <summary>Blanks every cell; the line count stays.</summary>
        Public Sub Clear()
            For r = 0 To g.RowCount - 1
                For c = 0 To defs.Count - 1
                    Item(r, defs(c).Key).Value = defs(c).Blank
                Next
            Next
        End Sub

        Default Public ReadOnly Property Item(row As Integer, key As String) As MCell
            Get
                Return New MCell(Me, row, ColOf(key))
            End Get
        End Property

        Public ReadOnly Property ActiveCell As MCell
            Get
                Dim cc = g.CurrentCell
                Return If(cc Is Nothing, Nothing, New MCell(Me, cc.RowIndex, cc.ColumnIndex))
            End Get
        End Property

        Public ReadOnly Property ActiveMRowIndex As Integer
            Get
                Return If(g.CurrentCell Is Nothing, -1, g.CurrentCell.RowIndex)
            End Get
        End Property

        ''' <summary>Key of the cursor's cell; setting it moves the cursor within the line.</summary>
        Public Property ActiveCellKey As String
            Get
                Return If(g.CurrentCell Is Nothing, "", defs(g.CurrentCell.ColumnIndex).Key)
            End Get
            Set(key As String)
                If g.CurrentCell IsNot Nothing Then MoveTo(g.CurrentCell.RowIndex, ColOf(key))
            End Set
        End Property

        ''' <summary>(line, 0, cell column). Set on a cell that takes no typing, the cursor goes to the next one that does.</summary>
        Public Property ActivePosition As MPosition
            Get
                Dim cc = g.CurrentCell
                Return If(cc Is Nothing, Nothing, New MPosition(cc.RowIndex, 0, cc.ColumnIndex))
            End Get
            Set(p As MPosition)
                Dim c = If(defs(p.Column).RO, NextEditable(p.Column), p.Column)
                MoveTo(p.MRow, If(c < 0, p.Column, c))
            End Set
        End Property

        Public Property EditType As EditType
            Get
                Return mEdit
            End Get
            Set(v As EditType)
                mEdit = v
                For Each col As DataGridViewColumn In g.Columns
                    col.ReadOnly = v = EditType.ReadOnly OrElse defs(col.Index).RO
                Next
            End Set
        End Property

        Public Property AlternateMRowColor As Boolean
            Get
                Return mAlt
            End Get
            Set(v As Boolean)
                mAlt = v
                ApplyColors()
            End Set
        End Property

        Public Property MRowColorPattern As Color()
            Get
                Return mPattern
            End Get
            Set(v As Color())
                mPattern = v
                ApplyColors()
            End Set
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return g.ScrollBars
            End Get
            Set(v As ScrollBars)
                g.ScrollBars = v
            End Set
        End Property

        Private Sub ApplyColors()
            If mPattern Is Nothing OrElse mPattern.Length = 0 Then Return
            g.RowsDefaultCellStyle.BackColor = mPattern(0)
            g.AlternatingRowsDefaultCellStyle.BackColor = If(mAlt AndAlso mPattern.Length > 1, mPattern(1), mPattern(0))
        End Sub

        Private Function ColOf(key As String) As Integer
            For i = 0 To defs.Count - 1
                If defs(i).Key = key Then Return i
            Next
            Throw New ArgumentException("no cell " & key)
        End Function

        Private Function NextEditable(from As Integer) As Integer
            For i = from To defs.Count - 1
                If Not defs(i).RO Then Return i
            Next
            Return -1
        End Function

        Friend Function Editing(r As Integer, c As Integer) As Boolean
            Dim cc = g.CurrentCell
            Return g.IsCurrentCellInEditMode AndAlso g.EditingControl IsNot Nothing AndAlso cc.RowIndex = r AndAlso cc.ColumnIndex = c
        End Function

        Friend Function Fmt(c As Integer, v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            Dim k = defs(c).Kind
            If k = "T" OrElse k = "C" OrElse Not IsNumeric(v) Then Return CStr(v)
            Dim d = CDec(v)
            If k = "M" Then Return If(d = 0, "", d.ToString("#,##0.##"))
            Return d.ToString("0.##")
        End Function

        ''' <summary>Typed text to a cell value: text as is, numbers as Decimal (blank or not a number = 0), checks as 0/1.</summary>
        Friend Function Parse(c As Integer, t As String) As Object
            If defs(c).Kind = "T" Then Return t
            Dim d As Decimal
            Decimal.TryParse(t, NumberStyles.Number, Nothing, d)
            Return If(defs(c).Kind = "C", CObj(CInt(d)), d)
        End Function

        ''' <summary>Moves the cursor; a LeaveCell handler may refuse. Inside an event of this grid the move waits until it ends.</summary>
        Private Sub MoveTo(r As Integer, c As Integer)
            If busy > 0 AndAlso IsHandleCreated Then
                BeginInvoke(New Action(Sub() MoveTo(r, c)))
                Return
            End If
            If r < 0 OrElse r >= g.RowCount Then Return
            ' The grid itself only validates a cell being edited.
            If g.CurrentCell IsNot Nothing AndAlso Not g.IsCurrentCellInEditMode AndAlso Not LeaveOk() Then Return
            Try
                g.CurrentCell = g(c, r)
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Friend Function HandleKey(k As Keys) As Boolean
            Dim cc = g.CurrentCell
            If cc Is Nothing Then Return False
            Dim o As Object = Nothing
            Shortcuts.Map.TryGetValue(k, o)
            Dim acts = TryCast(o, MKeyAction())
            If acts IsNot Nothing AndAlso Array.IndexOf(acts, MKeyAction.NextColumn) >= 0 Then
                Dim r = cc.RowIndex, c = NextEditable(cc.ColumnIndex + 1)
                If c < 0 Then
                    r += 1
                    c = NextEditable(0)
                End If
                MoveTo(r, c)
                Return True
            End If
            If k = Keys.Space AndAlso defs(cc.ColumnIndex).Notify <> 0 Then
                Notify(cc.RowIndex, cc.ColumnIndex)
                Return True
            End If
            Return False
        End Function

        Private Sub Notify(r As Integer, c As Integer)
            Dim cc = g.CurrentCell
            If defs(c).Notify = 0 OrElse mEdit = EditType.ReadOnly OrElse cc Is Nothing OrElse cc.RowIndex <> r OrElse cc.ColumnIndex <> c Then Return
            RaiseEvent CellNotify(Me, New MCellNotifyEventArgs(defs(c).Notify))
        End Sub

        Private Sub g_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles g.CellClick
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then Notify(e.RowIndex, e.ColumnIndex)
        End Sub

        Private Sub g_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles g.CellEnter
            If quiet Then Return
            busy += 1
            Try
                RaiseEvent EnterEdit(Me, New MEnterEditEventArgs())
            Finally
                busy -= 1
            End Try
        End Sub

        ''' <summary>Raises LeaveCell (not while the grid is busy or leaving itself); False = the handler keeps the cursor.</summary>
        Private Function LeaveOk() As Boolean
            If quiet OrElse busy > 0 Then Return True
            Dim a As New MLeaveCellEventArgs()
            busy += 1
            Try
                RaiseEvent LeaveCell(Me, a)
            Finally
                busy -= 1
            End Try
            Return Not a.Cancel
        End Function

        Private Sub g_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles g.CellValidating
            If e.RowIndex >= 0 Then e.Cancel = Not LeaveOk()
        End Sub

        ''' <summary>A value written to the cell being edited wins over the typed text when the edit ends.</summary>
        Friend Sub KeepValue(v As Object)
            g.EditingControl.Text = Fmt(g.CurrentCell.ColumnIndex, v)
            kept = v
            hasKept = True
        End Sub

        ''' <summary>While edited a cell holds its text (Mono parses the typed text with the type of the held value).</summary>
        Private Sub g_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles g.CellBeginEdit
            Dim cell = g(e.ColumnIndex, e.RowIndex)
            cell.Value = Fmt(e.ColumnIndex, cell.Value)
        End Sub

        Private Sub EdTextChanged(sender As Object, e As EventArgs)
            hasKept = False
        End Sub

        ''' <summary>When the edit ends the text becomes the cell's kind of value again.</summary>
        Private Sub g_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles g.CellEndEdit
            Dim cell = g(e.ColumnIndex, e.RowIndex)
            cell.Value = If(hasKept, kept, Parse(e.ColumnIndex, Fmt(e.ColumnIndex, cell.Value)))
            hasKept = False
        End Sub

        Private Sub g_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles g.CellFormatting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            e.Value = Fmt(e.ColumnIndex, e.Value)
            e.FormattingApplied = True
        End Sub

        ''' <summary>A check cell holds 0/1 and is drawn as a check box.</summary>
        Private Sub g_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles g.CellPainting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse defs(e.ColumnIndex).Kind <> "C" Then Return
            e.PaintBackground(e.ClipBounds, True)
            Dim b = e.CellBounds
            ControlPaint.DrawCheckBox(e.Graphics, b.X + (b.Width - 13) \ 2, b.Y + (b.Height - 13) \ 2, 13, 13,
                                      If(Val(Fmt(e.ColumnIndex, e.Value)) <> 0, ButtonState.Checked, ButtonState.Normal))
            e.Handled = True
        End Sub

        Private Sub g_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles g.EditingControlShowing
            RemoveHandler e.Control.KeyDown, AddressOf FwdKeyDown
            AddHandler e.Control.KeyDown, AddressOf FwdKeyDown
            RemoveHandler e.Control.DoubleClick, AddressOf FwdDoubleClick
            AddHandler e.Control.DoubleClick, AddressOf FwdDoubleClick
            RemoveHandler e.Control.MouseDown, AddressOf EdMouseDown
            AddHandler e.Control.MouseDown, AddressOf EdMouseDown
            RemoveHandler e.Control.TextChanged, AddressOf EdTextChanged
            AddHandler e.Control.TextChanged, AddressOf EdTextChanged
            HookForm()
            Dim tb = TryCast(e.Control, TextBox)
            If tb Is Nothing Then Return
            tb.TextAlign = If(defs(g.CurrentCell.ColumnIndex).Kind = "T", HorizontalAlignment.Left, HorizontalAlignment.Right)
            If HighlightEditText Then tb.SelectAll()
        End Sub

        Friend Sub HookForm()
            Dim f = FindForm()
            If f Is Nothing OrElse f Is hooked Then Return
            AddHandler f.KeyDown, AddressOf FormKeyDown
            hooked = f
        End Sub

        Private Sub FormKeyDown(sender As Object, e As KeyEventArgs)
            sawKey = e.KeyData
        End Sub

        Friend Sub FocusIn()
            sawKey = Keys.None
            validatedOnce = False
        End Sub

        ''' <summary>Mono validates the sheet twice when the focus leaves it: the form hears it once.</summary>
        Protected Overrides Sub OnValidated(e As EventArgs)
            If validatedOnce Then Return
            validatedOnce = True
            MyBase.OnValidated(e)
        End Sub

        Private Sub g_MouseDown(sender As Object, e As MouseEventArgs) Handles g.MouseDown
            lastDown = Environment.TickCount
        End Sub

        ''' <summary>The 2nd click of a double click on a cell not yet edited lands on the new cell editor.</summary>
        Private Sub EdMouseDown(sender As Object, e As MouseEventArgs)
            If e.Clicks = 1 AndAlso Environment.TickCount - lastDown < SystemInformation.DoubleClickTime Then OnDoubleClick(e)
        End Sub

        ''' <summary>Mono keeps keys typed into the cell editor from the form's KeyPreview; those are handed to the form here.</summary>
        Private Sub FwdKeyDown(sender As Object, e As KeyEventArgs) Handles g.KeyDown
            Dim f = FindForm()
            If f IsNot Nothing AndAlso f.KeyPreview AndAlso sawKey <> e.KeyData Then
                GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {e})
            End If
            sawKey = Keys.None
            If Not e.Handled Then OnKeyDown(e)
        End Sub

        Private Sub FwdDoubleClick(sender As Object, e As EventArgs) Handles g.DoubleClick
            OnDoubleClick(e)
        End Sub
    End Class
End Namespace
