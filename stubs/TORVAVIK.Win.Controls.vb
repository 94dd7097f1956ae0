' Stand-in for the in-house controls TORVAVIK.Win.Controls (ISJ is the same library): the edit
' controls over GrapeCity.Win.Input, a label, and SheetEx over the ElTabelle grid with sort marks.
Imports System.Linq
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors
Imports TORVAVIK.Common.Utility

Namespace TORVAVIK.Win.Controls

    ''' <summary>A text field. AutoPad pads a code on leaving to the length its Tag names.</summary>
    Public Class EditEx
        Inherits GrapeCity.Win.Input.Edit

        Public Property AutoPad As Boolean
        Public Property PadString As Char = "0"c

        Public Function ToSql() As String
            Return UtilString.ToSql(Me.Text)
        End Function

        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            If AutoPad AndAlso Me.Text <> "" Then
                Dim intLength As Integer = CodeLength(TryCast(Me.Tag, String))
                If intLength > 0 Then Me.Text = Me.Text.PadLeft(intLength, PadString)
            End If
            MyBase.OnValidating(e)
        End Sub

        ''' <summary>The length of a code kind: the member of the program's CODE_DIGIT or NUMBER_DIGIT of that name, 0 when none.</summary>
        Public Shared Function CodeLength(ByVal strKind As String) As Integer
            If String.IsNullOrEmpty(strKind) Then Return 0
            If Not m_dicCodeLength.ContainsKey(strKind) Then m_dicCodeLength(strKind) = P_fncFindCodeLength(strKind)
            Return m_dicCodeLength(strKind)
        End Function

        Private Shared ReadOnly m_dicCodeLength As New Dictionary(Of String, Integer)

        Private Shared Function P_fncFindCodeLength(ByVal strKind As String) As Integer
            For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                For Each strEnum As String In {"CODE_DIGIT", "NUMBER_DIGIT"}
                    Dim t As Type = Nothing
                    Try
                        t = asm.GetTypes().FirstOrDefault(Function(x) x.IsEnum AndAlso x.Name = strEnum)
                    Catch ex As Exception
                    End Try
                    If t IsNot Nothing AndAlso Global.System.Enum.GetNames(t).Contains(strKind) Then Return CInt(Global.System.Enum.Parse(t, strKind))
                Next
            Next
            Return 0
        End Function
    End Class

    Public Class NumberEx
        Inherits GrapeCity.Win.Input.Number
    End Class

    Public Class DateEx
        Inherits GrapeCity.Win.Input.Date

        Public Function ToSql(Optional ByVal objMember As SqlDateMember = SqlDateMember.DateTime) As String
            Return UtilDate.ToSql(If(Me.Value Is Nothing, Nothing, CObj(Me.Value.Value)), objMember)
        End Function
    End Class

    Public Class MaskEx
        Inherits GrapeCity.Win.Input.Mask
    End Class

    Public Class ComboEx
        Inherits GrapeCity.Win.Input.Combo

        ''' <summary>Adds an item: the text shown, its key and a description.</summary>
        Public Sub SetItem(ByVal strContent As String, ByVal objValue As Object, ByVal strDescription As String)
            Me.Items.Add(New GrapeCity.Win.Input.ComboItem(strContent, objValue, strDescription))
        End Sub

        Public Function ToSql() As String
            Return UtilString.ToSql(Me.Text)
        End Function
    End Class

    Public Class LabelEx
        Inherits Label

        ''' <summary>Shows a number with thousands separators.</summary>
        Public Sub SetNumber(ByVal objValue As Object)
            Me.Text = UtilNumber.ToDecimal(objValue).ToString("#,##0")
        End Sub

        Public Function ToSql() As String
            Return UtilString.ToSql(Me.Text)
        End Function
    End Class

    Public Class CheckBoxEx
        Inherits CheckBox
    End Class

    Public Class RadioButtonEx
        Inherits RadioButton
    End Class

    Public Class ListEx
        Inherits ListBox
    End Class

    ''' <summary>The grid with sorting by a column header, marked in the header's caption.</summary>
    Public Class SheetEx
        Inherits Sheet

        Public Enum SrotStrings
            Bar
            SortChar
            DoubleByteString
            ASCII
            Arrow
            String1
            BOTH
            Triangle_Black
        End Enum

        Private m_intSortColumn As Integer = -1
        Private m_blnAscending As Boolean

        Public Property AutoSort As Boolean
        Public Property SortAscString As String = "▲"
        Public Property SortDescString As String = "▼"
        Public Property SrotString As SrotStrings

        Protected Overrides Sub OnHeaderClick(ByVal intColumn As Integer)
            If Not AutoSort Then Return
            m_blnAscending = Not (m_intSortColumn = intColumn AndAlso m_blnAscending)
            ClearSortString()
            m_intSortColumn = intColumn
            SortRows(intColumn, m_blnAscending)
            ColumnHeaders(intColumn, 0).SortMark = If(m_blnAscending, SortAscString, SortDescString)
        End Sub

        ''' <summary>Removes the sort marks from the headers; the rows stay in their order.</summary>
        Public Sub ClearSortString()
            For c As Integer = 0 To MaxColumns - 1
                ColumnHeaders(c, 0).SortMark = ""
            Next
            Invalidate()
        End Sub

        Public Shared Sub SetItem(ByVal objEditor As SuperiorComboEditor, ByVal strContent As String, ByVal objValue As Object, ByVal strDescription As String)
            objEditor.Items.Add(New SuperiorComboItem(strContent, objValue, strDescription))
        End Sub

        ''' <summary>Writes the cells' text to an .xls workbook, its sheet named as this grid, with the cells' colours, borders and the columns' widths.</summary>
        Public Sub SaveXlsFile(ByVal strPath As String)
            Using xls As New TORVAVIK.Win.Utility.Excel With {.FilePath = strPath, .FileName = Me.Name}
                xls.Open()
                For intCol As Integer = 0 To MaxColumns - 1
                    Dim strCol As String = TORVAVIK.Win.Utility.Excel.ColumnLetters(intCol)
                    xls.ColumnsColumnWidth(strCol & ":" & strCol, Math.Max(1, Columns(intCol).Width \ 7))
                    For intRow As Integer = 0 To MaxRows - 1
                        Dim strCell As String = strCol & (intRow + 1).ToString()
                        Dim objCell As Cell = Item(intCol, intRow)
                        xls.RangeValue(strCell, "'" & objCell.Text)
                        If Not objCell.m_objBackColor.IsEmpty Then xls.RangeBackColor(strCell, objCell.m_objBackColor)
                        For Each b As Borders In objCell.BorderLines.Keys
                            xls.RangeBorders(strCell, If(b = Borders.Left, TORVAVIK.Win.Utility.Excel.XlBordersIndex.xlEdgeLeft, _
                                                      If(b = Borders.Top, TORVAVIK.Win.Utility.Excel.XlBordersIndex.xlEdgeTop, _
                                                      If(b = Borders.Right, TORVAVIK.Win.Utility.Excel.XlBordersIndex.xlEdgeRight, TORVAVIK.Win.Utility.Excel.XlBordersIndex.xlEdgeBottom))), _
                                             TORVAVIK.Win.Utility.Excel.XlLineStyle.xlContinuous)
                        Next
                    Next
                Next
                xls.SaveClose(True)
            End Using
        End Sub
    End Class

End Namespace

Namespace TORVAVIK.Win.Form
End Namespace
Namespace TORVAVIK.Win.Reporting
End Namespace
Namespace TORVAVIK.Win.[Enum]
End Namespace
Namespace TORVAVIK.Common.Attribute
End Namespace

Namespace TORVAVIK.Win.Utility
    ''' <summary>The input modes of G_fncSetInputManConfig by name.</summary>
    Public Module InputMode
        Public Const INPUT_YES_MUST As Byte = 1     ' 必須
        Public Const INPUT_NO As Byte = 2           ' 入力不可
    End Module
End Namespace
