' Stand-in for the maker's helper library (MyLib): the number / byte-size / product-code helpers and the calendar pop-up that src calls.
Imports System.Globalization

Namespace MyLib

    Public Module ModMain

        ' Text to Integer with "/", ",", " " and ":" ignored ("2027/01/15" -> 20270115); not a number -> 0.
        Public Function fncCheck_CInt(ByVal str As String) As Integer
            Return Tool.TrimCInt(str, "/: ,")
        End Function

        Public Function fncCheck_CLng(ByVal str As String) As Long
            Return Tool.TrimCLng(str, "/: ,")
        End Function

        ' A month calendar over frm; the picked date goes into ctrl.Text as yyyy/MM/dd.
        Public Sub subShowCalendar(ByVal ctrl As Object, ByVal frm As Form)
            Dim d As Date
            Dim s As String = Replace(CStr(If(ctrl.Text, "")), "/", "")
            Using f As New Form, cal As New MonthCalendar, lbl As New Label, ok As New Button, cancel As New Button
                f.Text = "カレンダー"
                f.FormBorderStyle = FormBorderStyle.FixedDialog
                f.StartPosition = FormStartPosition.CenterParent
                f.MaximizeBox = False : f.MinimizeBox = False : f.ShowInTaskbar = False
                cal.MaxSelectionCount = 1
                cal.Location = New Point(8, 8)
                If Date.TryParseExact(s, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then cal.SetDate(d)
                ok.Name = "btnOK" : ok.Text = "OK" : ok.DialogResult = DialogResult.OK
                cancel.Name = "btnCancel" : cancel.Text = "キャンセル" : cancel.DialogResult = DialogResult.Cancel
                ' The chosen date is also spelt out: this Mono's libgdiplus leaves the calendar's day numbers blank.
                AddHandler cal.DateChanged, Sub() lbl.Text = cal.SelectionStart.ToString("yyyy/MM/dd")
                lbl.Text = cal.SelectionStart.ToString("yyyy/MM/dd")
                lbl.Location = New Point(8, cal.Bottom + 6) : lbl.AutoSize = True
                ok.Location = New Point(8, cal.Bottom + 30)
                cancel.Location = New Point(ok.Right + 8, ok.Top)
                f.Controls.AddRange(New Control() {cal, lbl, ok, cancel})
                f.AcceptButton = ok : f.CancelButton = cancel
                f.ClientSize = New Size(Math.Max(cal.Right, cancel.Right) + 8, ok.Bottom + 8)
                AddHandler cal.DateSelected, Sub() f.DialogResult = DialogResult.OK
                If f.ShowDialog(frm) = DialogResult.OK Then ctrl.Text = cal.SelectionStart.ToString("yyyy/MM/dd")
            End Using
        End Sub

    End Module

    Public Module Tool

        ' Removes every character listed in strChars, then reads the number; not a number -> 0.
        Private Function ToDec(ByVal str As String, ByVal strChars As String) As Decimal
            Dim d As Decimal
            Dim s As String = If(str, "")
            For Each c As Char In If(strChars, "")
                s = s.Replace(c, "")
            Next
            If Decimal.TryParse(s, NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite Or NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint,
                                CultureInfo.InvariantCulture, d) Then Return d
            Return 0
        End Function

        Public Function TrimCInt(ByVal str As String, ByVal strChars As String) As Integer
            Dim d As Decimal = Decimal.Truncate(ToDec(str, strChars))
            Return If(d >= Integer.MinValue AndAlso d <= Integer.MaxValue, CInt(d), 0)
        End Function

        Public Function TrimCLng(ByVal str As String, ByVal strChars As String) As Long
            Dim d As Decimal = Decimal.Truncate(ToDec(str, strChars))
            Return If(d >= Long.MinValue AndAlso d <= Long.MaxValue, CLng(d), 0)
        End Function

        Public Function TrimCDec(ByVal str As String, ByVal strChars As String) As Decimal
            Return ToDec(str, strChars)
        End Function

        ' The head of str that fits in intBytes Shift_JIS bytes; a double-byte character is never cut in half.
        Public Function GetByteSizeStr(ByVal str As String, ByVal intBytes As Integer) As String
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Dim n As Integer = 0
            Dim s As String = If(str, "")
            For i As Integer = 0 To s.Length - 1
                n += enc.GetByteCount(s.Substring(i, 1))
                If n > intBytes Then Return s.Substring(0, i)
            Next
            Return s
        End Function

        ' A product code is 1 to 13 digits; otherwise a message (unless blnCancel) and False.
        Public Function fncCheckJAN_Tool(ByVal strCode As String, ByVal blnCancel As Boolean) As Boolean
            If System.Text.RegularExpressions.Regex.IsMatch(If(strCode, "").Trim(), "^[0-9]{1,13}$") Then Return True
            If Not blnCancel Then
                MessageBox.Show("商品コードは 1～13 桁の数字で入力してください。", "商品コード", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False
        End Function

    End Module

End Namespace
