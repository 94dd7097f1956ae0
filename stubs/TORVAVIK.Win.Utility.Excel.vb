' Stand-in for the in-house Excel wrapper TORVAVIK.Win.Utility.Excel (ISJ is the same library): it
' collects values, widths, formats, alignment and borders by address and writes a real .xls
' workbook through NPOI on SaveClose.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace TORVAVIK.Win.Utility

    Public Class Excel
        Implements IDisposable

        Public Enum XlHAlign
            xlHAlignCenter = -4108
        End Enum
        Public Enum XlBordersIndex
            xlEdgeLeft = 7
            xlEdgeTop = 8
            xlEdgeBottom = 9
            xlEdgeRight = 10
            xlInsideVertical = 11
            xlInsideHorizontal = 12
        End Enum
        Public Enum XlLineStyle
            xlContinuous = 1
        End Enum

        ''' <summary>What one cell holds and how it looks.</summary>
        Private Class CellSpec
            Public Value As Object
            Public Center As Boolean
            Public Top, Bottom, Left, Right As Boolean
            Public BackColor As Color = Color.Empty
            Public Function Key(ByVal strFormat As String) As String
                Return String.Join(",", Center, Top, Bottom, Left, Right, BackColor.ToArgb(), strFormat)
            End Function
        End Class

        Private ReadOnly m_dicCells As New Dictionary(Of Point, CellSpec)
        Private ReadOnly m_dicWidths As New Dictionary(Of Integer, Integer)
        Private ReadOnly m_dicFormats As New Dictionary(Of Integer, String)

        ''' <summary>The full path of the workbook to write.</summary>
        Public Property FilePath As String
        ''' <summary>The title of the workbook: its sheet's name.</summary>
        Public Property FileName As String
        ''' <summary>The page header's centre, with Excel's header codes.</summary>
        Public Property CenterHeader As String = ""

        Public Sub Open()
            m_dicCells.Clear()
        End Sub

        ''' <summary>Writes a value; "'" in front keeps it text, a number otherwise becomes a number.</summary>
        Public Sub RangeValue(ByVal strRange As String, ByVal strValue As String)
            Dim dbl As Double
            Dim objValue As Object = strValue
            If strValue.StartsWith("'") Then
                objValue = strValue.Substring(1)
            ElseIf Double.TryParse(strValue, NumberStyles.Float, CultureInfo.InvariantCulture, dbl) Then
                objValue = dbl
            End If
            For Each pt As Point In P_fncCells(strRange)
                P_fncCell(pt).Value = objValue
            Next
        End Sub

        Public Sub RangeHorizontalAlignment(ByVal strRange As String, ByVal objAlign As XlHAlign)
            For Each pt As Point In P_fncCells(strRange)
                P_fncCell(pt).Center = (objAlign = XlHAlign.xlHAlignCenter)
            Next
        End Sub

        ''' <summary>Colours the background of the cells (used by SheetEx for its header row).</summary>
        Friend Sub RangeBackColor(ByVal strRange As String, ByVal objColor As Color)
            For Each pt As Point In P_fncCells(strRange)
                P_fncCell(pt).BackColor = objColor
            Next
        End Sub

        ''' <summary>Sets the width, in characters, of the columns of strColumns ("K:M").</summary>
        Public Sub ColumnsColumnWidth(ByVal strColumns As String, ByVal intWidth As Integer)
            For Each intCol As Integer In P_fncColumns(strColumns)
                m_dicWidths(intCol) = intWidth
            Next
        End Sub

        ''' <summary>Sets the number format of the columns, in the local form ([赤] is red).</summary>
        Public Sub ColumnsNumberFormatLocal(ByVal strColumns As String, ByVal strFormat As String)
            For Each intCol As Integer In P_fncColumns(strColumns)
                ' Only [赤] is turned into its English form here. Excel's local number format also
                ' accepts the other Japanese colour names, such as [青], and this stub passes those
                ' on unchanged.
                m_dicFormats(intCol) = strFormat.Replace("[赤]", "[Red]")
            Next
        End Sub

        Public Sub RangeBorders(ByVal strRange As String, ByVal objIndex As XlBordersIndex, ByVal objStyle As XlLineStyle)
            Dim cells As List(Of Point) = P_fncCells(strRange)
            Dim intTop As Integer = cells.Min(Function(p) p.Y), intBottom As Integer = cells.Max(Function(p) p.Y)
            Dim intLeft As Integer = cells.Min(Function(p) p.X), intRight As Integer = cells.Max(Function(p) p.X)
            For Each pt As Point In cells
                Dim c As CellSpec = P_fncCell(pt)
                Select Case objIndex
                    Case XlBordersIndex.xlEdgeTop : If pt.Y = intTop Then c.Top = True
                    Case XlBordersIndex.xlEdgeBottom : If pt.Y = intBottom Then c.Bottom = True
                    Case XlBordersIndex.xlEdgeLeft : If pt.X = intLeft Then c.Left = True
                    Case XlBordersIndex.xlEdgeRight : If pt.X = intRight Then c.Right = True
                    Case XlBordersIndex.xlInsideVertical : If pt.X < intRight Then c.Right = True
                    Case XlBordersIndex.xlInsideHorizontal : If pt.Y < intBottom Then c.Bottom = True
                End Select
            Next
        End Sub

        ''' <summary>Writes the workbook to FilePath (when blnSave) and closes it.</summary>
        Public Sub SaveClose(ByVal blnSave As Boolean)
            If Not blnSave Then Return
            Dim book As New HSSFWorkbook
            Dim sheet As ISheet = book.CreateSheet(If(String.IsNullOrEmpty(FileName), "Sheet1", FileName))
            sheet.Header.Center = CenterHeader.Replace(ControlChars.Cr, ControlChars.Lf)
            For Each kv In m_dicWidths
                sheet.SetColumnWidth(kv.Key, Math.Min(255, kv.Value) * 256)
            Next
            Dim dicStyles As New Dictionary(Of String, ICellStyle)
            Dim fmt As IDataFormat = book.CreateDataFormat()
            For Each kv In m_dicCells
                Dim row As IRow = If(sheet.GetRow(kv.Key.Y), sheet.CreateRow(kv.Key.Y))
                Dim cell As ICell = row.CreateCell(kv.Key.X)
                Dim spec As CellSpec = kv.Value
                If TypeOf spec.Value Is Double Then
                    cell.SetCellValue(CDbl(spec.Value))
                ElseIf spec.Value IsNot Nothing Then
                    cell.SetCellValue(CStr(spec.Value))
                End If
                Dim strFormat As String = If(TypeOf spec.Value Is Double AndAlso m_dicFormats.ContainsKey(kv.Key.X), m_dicFormats(kv.Key.X), "")
                Dim strKey As String = spec.Key(strFormat)
                If Not dicStyles.ContainsKey(strKey) Then
                    Dim st As ICellStyle = book.CreateCellStyle()
                    If spec.Center Then st.Alignment = HorizontalAlignment.Center
                    st.WrapText = TypeOf spec.Value Is String AndAlso CStr(spec.Value).Contains(vbLf)
                    If spec.Top Then st.BorderTop = BorderStyle.Thin
                    If spec.Bottom Then st.BorderBottom = BorderStyle.Thin
                    If spec.Left Then st.BorderLeft = BorderStyle.Thin
                    If spec.Right Then st.BorderRight = BorderStyle.Thin
                    If strFormat <> "" Then st.DataFormat = fmt.GetFormat(strFormat)
                    If Not spec.BackColor.IsEmpty Then
                        Dim palette As HSSFPalette = book.GetCustomPalette()
                        Dim objColor As NPOI.HSSF.Util.HSSFColor = palette.FindSimilarColor(spec.BackColor.R, spec.BackColor.G, spec.BackColor.B)
                        st.FillForegroundColor = objColor.Indexed
                        st.FillPattern = FillPattern.SolidForeground
                    End If
                    dicStyles(strKey) = st
                End If
                cell.CellStyle = dicStyles(strKey)
            Next
            Using fs As New IO.FileStream(FilePath, IO.FileMode.Create, IO.FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub

        Private Function P_fncCell(ByVal pt As Point) As CellSpec
            If Not m_dicCells.ContainsKey(pt) Then m_dicCells(pt) = New CellSpec
            Return m_dicCells(pt)
        End Function

        ''' <summary>The cells of an address "A1" or "A1:O9", as (column, row) from 0.</summary>
        Private Shared Function P_fncCells(ByVal strRange As String) As List(Of Point)
            Dim parts() As String = strRange.Split(":"c)
            Dim p1 As Point = P_fncAddress(parts(0)), p2 As Point = P_fncAddress(parts(parts.Length - 1))
            Dim lst As New List(Of Point)
            For y As Integer = Math.Min(p1.Y, p2.Y) To Math.Max(p1.Y, p2.Y)
                For x As Integer = Math.Min(p1.X, p2.X) To Math.Max(p1.X, p2.X)
                    lst.Add(New Point(x, y))
                Next
            Next
            Return lst
        End Function

        Private Shared Function P_fncAddress(ByVal strAddress As String) As Point
            Dim m As Match = Regex.Match(strAddress.ToUpperInvariant(), "^([A-Z]+)(\d*)$")
            ' An address with no row number, as in "K:M", means row 1 in this stub. In Excel such
            ' a range covers the whole columns.
            Return New Point(P_fncColumn(m.Groups(1).Value), If(m.Groups(2).Value = "", 0, CInt(m.Groups(2).Value) - 1))
        End Function

        Private Shared Function P_fncColumn(ByVal strLetters As String) As Integer
            Dim intCol As Integer = 0
            For Each ch As Char In strLetters
                intCol = intCol * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return intCol - 1
        End Function

        ''' <summary>The columns of "K:M".</summary>
        Private Shared Function P_fncColumns(ByVal strColumns As String) As IEnumerable(Of Integer)
            Dim parts() As String = strColumns.Split(":"c)
            Dim c1 As Integer = P_fncColumn(parts(0).ToUpperInvariant()), c2 As Integer = P_fncColumn(parts(parts.Length - 1).ToUpperInvariant())
            Return Enumerable.Range(Math.Min(c1, c2), Math.Abs(c2 - c1) + 1)
        End Function

        ''' <summary>The column letters of a column number from 0.</summary>
        Friend Shared Function ColumnLetters(ByVal intCol As Integer) As String
            Dim str As String = ""
            intCol += 1
            While intCol > 0
                str = ChrW(AscW("A"c) + (intCol - 1) Mod 26) & str
                intCol = (intCol - 1) \ 26
            End While
            Return str
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_dicCells.Clear()
        End Sub
    End Class

End Namespace
