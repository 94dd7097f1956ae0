' Stand-in for the spreadsheet grid GrapeCity.Win.ElTabelle (with .Editors, .PdfExport and
' GrapeCity.Win.BaseGrid): a WinForms grid of cells with typed values, editors, several header
' rows, borders and in-place editing, with the members the program uses.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Linq
Imports GrapeCity.Win.ElTabelle.Editors

Namespace GrapeCity.Win.BaseGrid
End Namespace
Namespace GrapeCity.Win.ElTabelle.PdfExport
End Namespace

Namespace GrapeCity.Win.ElTabelle

    ''' <summary>None, NoEdit and Overwrite are the one normal editing mode; ReadOnly allows no editing.</summary>
    Public Enum EditType
        None = 0
        NoEdit = 0
        Overwrite = 0
        [ReadOnly] = 1
    End Enum
    Public Enum ViewMode
        None = 0
        [Default] = 0
        Edit = 0
        Display = 1
        Browse = 1
    End Enum
    Public Enum SelectionType
        Cell = 0
        FreeBlock = 1
        MultiSelect = 2
        Band = 3
    End Enum
    Public Enum SelectableArea
        All = 0
        Cells = 1
    End Enum
    Public Enum RangeStyle
        Rectangular = 0
    End Enum
    Public Enum KeyAction
        None = 0
        ColumnTextCut = 2
        NextCellWithWrap = 12
    End Enum
    Public Enum AlignHorizontal
        Left = 0
        Center = 1
        Right = 2
    End Enum
    Public Enum BorderLineStyle
        None = 0
        Thin = 1
        Thick = 2
        HairLine = 3
        DotBold = 4
    End Enum
    <Flags()>
    Public Enum Borders
        Left = 1
        Top = 2
        Right = 4
        Bottom = 8
        Outline = 15
        InsideVertical = 16
        InsideHorizontal = 32
        All = 63
        AllBorders = 63
    End Enum
    Public Enum DataTransferMode
        Text = 0
        All = 1
        Formulas = 2
        Row = 3
    End Enum

    Public Class BorderLine
        Public ReadOnly Color As Color
        Public ReadOnly Style As BorderLineStyle
        Public Sub New(ByVal objColor As Color, ByVal objStyle As BorderLineStyle)
            Color = objColor
            Style = objStyle
        End Sub
    End Class

    Public Structure Position
        Public Column As Integer
        Public Row As Integer
        Public Sub New(ByVal intColumn As Integer, ByVal intRow As Integer)
            Column = intColumn
            Row = intRow
        End Sub
        ''' <summary>An A1-style address.</summary>
        Public Sub New(ByVal strAddress As String)
            Dim m = Text.RegularExpressions.Regex.Match(strAddress.ToUpperInvariant(), "^([A-Z]+)(\d+)$")
            For Each ch As Char In m.Groups(1).Value
                Column = Column * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Column -= 1
            Row = CInt(m.Groups(2).Value) - 1
        End Sub
    End Structure

    ''' <summary>A block of cells; "*:*" is the whole sheet (its bounds are resolved against the sheet).</summary>
    Public Structure Range
        Public FirstColumn As Integer
        Public FirstRow As Integer
        Public LastColumn As Integer
        Public LastRow As Integer
        Public Sub New(ByVal intColumn1 As Integer, ByVal intRow1 As Integer, ByVal intColumn2 As Integer, ByVal intRow2 As Integer, Optional ByVal objStyle As RangeStyle = RangeStyle.Rectangular)
            FirstColumn = Math.Min(intColumn1, intColumn2)
            FirstRow = Math.Min(intRow1, intRow2)
            LastColumn = Math.Max(intColumn1, intColumn2)
            LastRow = Math.Max(intRow1, intRow2)
        End Sub
        Public Sub New(ByVal strAddress As String)
            If strAddress = "*:*" Then
                FirstColumn = 0 : FirstRow = 0 : LastColumn = Integer.MaxValue : LastRow = Integer.MaxValue
            Else
                Dim parts() As String = strAddress.Split(":"c)
                Dim p1 As New Position(parts(0)), p2 As New Position(parts(parts.Length - 1))
                FirstColumn = Math.Min(p1.Column, p2.Column) : FirstRow = Math.Min(p1.Row, p2.Row)
                LastColumn = Math.Max(p1.Column, p2.Column) : LastRow = Math.Max(p1.Row, p2.Row)
            End If
        End Sub
        Friend Function Clip(ByVal intMaxColumns As Integer, ByVal intMaxRows As Integer) As Range
            Dim r As Range = Me
            r.LastColumn = Math.Min(r.LastColumn, intMaxColumns - 1)
            r.LastRow = Math.Min(r.LastRow, intMaxRows - 1)
            Return r
        End Function
    End Structure

    ''' <summary>The column layout a form's resources give a grid: "caption,width[,hidden]" per column, separated by '|'.</summary>
    <TypeConverter(GetType(SheetDataConverter))>
    <Serializable()>
    Public Class SheetData
        Public ReadOnly Layout As String
        Public Sub New(ByVal strLayout As String)
            Layout = If(strLayout, "")
        End Sub
    End Class
    Public Class SheetDataConverter
        Inherits TypeConverter
        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
            If TypeOf value Is String Then Return New SheetData(CStr(value))
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    Public Class ClickEventArgs
        Inherits EventArgs
        Public ReadOnly Column As Integer
        Public ReadOnly Row As Integer
        Public Sub New(ByVal intColumn As Integer, ByVal intRow As Integer)
            Column = intColumn
            Row = intRow
        End Sub
    End Class
    Public Class LeaveCellEventArgs
        Inherits CancelEventArgs
        Public ReadOnly NewPosition As Position
        Public Sub New(ByVal objNew As Position)
            NewPosition = objNew
        End Sub
    End Class
    Public Class ValueChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Position As Position
        Public Sub New(ByVal objPosition As Position)
            Position = objPosition
        End Sub
    End Class

    ''' <summary>Colours, editor and border shared by Cell, Row and Column.</summary>
    Public MustInherit Class CellStyleBase
        Protected m_objEditor As Editor
        Protected Friend m_objBackColor As Color = Color.Empty
        Protected Friend m_objForeColor As Color = Color.Empty
        Protected Friend m_objDisabledBackColor As Color = Color.Empty
        Protected Friend m_objDisabledForeColor As Color = Color.Empty
        Public Property Tag As Object
        Public Property ImeMode As ImeMode = ImeMode.NoControl
        Public Property Font As Font
        Public Property AlignHorizontal As AlignHorizontal = AlignHorizontal.Left

        ''' <summary>Assigning takes a copy: the program disposes the editor right after.</summary>
        Public Overridable Property Editor As Editor
            Get
                Return m_objEditor
            End Get
            Set(ByVal value As Editor)
                m_objEditor = If(value Is Nothing, Nothing, value.Clone())
                OnEditorChanged()
            End Set
        End Property
        Protected Overridable Sub OnEditorChanged()
        End Sub

        Public Overridable Property BackColor As Color
            Get
                Return m_objBackColor
            End Get
            Set(ByVal value As Color)
                m_objBackColor = value
            End Set
        End Property
        Public Overridable Property ForeColor As Color
            Get
                Return m_objForeColor
            End Get
            Set(ByVal value As Color)
                m_objForeColor = value
            End Set
        End Property
        Public Overridable Property DisabledBackColor As Color
            Get
                Return m_objDisabledBackColor
            End Get
            Set(ByVal value As Color)
                m_objDisabledBackColor = value
            End Set
        End Property
        Public Overridable Property DisabledForeColor As Color
            Get
                Return m_objDisabledForeColor
            End Get
            Set(ByVal value As Color)
                m_objDisabledForeColor = value
            End Set
        End Property
    End Class

    Public Class Column
        Inherits CellStyleBase
        Public Property Width As Integer = 80
        Public Property Hidden As Boolean
    End Class

    Public Class Row
        Inherits CellStyleBase
        Friend ReadOnly Cells As New List(Of Cell)
        Friend ReadOnly m_objSheet As Sheet
        Friend BottomBorder As BorderLine
        Public Property Height As Integer = 18
        Friend Sub New(ByVal objSheet As Sheet)
            m_objSheet = objSheet
        End Sub
        ''' <summary>The height the row's text needs (0 when the row is empty).</summary>
        Public ReadOnly Property MaxContentHeight As Integer
            Get
                Dim intLines As Integer = 0
                For Each c As Cell In Cells
                    If c.Text <> "" Then intLines = Math.Max(intLines, c.Text.Split(ChrW(10)).Length)
                Next
                Return intLines * 14 + If(intLines > 0, 4, 0)
            End Get
        End Property
        Public Sub SetBorder(ByVal objLine As BorderLine, ByVal objBorders As Borders)
            For Each c As Cell In Cells
                c.SetBorder(objLine, objBorders)
            Next
            If (objBorders And Borders.Bottom) <> 0 Then BottomBorder = objLine
            m_objSheet.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' One cell: Text is what it shows, Value the typed value as its editor makes it. Without its
    ''' own editor or colours a cell reports its row's, then its column's.
    ''' </summary>
    Public Class Cell
        Inherits CellStyleBase
        Friend m_objRow As Row
        Friend m_objColumn As Column
        Friend m_objValue As Object
        Friend m_objMergeOwner As Cell
        Friend MergeColumns As Integer = 1
        Friend MergeRows As Integer = 1
        Friend ReadOnly BorderLines As New Dictionary(Of Borders, BorderLine)
        Public Property Enabled As Boolean = True

        Friend Sub New(ByVal objRow As Row, ByVal objColumn As Column)
            m_objRow = objRow
            m_objColumn = objColumn
        End Sub

        Friend ReadOnly Property Sheet As Sheet
            Get
                Return m_objRow.m_objSheet
            End Get
        End Property
        Public ReadOnly Property Position As Position
            Get
                Return New Position(Sheet.m_lstColumns.IndexOf(m_objColumn), Sheet.m_lstRows.IndexOf(m_objRow))
            End Get
        End Property

        Public Overrides Property Editor As Editor
            Get
                Return If(m_objEditor, If(m_objRow.Editor, m_objColumn.Editor))
            End Get
            Set(ByVal value As Editor)
                MyBase.Editor = value
            End Set
        End Property
        Protected Overrides Sub OnEditorChanged()
            If m_objValue IsNot Nothing AndAlso Editor IsNot Nothing Then m_objValue = Editor.ToValue(m_objValue)
        End Sub

        Public Overrides Property BackColor As Color
            Get
                If Not m_objBackColor.IsEmpty Then Return m_objBackColor
                If Not m_objRow.m_objBackColor.IsEmpty Then Return m_objRow.m_objBackColor
                If Not m_objColumn.m_objBackColor.IsEmpty Then Return m_objColumn.m_objBackColor
                Return SystemColors.Window
            End Get
            Set(ByVal value As Color)
                m_objBackColor = value
                Sheet.Invalidate()
            End Set
        End Property
        Public Overrides Property ForeColor As Color
            Get
                If Not m_objForeColor.IsEmpty Then Return m_objForeColor
                If Not m_objRow.m_objForeColor.IsEmpty Then Return m_objRow.m_objForeColor
                If Not m_objColumn.m_objForeColor.IsEmpty Then Return m_objColumn.m_objForeColor
                Return Sheet.ForeColor
            End Get
            Set(ByVal value As Color)
                m_objForeColor = value
                Sheet.Invalidate()
            End Set
        End Property
        Public Overrides Property DisabledBackColor As Color
            Get
                If Not m_objDisabledBackColor.IsEmpty Then Return m_objDisabledBackColor
                If Not m_objColumn.m_objDisabledBackColor.IsEmpty Then Return m_objColumn.m_objDisabledBackColor
                Return SystemColors.Control
            End Get
            Set(ByVal value As Color)
                m_objDisabledBackColor = value
            End Set
        End Property

        ''' <summary>The value as the cell's editor types it (a combo's is the item index, a mask's its digits).</summary>
        Public Property Value As Object
            Get
                Return m_objValue
            End Get
            Set(ByVal value As Object)
                If IsDBNull(value) Then value = Nothing
                If value IsNot Nothing AndAlso Editor IsNot Nothing Then value = Editor.ToValue(value)
                If TypeOf value Is String AndAlso CStr(value) = "" AndAlso Not TypeOf Editor Is TextEditor Then value = Nothing
                If Object.Equals(value, m_objValue) Then Return
                m_objValue = value
                Sheet.P_subValueChanged(Me)
            End Set
        End Property

        ''' <summary>What the cell shows; writing it parses into Value.</summary>
        Public Property Text As String
            Get
                If Editor Is Nothing Then Return If(m_objValue Is Nothing, "", Editor.FormatPlain(m_objValue))
                Return Editor.ToText(m_objValue)
            End Get
            Set(ByVal value As String)
                If Editor Is Nothing Then
                    Me.Value = If(value = "", Nothing, value)
                Else
                    Me.Value = Editor.ParseText(If(value, ""))
                End If
            End Set
        End Property

        Friend Sub SetBorder(ByVal objLine As BorderLine, ByVal objBorders As Borders)
            For Each b As Borders In {Borders.Left, Borders.Top, Borders.Right, Borders.Bottom}
                If (objBorders And b) <> 0 Then BorderLines(b) = objLine
            Next
        End Sub

        Friend Sub CopyFrom(ByVal src As Cell, ByVal objMode As DataTransferMode)
            If objMode <> DataTransferMode.Text Then
                m_objEditor = If(src.m_objEditor Is Nothing, Nothing, src.m_objEditor.Clone())
                m_objBackColor = src.m_objBackColor
                m_objForeColor = src.m_objForeColor
                m_objDisabledBackColor = src.m_objDisabledBackColor
                m_objDisabledForeColor = src.m_objDisabledForeColor
                Enabled = src.Enabled
                Tag = src.Tag
                m_objValue = src.m_objValue
                Sheet.P_subValueChanged(Me)
            Else
                Me.m_objValue = If(src.Text = "", Nothing, src.Text)
            End If
        End Sub
    End Class

    Public Class ColumnCollection
        Private ReadOnly m_objSheet As Sheet
        Friend Sub New(ByVal objSheet As Sheet)
            m_objSheet = objSheet
        End Sub
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Column
            Get
                Return m_objSheet.m_lstColumns(intIndex)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return m_objSheet.m_lstColumns.Count
            End Get
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly m_objSheet As Sheet
        Friend Sub New(ByVal objSheet As Sheet)
            m_objSheet = objSheet
        End Sub
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Row
            Get
                Return m_objSheet.m_lstRows(intIndex)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return m_objSheet.m_lstRows.Count
            End Get
        End Property
        Public Sub SetAllRowsHeight(ByVal intHeight As Integer)
            For Each r As Row In m_objSheet.m_lstRows
                r.Height = intHeight
            Next
            m_objSheet.m_intDefaultRowHeight = intHeight
            m_objSheet.Invalidate()
        End Sub
    End Class

    Public Class HeaderCell
        Friend MergeColumns As Integer = 1
        Friend MergeRows As Integer = 1
        Friend Hidden As Boolean
        Friend SortMark As String = ""
        Public Property Value As Object
        ''' <summary>The text shown: the value and any sort mark.</summary>
        Public ReadOnly Property Caption As String
            Get
                Return (Value & "") & SortMark
            End Get
        End Property
    End Class

    Public Class ColumnHeaderCollection
        Private ReadOnly m_objSheet As Sheet
        Friend ReadOnly Cells As New List(Of List(Of HeaderCell))
        Public Property Font As Font
        Public Property AllowResize As Boolean
        Public Property Height As Integer = 20
        Friend Sub New(ByVal objSheet As Sheet)
            m_objSheet = objSheet
            Cells.Add(New List(Of HeaderCell))
        End Sub
        Default Public ReadOnly Property Item(ByVal intColumn As Integer, ByVal intRow As Integer) As HeaderCell
            Get
                Return Cells(intRow)(intColumn)
            End Get
        End Property
        Public Property MaxRows As Integer
            Get
                Return Cells.Count
            End Get
            Set(ByVal value As Integer)
                While Cells.Count < value
                    Dim lst As New List(Of HeaderCell)
                    For i As Integer = 1 To m_objSheet.MaxColumns
                        lst.Add(New HeaderCell)
                    Next
                    Cells.Add(lst)
                End While
                While Cells.Count > value
                    Cells.RemoveAt(Cells.Count - 1)
                End While
                m_objSheet.P_subLayout()
            End Set
        End Property
        Public ReadOnly Property MaxColumns As Integer
            Get
                Return m_objSheet.MaxColumns
            End Get
        End Property
        ''' <summary>Joins the header cells of the range into one.</summary>
        Public Sub Merge(ByVal objRange As Range)
            Dim r As Range = objRange.Clip(MaxColumns, MaxRows)
            For row As Integer = r.FirstRow To r.LastRow
                For col As Integer = r.FirstColumn To r.LastColumn
                    Cells(row)(col).Hidden = Not (row = r.FirstRow AndAlso col = r.FirstColumn)
                Next
            Next
            Cells(r.FirstRow)(r.FirstColumn).MergeColumns = r.LastColumn - r.FirstColumn + 1
            Cells(r.FirstRow)(r.FirstColumn).MergeRows = r.LastRow - r.FirstRow + 1
            m_objSheet.Invalidate()
        End Sub
    End Class

    Public Class RowHeaderCollection
        Private ReadOnly m_objSheet As Sheet
        Private m_blnVisible As Boolean = True
        Public Property HighLight As Boolean
        Public Property Font As Font
        Public Property AllowResize As Boolean
        Public Property Width As Integer = 36
        Public Event HeaderDoubleClick As EventHandler(Of ClickEventArgs)
        Friend Sub New(ByVal objSheet As Sheet)
            m_objSheet = objSheet
        End Sub
        Public Property Visible As Boolean
            Get
                Return m_blnVisible
            End Get
            Set(ByVal value As Boolean)
                m_blnVisible = value
                m_objSheet.Invalidate()
            End Set
        End Property
        Friend Sub RaiseHeaderDoubleClick(ByVal e As ClickEventArgs)
            RaiseEvent HeaderDoubleClick(m_objSheet, e)
        End Sub
    End Class

    Public Class ShortCutCollection
        Friend ReadOnly Map As New Dictionary(Of Keys, Integer())
        Public Sub Add(ByVal objKey As Keys, ByVal arrActions As Array)
            Map(objKey) = arrActions.Cast(Of Object).Select(Function(o) CInt(o)).ToArray()
        End Sub
    End Class

    ''' <summary>The grid.</summary>
    Public Class Sheet
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly m_lstColumns As New List(Of Column)
        Friend ReadOnly m_lstRows As New List(Of Row)
        Friend m_intDefaultRowHeight As Integer = 18
        Private m_objActive As Position
        Private m_intRedraw As Boolean = True
        Private m_objDataSource As Object
        Private m_intTopRow As Integer
        Private m_intLeftColumn As Integer
        Private m_ctlEditor As Control
        Private m_objEditCell As Cell
        Private ReadOnly m_vsb As New VScrollBar
        Private ReadOnly m_hsb As New HScrollBar

        Public ReadOnly Columns As ColumnCollection
        Public ReadOnly Rows As RowCollection
        Public ReadOnly ColumnHeaders As ColumnHeaderCollection
        Public ReadOnly RowHeaders As RowHeaderCollection
        Public ReadOnly ShortCuts As New ShortCutCollection

        Public Property EditType As EditType
        Public Property ViewMode As ViewMode
        Public Property SelectionType As SelectionType
        Public Property SelectableArea As SelectableArea
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property KeepHighlighted As Boolean
        Public Property AutoExtendLastColumn As Boolean
        Public Property HighlightEditText As Boolean
        Public Property AllowClipboard As Boolean
        Public Property DisabledForeColor As Color = SystemColors.GrayText

        Public Event CellClick As EventHandler(Of ClickEventArgs)
        Public Event CellDoubleClick As EventHandler(Of ClickEventArgs)
        Public Event EnteredCell As EventHandler
        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Shadows Event ValueChanged As EventHandler(Of ValueChangedEventArgs)

        Public Sub New()
            Columns = New ColumnCollection(Me)
            Rows = New RowCollection(Me)
            ColumnHeaders = New ColumnHeaderCollection(Me)
            RowHeaders = New RowHeaderCollection(Me)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            Me.BackColor = SystemColors.AppWorkspace
            m_vsb.Dock = DockStyle.Right
            m_hsb.Dock = DockStyle.Bottom
            AddHandler m_vsb.ValueChanged, Sub(s, e)
                                               m_intTopRow = m_vsb.Value
                                               Invalidate()
                                           End Sub
            AddHandler m_hsb.ValueChanged, Sub(s, e)
                                               m_intLeftColumn = m_hsb.Value
                                               Invalidate()
                                           End Sub
            Me.Controls.Add(m_vsb)
            Me.Controls.Add(m_hsb)
            Me.Size = New Size(240, 150)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>The column layout from the form's resources.</summary>
        Public Property Data As SheetData
            Get
                ' The getter always gives Nothing in this stub, whereas ElTabelle's Data returns
                ' the sheet's current contents.
                Return Nothing
            End Get
            Set(ByVal value As SheetData)
                If value Is Nothing OrElse value.Layout = "" Then Return
                Dim cols() As String = value.Layout.Split("|"c)
                If MaxColumns < cols.Length Then MaxColumns = cols.Length
                For i As Integer = 0 To cols.Length - 1
                    Dim parts() As String = cols(i).Split(","c)
                    ColumnHeaders(i, 0).Value = parts(0)
                    If parts.Length > 1 Then m_lstColumns(i).Width = CInt(parts(1))
                    If parts.Length > 2 Then m_lstColumns(i).Hidden = (parts(2) = "hidden")
                Next
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal intColumn As Integer, ByVal intRow As Integer) As Cell
            Get
                Return m_lstRows(intRow).Cells(intColumn)
            End Get
        End Property

        Public Property MaxColumns As Integer
            Get
                Return m_lstColumns.Count
            End Get
            Set(ByVal value As Integer)
                While m_lstColumns.Count < value
                    P_subInsertColumn(m_lstColumns.Count)
                End While
                While m_lstColumns.Count > value
                    RemoveColumn(m_lstColumns.Count - 1)
                End While
                P_subLayout()
            End Set
        End Property

        Public Property MaxRows As Integer
            Get
                Return m_lstRows.Count
            End Get
            Set(ByVal value As Integer)
                P_subEndEdit(True)
                While m_lstRows.Count < value
                    m_lstRows.Add(P_fncNewRow())
                End While
                If m_lstRows.Count > value Then m_lstRows.RemoveRange(value, m_lstRows.Count - value)
                If m_objActive.Row >= value Then m_objActive.Row = Math.Max(0, value - 1)
                P_subLayout()
            End Set
        End Property

        Private Function P_fncNewRow() As Row
            Dim r As New Row(Me) With {.Height = m_intDefaultRowHeight}
            For Each c As Column In m_lstColumns
                r.Cells.Add(New Cell(r, c))
            Next
            Return r
        End Function

        Private Sub P_subInsertColumn(ByVal intIndex As Integer)
            Dim c As New Column
            m_lstColumns.Insert(intIndex, c)
            For Each r As Row In m_lstRows
                r.Cells.Insert(intIndex, New Cell(r, c))
            Next
            For Each lst As List(Of HeaderCell) In ColumnHeaders.Cells
                lst.Insert(intIndex, New HeaderCell)
            Next
        End Sub

        Public Property Redraw As Boolean
            Get
                Return m_intRedraw
            End Get
            Set(ByVal value As Boolean)
                m_intRedraw = value
                If value Then P_subLayout()
            End Set
        End Property

        ''' <summary>True while a cell is being edited in place.</summary>
        Public ReadOnly Property EditState As Boolean
            Get
                Return m_ctlEditor IsNot Nothing
            End Get
        End Property

        Public Property ActivePosition As Position
            Get
                Return m_objActive
            End Get
            Set(ByVal value As Position)
                P_subMoveTo(value)
            End Set
        End Property

        Public ReadOnly Property ActiveCell As Cell
            Get
                If m_objActive.Row < 0 OrElse m_objActive.Row >= MaxRows OrElse m_objActive.Column < 0 OrElse m_objActive.Column >= MaxColumns Then Return Nothing
                Return Item(m_objActive.Column, m_objActive.Row)
            End Get
        End Property

        ''' <summary>Binding a DataTable fills the cells by column position; the sheet stays a free grid.</summary>
        Public Property DataSource As Object
            Get
                Return m_objDataSource
            End Get
            Set(ByVal value As Object)
                m_objDataSource = value
                Dim dt As DataTable = TryCast(value, DataTable)
                If dt Is Nothing AndAlso TypeOf value Is DataView Then dt = DirectCast(value, DataView).ToTable()
                If dt Is Nothing Then Return
                Dim blnRedraw As Boolean = m_intRedraw
                m_intRedraw = False
                If MaxColumns < dt.Columns.Count Then MaxColumns = dt.Columns.Count
                MaxRows = 0
                MaxRows = dt.Rows.Count
                For r As Integer = 0 To dt.Rows.Count - 1
                    For c As Integer = 0 To dt.Columns.Count - 1
                        Item(c, r).Value = dt.Rows(r)(c)
                    Next
                Next
                For c As Integer = 0 To dt.Columns.Count - 1
                    If ColumnHeaders(c, 0).Value Is Nothing Then ColumnHeaders(c, 0).Value = dt.Columns(c).ColumnName
                Next
                m_intRedraw = blnRedraw
                P_subLayout()
            End Set
        End Property

        Friend Sub P_subValueChanged(ByVal objCell As Cell)
            RaiseEvent ValueChanged(Me, New ValueChangedEventArgs(objCell.Position))
            If m_intRedraw Then Invalidate()
        End Sub

        Public Sub InsertRow(ByVal intRow As Integer, ByVal blnUndo As Boolean)
            P_subEndEdit(True)
            m_lstRows.Insert(intRow, P_fncNewRow())
            P_subLayout()
        End Sub

        Public Sub RemoveRow(ByVal intRow As Integer, ByVal intCount As Integer, ByVal blnUndo As Boolean)
            P_subEndEdit(False)
            m_lstRows.RemoveRange(intRow, Math.Min(intCount, m_lstRows.Count - intRow))
            If m_objActive.Row >= MaxRows Then m_objActive.Row = Math.Max(0, MaxRows - 1)
            P_subLayout()
        End Sub

        Public Sub RemoveColumn(ByVal intColumn As Integer)
            RemoveColumn(intColumn, 1)
        End Sub
        Public Sub RemoveColumn(ByVal intColumn As Integer, ByVal blnUndo As Boolean)
            RemoveColumn(intColumn, 1)
        End Sub
        Public Sub RemoveColumn(ByVal intColumn As Integer, ByVal intCount As Integer)
            P_subEndEdit(False)
            intCount = Math.Min(intCount, m_lstColumns.Count - intColumn)
            m_lstColumns.RemoveRange(intColumn, intCount)
            For Each r As Row In m_lstRows
                r.Cells.RemoveRange(intColumn, intCount)
            Next
            For Each lst As List(Of HeaderCell) In ColumnHeaders.Cells
                lst.RemoveRange(intColumn, intCount)
            Next
            If m_objActive.Column >= MaxColumns Then m_objActive.Column = Math.Max(0, MaxColumns - 1)
            P_subLayout()
        End Sub

        ''' <summary>Copies a block of this sheet to another place of it.</summary>
        Public Sub Copy(ByVal objRange As Range, ByVal objDest As Position, ByVal objMode As DataTransferMode)
            Copy(Me, objRange, objDest, objMode)
        End Sub
        Public Sub Copy(ByVal objSource As Sheet, ByVal objRange As Range, ByVal objDest As Position, ByVal objMode As DataTransferMode)
            Dim r As Range = objRange.Clip(objSource.MaxColumns, objSource.MaxRows)
            If r.FirstRow = 0 AndAlso r.LastRow = objSource.MaxRows - 1 Then
                For col As Integer = r.FirstColumn To r.LastColumn
                    Dim intDestCol As Integer = objDest.Column + col - r.FirstColumn
                    If intDestCol >= MaxColumns Then Exit For
                    m_lstColumns(intDestCol).Hidden = objSource.m_lstColumns(col).Hidden
                Next
            End If
            For row As Integer = r.FirstRow To r.LastRow
                Dim intDestRow As Integer = objDest.Row + row - r.FirstRow
                If intDestRow >= MaxRows Then Exit For
                If objMode <> DataTransferMode.Text Then m_lstRows(intDestRow).Tag = objSource.m_lstRows(row).Tag
                For col As Integer = r.FirstColumn To r.LastColumn
                    Dim intDestCol As Integer = objDest.Column + col - r.FirstColumn
                    If intDestCol >= MaxColumns Then Exit For
                    Item(intDestCol, intDestRow).CopyFrom(objSource(col, row), objMode)
                Next
            Next
            Invalidate()
        End Sub

        Public Sub Merge(ByVal objRange As Range)
            Dim r As Range = objRange.Clip(MaxColumns, MaxRows)
            For row As Integer = r.FirstRow To r.LastRow
                For col As Integer = r.FirstColumn To r.LastColumn
                    Item(col, row).m_objMergeOwner = If(row = r.FirstRow AndAlso col = r.FirstColumn, Nothing, Item(r.FirstColumn, r.FirstRow))
                Next
            Next
            Item(r.FirstColumn, r.FirstRow).MergeColumns = r.LastColumn - r.FirstColumn + 1
            Item(r.FirstColumn, r.FirstRow).MergeRows = r.LastRow - r.FirstRow + 1
            Invalidate()
        End Sub

        Public Sub SetBorder(ByVal objRange As Range, ByVal objLine As BorderLine, ByVal objBorders As Borders)
            Dim r As Range = objRange.Clip(MaxColumns, MaxRows)
            For row As Integer = r.FirstRow To r.LastRow
                For col As Integer = r.FirstColumn To r.LastColumn
                    Dim b As Borders = objBorders And Not (Borders.InsideHorizontal Or Borders.InsideVertical Or Borders.Outline)
                    If (objBorders And Borders.Left) <> 0 AndAlso col = r.FirstColumn OrElse (objBorders And Borders.InsideVertical) <> 0 AndAlso col > r.FirstColumn Then b = b Or Borders.Left
                    If (objBorders And Borders.Right) <> 0 AndAlso col = r.LastColumn OrElse (objBorders And Borders.InsideVertical) <> 0 AndAlso col < r.LastColumn Then b = b Or Borders.Right
                    If (objBorders And Borders.Top) <> 0 AndAlso row = r.FirstRow OrElse (objBorders And Borders.InsideHorizontal) <> 0 AndAlso row > r.FirstRow Then b = b Or Borders.Top
                    If (objBorders And Borders.Bottom) <> 0 AndAlso row = r.LastRow OrElse (objBorders And Borders.InsideHorizontal) <> 0 AndAlso row < r.LastRow Then b = b Or Borders.Bottom
                    Item(col, row).SetBorder(objLine, b)
                Next
            Next
            Invalidate()
        End Sub

        ''' <summary>Runs a key action on the active cell.</summary>
        Public Sub KeyAction(ByVal objAction As KeyAction)
            Select Case objAction
                Case ElTabelle.KeyAction.ColumnTextCut
                    If ActiveCell IsNot Nothing AndAlso P_fncEditable(ActiveCell) Then ActiveCell.Text = ""
                Case ElTabelle.KeyAction.NextCellWithWrap
                    P_subNextCell()
            End Select
        End Sub

        '---------------------------------------------------------------- moving and editing
        Private Sub P_subNextCell()
            Dim col As Integer = m_objActive.Column, row As Integer = m_objActive.Row
            If row >= MaxRows Then Return
            Do
                col += 1
                If col >= MaxColumns Then
                    col = 0
                    row += 1
                    If row >= MaxRows Then Return
                End If
            Loop While m_lstColumns(col).Hidden
            P_subMoveTo(New Position(col, row))
        End Sub

        Private Function P_subMoveTo(ByVal objNew As Position) As Boolean
            P_subEndEdit(True)
            If objNew.Column = m_objActive.Column AndAlso objNew.Row = m_objActive.Row Then Return True
            If MaxRows > 0 AndAlso MaxColumns > 0 Then
                Dim e As New LeaveCellEventArgs(objNew)
                RaiseEvent LeaveCell(Me, e)
                If e.Cancel Then Return False
            End If
            m_objActive = objNew
            P_subScrollIntoView()
            Invalidate()
            RaiseEvent EnteredCell(Me, EventArgs.Empty)
            Return True
        End Function

        Private Function P_fncEditable(ByVal objCell As Cell) As Boolean
            If EditType = ElTabelle.EditType.ReadOnly OrElse ViewMode = ElTabelle.ViewMode.Display Then Return False
            If Not objCell.Enabled Then Return False
            Dim ed As Editor = objCell.Editor
            If TypeOf ed Is LabelEditor Then Return False
            If TypeOf ed Is TextEditor AndAlso DirectCast(ed, TextEditor).ReadOnly Then Return False
            Return True
        End Function

        Private Sub P_subBeginEdit(ByVal strFirst As String)
            Dim objCell As Cell = ActiveCell
            If objCell Is Nothing OrElse Not P_fncEditable(objCell) Then Return
            If TypeOf objCell.Editor Is CheckBoxEditor Then
                objCell.Value = If(CInt(If(objCell.Value, 0)) = 1, 0, 1)
                Return
            End If
            Dim rc As Rectangle = P_fncCellRect(m_objActive.Column, m_objActive.Row)
            Dim cbo As SuperiorComboEditor = TryCast(objCell.Editor, SuperiorComboEditor)
            If cbo IsNot Nothing Then
                Dim ctl As New ComboBox With {.DropDownStyle = If(cbo.Editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList), .Font = SystemFonts.DefaultFont}
                For Each it As SuperiorComboItem In cbo.Items
                    ctl.Items.Add(it.Content & "")
                Next
                If cbo.Editable Then ctl.Text = objCell.Text Else ctl.SelectedIndex = If(objCell.Value Is Nothing, -1, CInt(objCell.Value))
                m_ctlEditor = ctl
            Else
                Dim txt As New TextBox With {.BorderStyle = BorderStyle.None, .Text = If(strFirst Is Nothing, objCell.Text, strFirst)}
                Dim te As TextEditor = TryCast(objCell.Editor, TextEditor)
                If te IsNot Nothing AndAlso te.MaxLength > 0 AndAlso Not te.LengthAsByte Then txt.MaxLength = te.MaxLength
                If te IsNot Nothing AndAlso te.MultiLine Then txt.Multiline = True
                m_ctlEditor = txt
            End If
            m_objEditCell = objCell
            m_ctlEditor.Bounds = rc
            m_ctlEditor.ImeMode = objCell.ImeMode
            AddHandler m_ctlEditor.KeyDown, AddressOf P_subEditorKeyDown
            AddHandler m_ctlEditor.PreviewKeyDown, Sub(s, e) e.IsInputKey = e.IsInputKey OrElse e.KeyCode = Keys.Tab
            AddHandler m_ctlEditor.Leave, Sub(s, e) P_subEndEdit(True)
            Me.Controls.Add(m_ctlEditor)
            m_ctlEditor.Focus()
            If TypeOf m_ctlEditor Is TextBox Then
                Dim txt As TextBox = DirectCast(m_ctlEditor, TextBox)
                txt.SelectionStart = txt.TextLength
            End If
        End Sub

        Private Sub P_subEditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Escape
                    P_subEndEdit(False)
                    Me.Focus()
                    e.Handled = True
                Case Keys.Enter, Keys.Tab, Keys.Up, Keys.Down
                    If e.KeyCode = Keys.Down AndAlso TypeOf sender Is ComboBox Then Return
                    If e.KeyCode = Keys.Up AndAlso TypeOf sender Is ComboBox Then Return
                    If e.KeyCode = Keys.Enter AndAlso TypeOf sender Is TextBox AndAlso DirectCast(sender, TextBox).Multiline AndAlso Not e.Control Then Return
                    P_subEndEdit(True)
                    Me.Focus()
                    Me.OnKeyDown(e)
                    e.Handled = True
            End Select
        End Sub

        Private Sub P_subEndEdit(ByVal blnCommit As Boolean)
            If m_ctlEditor Is Nothing Then Return
            Dim ctl As Control = m_ctlEditor
            Dim objCell As Cell = m_objEditCell
            m_ctlEditor = Nothing
            m_objEditCell = Nothing
            If blnCommit Then
                Dim cbo As ComboBox = TryCast(ctl, ComboBox)
                If cbo IsNot Nothing AndAlso cbo.DropDownStyle = ComboBoxStyle.DropDownList Then
                    objCell.Value = If(cbo.SelectedIndex < 0, Nothing, CObj(cbo.SelectedIndex))
                Else
                    objCell.Text = ctl.Text
                End If
            End If
            Me.Controls.Remove(ctl)
            ctl.Dispose()
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Tab
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Every typed character edits the active cell (none is a menu's mnemonic).</summary>
        Protected Overrides Function IsInputChar(ByVal charCode As Char) As Boolean
            Return True
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            P_subKey(e)
        End Sub

        Private Sub P_subKey(ByVal e As KeyEventArgs)
            If ShortCuts.Map.ContainsKey(e.KeyData) Then
                For Each a As Integer In ShortCuts.Map(e.KeyData)
                    KeyAction(CType(a, KeyAction))
                Next
                e.Handled = True
                Return
            End If
            Select Case e.KeyCode
                Case Keys.Up : If m_objActive.Row > 0 Then P_subMoveTo(New Position(m_objActive.Column, m_objActive.Row - 1))
                Case Keys.Down : If m_objActive.Row < MaxRows - 1 Then P_subMoveTo(New Position(m_objActive.Column, m_objActive.Row + 1))
                Case Keys.Left : If m_objActive.Column > 0 Then P_subMoveTo(New Position(m_objActive.Column - 1, m_objActive.Row))
                Case Keys.Right, Keys.Tab, Keys.Enter : P_subNextCell()
                Case Keys.F2 : P_subBeginEdit(Nothing)
                Case Keys.Delete : KeyAction(ElTabelle.KeyAction.ColumnTextCut)
                Case Else : Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> " "c Then Return
            P_subBeginEdit(If(e.KeyChar = " "c, Nothing, e.KeyChar.ToString()))
            e.Handled = True
        End Sub

        '---------------------------------------------------------------- layout and painting
        Private ReadOnly Property RowHeaderWidth As Integer
            Get
                Return If(RowHeaders.Visible, RowHeaders.Width, 0)
            End Get
        End Property
        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return ColumnHeaders.MaxRows * ColumnHeaders.Height
            End Get
        End Property

        Friend Sub P_subLayout()
            If Not m_intRedraw Then Return
            m_vsb.Maximum = Math.Max(0, MaxRows - 1)
            m_vsb.LargeChange = Math.Max(1, (Me.ClientSize.Height - HeaderHeight) \ Math.Max(1, m_intDefaultRowHeight))
            m_hsb.Maximum = Math.Max(0, MaxColumns - 1)
            m_hsb.LargeChange = 1
            If m_intTopRow > Math.Max(0, MaxRows - 1) Then m_intTopRow = 0
            If m_intLeftColumn > Math.Max(0, MaxColumns - 1) Then m_intLeftColumn = 0
            Invalidate()
        End Sub

        Private Sub P_subScrollIntoView()
            If m_objActive.Row < m_intTopRow Then
                m_vsb.Value = Math.Max(0, m_objActive.Row)
            Else
                Dim y As Integer = HeaderHeight
                For r As Integer = m_intTopRow To m_objActive.Row
                    y += m_lstRows(r).Height
                Next
                If y > Me.ClientSize.Height - m_hsb.Height AndAlso m_objActive.Row <= m_vsb.Maximum Then
                    m_vsb.Value = Math.Min(m_vsb.Maximum, m_intTopRow + 1 + (y - (Me.ClientSize.Height - m_hsb.Height)) \ Math.Max(1, m_intDefaultRowHeight))
                End If
            End If
            If m_objActive.Column < m_intLeftColumn Then m_hsb.Value = Math.Max(0, m_objActive.Column)
            Do While m_intLeftColumn < m_objActive.Column AndAlso m_objActive.Column <= m_hsb.Maximum AndAlso P_fncColumnX(m_objActive.Column + 1) > Me.ClientSize.Width - m_vsb.Width
                m_hsb.Value = m_intLeftColumn + 1
            Loop
        End Sub

        Private Function P_fncColumnX(ByVal intColumn As Integer) As Integer
            Dim x As Integer = RowHeaderWidth
            For c As Integer = m_intLeftColumn To intColumn - 1
                If Not m_lstColumns(c).Hidden Then x += m_lstColumns(c).Width
            Next
            Return x
        End Function

        Private Function P_fncRowY(ByVal intRow As Integer) As Integer
            Dim y As Integer = HeaderHeight
            For r As Integer = m_intTopRow To intRow - 1
                y += m_lstRows(r).Height
            Next
            Return y
        End Function

        Private Function P_fncCellRect(ByVal intColumn As Integer, ByVal intRow As Integer) As Rectangle
            Dim objCell As Cell = Item(intColumn, intRow)
            Dim w As Integer = 0, h As Integer = 0
            For c As Integer = intColumn To Math.Min(MaxColumns, intColumn + objCell.MergeColumns) - 1
                If Not m_lstColumns(c).Hidden Then w += m_lstColumns(c).Width
            Next
            For r As Integer = intRow To Math.Min(MaxRows, intRow + objCell.MergeRows) - 1
                h += m_lstRows(r).Height
            Next
            Return New Rectangle(P_fncColumnX(intColumn), P_fncRowY(intRow), w, h)
        End Function

        Private Function P_fncHitTest(ByVal pt As Point, ByRef intColumn As Integer, ByRef intRow As Integer) As Boolean
            intColumn = -1 : intRow = -1
            Dim y As Integer = HeaderHeight
            If pt.Y >= y Then
                For r As Integer = m_intTopRow To MaxRows - 1
                    If pt.Y < y + m_lstRows(r).Height Then intRow = r : Exit For
                    y += m_lstRows(r).Height
                Next
            End If
            Dim x As Integer = RowHeaderWidth
            If pt.X >= x Then
                For c As Integer = m_intLeftColumn To MaxColumns - 1
                    If m_lstColumns(c).Hidden Then Continue For
                    If pt.X < x + m_lstColumns(c).Width Then intColumn = c : Exit For
                    x += m_lstColumns(c).Width
                Next
            End If
            If intColumn >= 0 AndAlso intRow >= 0 AndAlso Item(intColumn, intRow).m_objMergeOwner IsNot Nothing Then
                Dim p As Position = Item(intColumn, intRow).m_objMergeOwner.Position
                intColumn = p.Column : intRow = p.Row
            End If
            Return intColumn >= 0 AndAlso intRow >= 0
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Me.Focus()
            Dim col As Integer, row As Integer
            If P_fncHitTest(e.Location, col, row) Then
                P_subMoveTo(New Position(col, row))
                RaiseEvent CellClick(Me, New ClickEventArgs(col, row))
            ElseIf row < 0 AndAlso col >= 0 AndAlso e.Y < HeaderHeight Then
                OnHeaderClick(col)
            End If
        End Sub

        ''' <summary>A click on a column header; SheetEx sorts on it.</summary>
        Protected Overridable Sub OnHeaderClick(ByVal intColumn As Integer)
        End Sub

        ''' <summary>Sorts the rows, whole with their Tag and cells, by one column's text.</summary>
        Protected Sub SortRows(ByVal intColumn As Integer, ByVal blnAscending As Boolean)
            P_subEndEdit(True)
            Dim intSign As Integer = If(blnAscending, 1, -1)
            Dim sorted = m_lstRows.Select(Function(r, i) New With {.Row = r, .Index = i}).ToList()
            sorted.Sort(Function(a, b)
                            Dim intOrder As Integer = intSign * String.CompareOrdinal(a.Row.Cells(intColumn).Text, b.Row.Cells(intColumn).Text)
                            Return If(intOrder <> 0, intOrder, a.Index.CompareTo(b.Index))
                        End Function)
            m_lstRows.Clear()
            m_lstRows.AddRange(sorted.Select(Function(x) x.Row))
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim col As Integer, row As Integer
            If P_fncHitTest(e.Location, col, row) Then
                RaiseEvent CellDoubleClick(Me, New ClickEventArgs(col, row))
                If Not EditState AndAlso Me.ContainsFocus Then P_subBeginEdit(Nothing)
            ElseIf row >= 0 AndAlso e.X < RowHeaderWidth Then
                RowHeaders.RaiseHeaderDoubleClick(New ClickEventArgs(-1, row))
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            P_subLayout()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not m_intRedraw Then Return
            Dim g As Graphics = e.Graphics
            Dim objHeaderFont As Font = If(ColumnHeaders.Font, Me.Font)
            Dim sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
            Dim intBottom As Integer = Me.ClientSize.Height - m_hsb.Height
            ' cells
            For r As Integer = m_intTopRow To MaxRows - 1
                Dim y As Integer = P_fncRowY(r)
                If y > intBottom Then Exit For
                For c As Integer = m_intLeftColumn To MaxColumns - 1
                    If m_lstColumns(c).Hidden Then Continue For
                    Dim objCell As Cell = Item(c, r)
                    If objCell.m_objMergeOwner IsNot Nothing Then Continue For
                    Dim rc As Rectangle = P_fncCellRect(c, r)
                    If rc.X > Me.ClientSize.Width Then Exit For
                    Using br As New SolidBrush(If(objCell.Enabled, objCell.BackColor, objCell.DisabledBackColor))
                        g.FillRectangle(br, rc)
                    End Using
                    g.DrawRectangle(SystemPens.ControlLight, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    For Each kv In objCell.BorderLines
                        Using pen As New Pen(kv.Value.Color, If(kv.Value.Style = BorderLineStyle.Thick OrElse kv.Value.Style = BorderLineStyle.DotBold, 2, 1))
                            Select Case kv.Key
                                Case Borders.Left : g.DrawLine(pen, rc.Left, rc.Top, rc.Left, rc.Bottom - 1)
                                Case Borders.Right : g.DrawLine(pen, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                                Case Borders.Top : g.DrawLine(pen, rc.Left, rc.Top, rc.Right - 1, rc.Top)
                                Case Borders.Bottom : g.DrawLine(pen, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                            End Select
                        End Using
                    Next
                    If c = m_objActive.Column AndAlso r = m_objActive.Row AndAlso Me.Focused Then
                        g.DrawRectangle(Pens.Black, rc.X, rc.Y, rc.Width - 2, rc.Height - 2)
                    End If
                    If TypeOf objCell.Editor Is CheckBoxEditor Then
                        ControlPaint.DrawCheckBox(g, rc.X + (rc.Width - 13) \ 2, rc.Y + (rc.Height - 13) \ 2, 13, 13, If(CInt(If(objCell.Value, 0)) = 1, ButtonState.Checked, ButtonState.Normal))
                        Continue For
                    End If
                    Dim objAlign As AlignHorizontal = If(m_lstRows(r).AlignHorizontal <> AlignHorizontal.Left, m_lstRows(r).AlignHorizontal, objCell.AlignHorizontal)
                    sf.Alignment = If(TypeOf objCell.Editor Is NumberEditor, StringAlignment.Far, If(objAlign = AlignHorizontal.Center, StringAlignment.Center, If(objAlign = AlignHorizontal.Right, StringAlignment.Far, StringAlignment.Near)))
                    Using br As New SolidBrush(If(objCell.Enabled, objCell.ForeColor, DisabledForeColor))
                        g.DrawString(objCell.Text, If(m_lstRows(r).Font, Me.Font), br, New RectangleF(rc.X + 2, rc.Y, rc.Width - 4, rc.Height), sf)
                    End Using
                Next
                If RowHeaders.Visible Then
                    Dim rc As New Rectangle(0, y, RowHeaderWidth, m_lstRows(r).Height)
                    g.FillRectangle(If(RowHeaders.HighLight AndAlso r = m_objActive.Row, SystemBrushes.ControlDark, SystemBrushes.Control), rc)
                    g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    sf.Alignment = StringAlignment.Center
                    g.DrawString((r + 1).ToString(), If(RowHeaders.Font, Me.Font), SystemBrushes.ControlText, rc, sf)
                End If
            Next
            ' column headers
            sf.Alignment = StringAlignment.Center
            g.FillRectangle(SystemBrushes.Control, 0, 0, Me.ClientSize.Width, HeaderHeight)
            For hr As Integer = 0 To ColumnHeaders.MaxRows - 1
                For c As Integer = m_intLeftColumn To MaxColumns - 1
                    Dim hc As HeaderCell = ColumnHeaders(c, hr)
                    If m_lstColumns(c).Hidden OrElse hc.Hidden Then Continue For
                    Dim w As Integer = 0
                    For cc As Integer = c To Math.Min(MaxColumns, c + hc.MergeColumns) - 1
                        If Not m_lstColumns(cc).Hidden Then w += m_lstColumns(cc).Width
                    Next
                    Dim rc As New Rectangle(P_fncColumnX(c), hr * ColumnHeaders.Height, w, hc.MergeRows * ColumnHeaders.Height)
                    g.FillRectangle(SystemBrushes.Control, rc)
                    g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    g.DrawString(hc.Caption, objHeaderFont, SystemBrushes.ControlText, rc, sf)
                Next
            Next
        End Sub
    End Class

End Namespace

Namespace GrapeCity.Win.ElTabelle.Editors

    Public Enum HighlightText
        None = 0
        Always = 1
    End Enum
    Public Enum Visibility
        NotShown = 0
        Auto = 1
        Always = 2
    End Enum
    ''' <summary>
    ''' Which member of a combo item is meant. Value: its key. Text: the item as text, found by
    ''' its content or else by its key's text, and read as its key (the screens use it both ways).
    ''' </summary>
    Public Enum TargetMember
        Value = 2
        Text = 3
    End Enum

    Public Class NumberFormat
        Inherits GrapeCity.Win.Input.NumberFormat
        Public Sub New(ByVal strPattern As String, ByVal strPositivePrefix As String, ByVal strPositiveSuffix As String, _
                       ByVal strNegativePrefix As String, ByVal strNegativeSuffix As String, ByVal strNull As String, ByVal strZero As String)
            MyBase.New(strPattern, strPositivePrefix, strPositiveSuffix, strNegativePrefix, strNegativeSuffix, strNull, strZero)
        End Sub
    End Class
    Public Class MaskFormat
        Inherits GrapeCity.Win.Input.MaskFormat
        Public Sub New(ByVal strPattern As String, ByVal strNull As String, ByVal strPrompt As String)
            MyBase.New(strPattern, strNull, strPrompt)
        End Sub
    End Class
    Public Class DateFormat
        Inherits GrapeCity.Win.Input.DateFormat
        Public Sub New(ByVal strPattern As String, ByVal strNull As String, ByVal strPrompt As String)
            MyBase.New(strPattern, strNull, strPrompt)
        End Sub
    End Class
    Public Class DateDisplayFormat
        Inherits GrapeCity.Win.Input.DateDisplayFormat
        Public Sub New(ByVal strPattern As String, ByVal strNull As String, ByVal strPrompt As String)
            MyBase.New(strPattern, strNull, strPrompt)
        End Sub
    End Class

    ''' <summary>The base of the cell editors: how a cell's value is typed and shown.</summary>
    Public Class Editor
        Implements IDisposable

        Public Overridable Function Clone() As Editor
            Return DirectCast(Me.MemberwiseClone(), Editor)
        End Function
        ''' <summary>The cell value for an assigned value.</summary>
        Public Overridable Function ToValue(ByVal objValue As Object) As Object
            Return objValue
        End Function
        ''' <summary>The cell value for typed text.</summary>
        Public Overridable Function ParseText(ByVal strText As String) As Object
            Return If(strText = "", Nothing, strText)
        End Function
        ''' <summary>The text the cell shows.</summary>
        Public Overridable Function ToText(ByVal objValue As Object) As String
            Return FormatPlain(objValue)
        End Function
        Friend Shared Function FormatPlain(ByVal objValue As Object) As String
            If objValue Is Nothing Then Return ""
            If TypeOf objValue Is DateTime Then Return CDate(objValue).ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
            If TypeOf objValue Is IFormattable Then Return DirectCast(objValue, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Return objValue.ToString()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TextEditor
        Inherits Editor
        Public Property WordWrap As Boolean
        Public Property MultiLine As Boolean
        Public Property LengthAsByte As Boolean
        Public Property MaxLength As Integer
        Public Property Format As String = ""
        Public Property [ReadOnly] As Boolean
        Public Overrides Function ParseText(ByVal strText As String) As Object
            Return strText
        End Function
        Public Overrides Function ToValue(ByVal objValue As Object) As Object
            Return FormatPlain(objValue)
        End Function
    End Class

    Public Class LabelEditor
        Inherits Editor
        Public Property WordWrap As Boolean
        Public Property UseAmpersand As Boolean
    End Class

    Public Class NumberEditor
        Inherits Editor
        Public Property Format As GrapeCity.Win.Input.NumberFormat
        Public Property DisplayFormat As GrapeCity.Win.Input.NumberFormat
        Public Property MinValue As Decimal = Decimal.MinValue
        Public Property MaxValue As Decimal = Decimal.MaxValue
        Public Overrides Function ToValue(ByVal objValue As Object) As Object
            If TypeOf objValue Is Decimal Then Return objValue
            Return ParseText(objValue.ToString())
        End Function
        Public Overrides Function ParseText(ByVal strText As String) As Object
            Dim dec As Decimal
            If Decimal.TryParse(strText.Replace(",", ""), NumberStyles.Any, CultureInfo.InvariantCulture, dec) Then
                Return Math.Min(MaxValue, Math.Max(MinValue, dec))
            End If
            Return Nothing
        End Function
        Public Overrides Function ToText(ByVal objValue As Object) As String
            If objValue Is Nothing Then Return ""
            Dim objFormat As GrapeCity.Win.Input.NumberFormat = If(DisplayFormat, Format)
            Dim dec As Decimal = CDec(objValue)
            Return If(objFormat Is Nothing, dec.ToString(CultureInfo.InvariantCulture), dec.ToString(objFormat.Pattern, CultureInfo.InvariantCulture))
        End Function
    End Class

    Public Class DateEditor
        Inherits Editor
        Public Property Format As GrapeCity.Win.Input.DateFormat
        Public Property DisplayFormat As GrapeCity.Win.Input.DateFormat
        Public Property ShowDropDown As Visibility
        Public Overrides Function ToValue(ByVal objValue As Object) As Object
            If TypeOf objValue Is DateTime Then Return objValue
            Return ParseText(objValue.ToString())
        End Function
        Public Overrides Function ParseText(ByVal strText As String) As Object
            Dim dtm As DateTime
            If DateTime.TryParse(strText, CultureInfo.GetCultureInfo("ja-JP"), DateTimeStyles.None, dtm) Then Return dtm
            Return Nothing
        End Function
        Public Overrides Function ToText(ByVal objValue As Object) As String
            If objValue Is Nothing Then Return ""
            Dim objFormat As GrapeCity.Win.Input.DateFormat = If(DisplayFormat, Format)
            Return CDate(objValue).ToString(If(objFormat Is Nothing, "yyyy/MM/dd", objFormat.Pattern), CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>A masked cell: Value holds the digits (Nothing when none), Text the mask with '_' for empty places.</summary>
    Public Class MaskEditor
        Inherits Editor
        Public Property Format As GrapeCity.Win.Input.MaskFormat
        Public Property HighlightText As HighlightText
        Public Property PromptChar As Char = "_"c
        Public Overrides Function ToValue(ByVal objValue As Object) As Object
            Return ParseText(objValue.ToString())
        End Function
        Public Overrides Function ParseText(ByVal strText As String) As Object
            Dim str As String = New String(strText.Where(Function(c) Char.IsDigit(c)).ToArray())
            Return If(str = "", Nothing, str)
        End Function
        Public Overrides Function ToText(ByVal objValue As Object) As String
            Dim strDigits As String = If(objValue, "").ToString()
            If Format Is Nothing Then Return strDigits
            Dim sb As New Text.StringBuilder
            Dim intPos As Integer = 0
            For Each ch As Char In Format.Template()
                If ch = "#"c Then
                    sb.Append(If(intPos < strDigits.Length, strDigits(intPos), PromptChar))
                    intPos += 1
                Else
                    sb.Append(ch)
                End If
            Next
            Return sb.ToString()
        End Function
    End Class

    Public Class CheckBoxEditor
        Inherits Editor
        Public Overrides Function ToValue(ByVal objValue As Object) As Object
            If TypeOf objValue Is Boolean Then Return If(CBool(objValue), 1, 0)
            Return If(Val(objValue.ToString()) <> 0, 1, 0)
        End Function
        Public Overrides Function ParseText(ByVal strText As String) As Object
            Return ToValue(strText)
        End Function
    End Class

    Public Class SuperiorComboItem
        Inherits GrapeCity.Win.Input.ComboItem
        Public Sub New(ByVal strContent As String, ByVal objValue As Object, ByVal strDescription As String)
            MyBase.New(strContent, objValue, strDescription)
        End Sub
    End Class

    Public Class SuperiorComboItemCollection
        Inherits List(Of SuperiorComboItem)
        ''' <summary>The item at an index, Nothing past the end.</summary>
        Default Public Shadows Property Item(ByVal intIndex As Integer) As SuperiorComboItem
            Get
                Return If(intIndex >= 0 AndAlso intIndex < Count, MyBase.Item(intIndex), Nothing)
            End Get
            Set(ByVal value As SuperiorComboItem)
                MyBase.Item(intIndex) = value
            End Set
        End Property
    End Class

    ''' <summary>A list cell: its Value is the selected item's index; an editable one also takes free text.</summary>
    Public Class SuperiorComboEditor
        Inherits Editor
        Private m_lstItems As New SuperiorComboItemCollection
        Public Property Editable As Boolean
        Public ReadOnly Property Items As SuperiorComboItemCollection
            Get
                Return m_lstItems
            End Get
        End Property
        Public Overrides Function Clone() As Editor
            Dim objCopy As SuperiorComboEditor = DirectCast(MyBase.Clone(), SuperiorComboEditor)
            objCopy.m_lstItems = New SuperiorComboItemCollection
            objCopy.m_lstItems.AddRange(m_lstItems)
            Return objCopy
        End Function
        ''' <summary>The index of the first item whose member equals strText from intStart + 1 on, -1 when none.</summary>
        Public Function FindStringExact(ByVal strText As String, ByVal intStart As Integer, ByVal objMember As TargetMember) As Integer
            For i As Integer = Math.Max(0, intStart + 1) To m_lstItems.Count - 1
                Dim it As SuperiorComboItem = m_lstItems(i)
                If (it.Value & "") = (strText & "") AndAlso objMember = TargetMember.Value Then Return i
                If (it.Content & "") = (strText & "") AndAlso objMember = TargetMember.Text Then Return i
            Next
            If objMember = TargetMember.Text Then Return FindStringExact(strText, intStart, TargetMember.Value)
            Return -1
        End Function
        Public Overrides Function ToValue(ByVal objValue As Object) As Object
            If TypeOf objValue Is Integer OrElse TypeOf objValue Is Short OrElse TypeOf objValue Is Long Then Return CInt(objValue)
            Return ParseText(objValue.ToString())
        End Function
        ''' <summary>Text picks the item with that content; an editable list keeps other text as it is.</summary>
        Public Overrides Function ParseText(ByVal strText As String) As Object
            If strText = "" Then Return Nothing
            Dim i As Integer = FindStringExact(strText, -1, TargetMember.Text)
            If i >= 0 AndAlso (m_lstItems(i).Content & "") = strText Then Return i
            Return If(Editable, CObj(strText), Nothing)
        End Function
        Public Overrides Function ToText(ByVal objValue As Object) As String
            If objValue Is Nothing Then Return ""
            If TypeOf objValue Is String Then Return CStr(objValue)
            Dim it As SuperiorComboItem = m_lstItems(CInt(objValue))
            Return If(it Is Nothing, "", it.Content & "")
        End Function
    End Class

End Namespace
