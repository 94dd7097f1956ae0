' Stand-in for the report renderer DataDynamics.ActiveReports: a plain engine that lays a report's
' sections out on pages from a layout resource, once per data row for the detail, and keeps what
' was drawn on each page so that it can be shown and printed. Units are hundredths of an inch.
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Xml.Linq

Namespace DataDynamics.ActiveReports

    Public MustInherit Class ARControl
        Public Property Name As String = ""
        ''' <summary>
        ''' Left, Top, Width and Height are in hundredths of an inch here, whereas ActiveReports
        ''' measures them in inches.
        ''' </summary>
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public Property Font As Font
        Public Property Alignment As StringAlignment = StringAlignment.Near
        ''' <summary>What the control leaves on a page when its section is laid at (x, y).</summary>
        Friend MustOverride Function Snapshot(ByVal x As Single, ByVal y As Single) As PageItem
    End Class

    Public Class Label
        Inherits ARControl
        Public Property Text As String = ""
        Public Property BackColor As Color = Color.Transparent
        Friend Overrides Function Snapshot(ByVal x As Single, ByVal y As Single) As PageItem
            ' BackColor is not carried onto the page, so it is never drawn in this stub, whereas
            ' ActiveReports paints a control's BackColor behind it.
            Return New PageItem With {.Text = Text, .Bounds = New RectangleF(x + Left, y + Top, Width, Height), .Font = Font, .Alignment = Alignment}
        End Function
    End Class

    ''' <summary>A text box: Text, or Value shown in OutputFormat; DataField fills it from the data row.</summary>
    Public Class TextBox
        Inherits Label
        Private m_objValue As Object
        Public Property DataField As String = ""
        Public Property OutputFormat As String = ""
        ''' <summary>"PageNumber", "PageCount", or "Sum" (of DataField over the detail rows so far): filled by the engine.</summary>
        Public Property SummaryType As String = ""
        Public Property Value As Object
            Get
                Return If(m_objValue, Text)
            End Get
            Set(ByVal value As Object)
                m_objValue = value
                Dim dec As Decimal
                If value Is Nothing OrElse IsDBNull(value) Then
                    Text = ""
                ElseIf OutputFormat <> "" AndAlso Decimal.TryParse(value.ToString(), NumberStyles.Any, CultureInfo.InvariantCulture, dec) Then
                    Text = dec.ToString(OutputFormat, CultureInfo.InvariantCulture)
                Else
                    Text = value.ToString()
                End If
            End Set
        End Property
    End Class

    Public Class Line
        Inherits ARControl
        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single = 1
        Public Property LineColor As Color = Color.Black
        Friend Overrides Function Snapshot(ByVal x As Single, ByVal y As Single) As PageItem
            Return New PageItem With {.LineFrom = New PointF(x + X1, y + Y1), .LineTo = New PointF(x + X2, y + Y2), .LineWeight = LineWeight, .LineColor = LineColor}
        End Function
    End Class

    Public Class Shape
        Inherits ARControl
        Friend Overrides Function Snapshot(ByVal x As Single, ByVal y As Single) As PageItem
            ' Every shape becomes a thin black rectangle in this stub, whereas ActiveReports'
            ' Shape can also be an ellipse or a rounded rectangle and has its own line colour and
            ' weight.
            Return New PageItem With {.Box = New RectangleF(x + Left, y + Top, Width, Height), .LineWeight = 1, .LineColor = Color.Black}
        End Function
    End Class

    Public Class Picture
        Inherits ARControl
        Public Property Image As Image
        Friend Overrides Function Snapshot(ByVal x As Single, ByVal y As Single) As PageItem
            Return New PageItem With {.Image = Image, .Bounds = New RectangleF(x + Left, y + Top, Width, Height)}
        End Function
    End Class

    ''' <summary>The controls of a report section, by index and by name.</summary>
    Public Class ControlCollection
        Inherits Collections.ObjectModel.Collection(Of ARControl)
        Default Public Overloads ReadOnly Property Item(ByVal strName As String) As ARControl
            Get
                For Each c As ARControl In Me
                    If c.Name = strName Then Return c
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class Section
        Public Property Name As String = ""
        Public Property Height As Single
        Public ReadOnly Property Controls As New ControlCollection
    End Class
    Public Class ReportHeader
        Inherits Section
    End Class
    Public Class PageHeader
        Inherits Section
    End Class
    Public Class Detail
        Inherits Section
        Public Event Format As EventHandler
        Friend Sub RaiseFormat(ByVal sender As Object)
            RaiseEvent Format(sender, EventArgs.Empty)
        End Sub
    End Class
    Public Class PageFooter
        Inherits Section
    End Class
    Public Class ReportFooter
        Inherits Section
    End Class

    Public Class SectionCollection
        Inherits Collections.ObjectModel.Collection(Of Section)
        Default Public Overloads ReadOnly Property Item(ByVal strName As String) As Section
            Get
                For Each s As Section In Me
                    If s.Name = strName Then Return s
                Next
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>One thing drawn on a page: a text, a line, a box or a picture.</summary>
    Public Class PageItem
        Public Text As String
        Public Bounds As RectangleF
        Public Font As Font
        Public Alignment As StringAlignment
        Public LineFrom As PointF
        Public LineTo As PointF
        Public Box As RectangleF
        Public LineWeight As Single
        Public LineColor As Color
        Public Image As Image
        Friend PageCountOf As Boolean
    End Class

    Public Class Page
        Public ReadOnly Property Items As New List(Of PageItem)
        Public Property Width As Single = 827
        Public Property Height As Single = 1169

        ''' <summary>Draws the page with its top left corner at the origin, in hundredths of an inch.</summary>
        Public Sub Draw(ByVal g As Graphics)
            For Each it As PageItem In Items
                If it.Text IsNot Nothing Then
                    ' A text is clipped to its box: one of no width shows nothing.
                    Dim objState As Drawing2D.GraphicsState = g.Save()
                    g.IntersectClip(it.Bounds)
                    Using sf As New StringFormat With {.Alignment = it.Alignment, .LineAlignment = StringAlignment.Center}
                        g.DrawString(it.Text, If(it.Font, P_objDefaultFont), Brushes.Black, it.Bounds, sf)
                    End Using
                    g.Restore(objState)
                ElseIf it.Image IsNot Nothing Then
                    g.DrawImage(it.Image, it.Bounds)
                ElseIf Not it.Box.IsEmpty Then
                    g.DrawRectangle(Pens.Black, it.Box.X, it.Box.Y, it.Box.Width, it.Box.Height)
                Else
                    Using pen As New Pen(it.LineColor, it.LineWeight)
                        g.DrawLine(pen, it.LineFrom, it.LineTo)
                    End Using
                End If
            Next
        End Sub

        Private Shared ReadOnly P_objDefaultFont As New Font(FontFamily.GenericSansSerif, 9)

        ''' <summary>The texts on the page, top to bottom, left to right.</summary>
        Public Function Texts() As List(Of String)
            Return Items.Where(Function(i) Not String.IsNullOrEmpty(i.Text)).OrderBy(Function(i) i.Bounds.Top).ThenBy(Function(i) i.Bounds.Left).Select(Function(i) i.Text).ToList()
        End Function
    End Class

    Public Class PagesCollection
        Inherits List(Of Page)
    End Class

    ''' <summary>The print document of a report: printing draws its pages.</summary>
    Public Class Printer
        Inherits PrintDocument
        Private ReadOnly m_lstPages As PagesCollection
        Private m_intNext As Integer
        Friend Sub New(ByVal lstPages As PagesCollection)
            m_lstPages = lstPages
        End Sub
        Public Property PrinterName As String
            Get
                Return Me.PrinterSettings.PrinterName
            End Get
            Set(ByVal value As String)
                If Not String.IsNullOrEmpty(value) Then Me.PrinterSettings.PrinterName = value
            End Set
        End Property
        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            m_intNext = 0
            MyBase.OnBeginPrint(e)
        End Sub
        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            If m_intNext < m_lstPages.Count Then
                ' The page goes to the printer as a picture drawn at 200 dpi, as the preview shows it.
                Dim objPage As Page = m_lstPages(m_intNext)
                Using bmp As New Bitmap(CInt(objPage.Width * 2), CInt(objPage.Height * 2))
                    bmp.SetResolution(200, 200)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        g.ScaleTransform(2, 2)
                        objPage.Draw(g)
                    End Using
                    e.Graphics.DrawImage(bmp, 0, 0, objPage.Width, objPage.Height)
                End Using
            End If
            m_intNext += 1
            e.HasMorePages = m_intNext < m_lstPages.Count
        End Sub
    End Class

    Public Class Document
        Public ReadOnly Property Pages As New PagesCollection
        Public ReadOnly Property Printer As Printer
        Public Sub New()
            Printer = New Printer(Pages)
        End Sub
    End Class

    ''' <summary>A report: its sections come from a layout resource; Run lays them out on pages.</summary>
    Public Class ActiveReport
        Implements IDisposable

        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property Document As New Document
        Public Property DataSource As Object
        Public Property PageNumber As Integer
        Public Property PageWidth As Single = 827
        Public Property PageHeight As Single = 1169
        Public Property Margin As Single = 50

        Public Event ReportStart As EventHandler
        Public Event PageStart As EventHandler

        ''' <summary>Reads the sections and controls from the layout resource strResource of objType's assembly.</summary>
        Public Sub LoadLayout(ByVal objType As Type, ByVal strResource As String)
            Dim xml As XDocument
            Using st As IO.Stream = objType.Assembly.GetManifestResourceStream(strResource)
                If st Is Nothing Then Throw New IO.FileNotFoundException(strResource)
                xml = XDocument.Load(st)
            End Using
            PageWidth = P_fncNumber(xml.Root, "PageWidth", PageWidth)
            PageHeight = P_fncNumber(xml.Root, "PageHeight", PageHeight)
            Margin = P_fncNumber(xml.Root, "Margin", Margin)
            Sections.Clear()
            For Each xs As XElement In xml.Root.Elements("Section")
                Dim sec As Section
                Select Case xs.@Name
                    Case "ReportHeader" : sec = New ReportHeader
                    Case "PageHeader" : sec = New PageHeader
                    Case "Detail" : sec = New Detail
                    Case "PageFooter" : sec = New PageFooter
                    Case Else : sec = New ReportFooter
                End Select
                sec.Name = xs.@Name
                sec.Height = P_fncNumber(xs, "Height", 0)
                For Each xc As XElement In xs.Elements()
                    sec.Controls.Add(P_fncControl(xc))
                Next
                Sections.Add(sec)
            Next
        End Sub

        Private Shared Function P_fncNumber(ByVal x As XElement, ByVal strName As String, ByVal sngDefault As Single) As Single
            Dim a As XAttribute = x.Attribute(strName)
            Return If(a Is Nothing, sngDefault, Single.Parse(a.Value, CultureInfo.InvariantCulture))
        End Function

        Private Shared Function P_fncControl(ByVal x As XElement) As ARControl
            Dim c As ARControl
            Select Case x.Name.LocalName
                Case "TextBox" : c = New TextBox With {.Text = If(x.@Text, ""), .DataField = If(x.@DataField, ""), .OutputFormat = If(x.@OutputFormat, ""), .SummaryType = If(x.@Summary, "")}
                Case "Label" : c = New Label With {.Text = If(x.@Text, "")}
                Case "Line" : c = New Line With {.X1 = P_fncNumber(x, "X1", 0), .Y1 = P_fncNumber(x, "Y1", 0), .X2 = P_fncNumber(x, "X2", 0), .Y2 = P_fncNumber(x, "Y2", 0), .LineWeight = P_fncNumber(x, "LineWeight", 1)}
                Case "Shape" : c = New Shape
                Case Else : c = New Picture
            End Select
            c.Name = If(x.@Name, "")
            c.Left = P_fncNumber(x, "Left", 0)
            c.Top = P_fncNumber(x, "Top", 0)
            c.Width = P_fncNumber(x, "Width", 0)
            c.Height = P_fncNumber(x, "Height", 0)
            c.Visible = (x.@Visible <> "False")
            c.Font = New Font(FontFamily.GenericSansSerif, P_fncNumber(x, "FontSize", 9), If(x.@Bold = "True", FontStyle.Bold, FontStyle.Regular))
            c.Alignment = If(x.@Align = "Right", StringAlignment.Far, If(x.@Align = "Center", StringAlignment.Center, StringAlignment.Near))
            If TypeOf c Is TextBox AndAlso x.@BackColor IsNot Nothing Then DirectCast(c, TextBox).BackColor = Color.FromName(x.@BackColor)
            Return c
        End Function

        Private m_objPage As Page
        Private m_sngY As Single
        Private ReadOnly m_dicSums As New Dictionary(Of String, Decimal)

        Private Shared Function P_fncDecimal(ByVal objValue As Object) As Decimal
            Dim dec As Decimal
            Decimal.TryParse(If(objValue, "").ToString(), NumberStyles.Any, CultureInfo.InvariantCulture, dec)
            Return dec
        End Function

        ''' <summary>Lays the report out: ReportStart, then per page PageStart, and Detail's Format once per data row.</summary>
        Public Sub Run()
            Dim lstRun As New List(Of Page)
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            PageNumber = 0
            P_subStartPage(lstRun)
            Dim dtl As Detail = TryCast(Sections("Detail"), Detail)
            ' Only a DataTable is read as data here, so any other DataSource leaves the detail
            ' empty, whereas ActiveReports also binds other sources such as a DataView.
            Dim dt As DataTable = TryCast(DataSource, DataTable)
            If dtl IsNot Nothing AndAlso dt IsNot Nothing Then
                For Each row As DataRow In dt.Rows
                    For Each c As ARControl In dtl.Controls
                        Dim txt As TextBox = TryCast(c, TextBox)
                        If txt IsNot Nothing AndAlso txt.DataField <> "" AndAlso dt.Columns.Contains(txt.DataField) Then txt.Value = row(txt.DataField)
                    Next
                    For Each col As DataColumn In dt.Columns
                        m_dicSums(col.ColumnName) = If(m_dicSums.ContainsKey(col.ColumnName), m_dicSums(col.ColumnName), 0D) + P_fncDecimal(row(col))
                    Next
                    dtl.RaiseFormat(dtl)
                    If m_sngY + dtl.Height > P_fncBottom() Then
                        P_subEndPage()
                        P_subStartPage(lstRun)
                    End If
                    P_subPlace(dtl)
                Next
            End If
            Dim rf As Section = Sections("ReportFooter")
            If rf IsNot Nothing AndAlso rf.Height > 0 AndAlso m_sngY + rf.Height > P_fncBottom() Then
                P_subEndPage()
                P_subStartPage(lstRun)
            End If
            If rf IsNot Nothing Then P_subPlace(rf)
            P_subEndPage()
            For Each pg As Page In lstRun
                For Each it As PageItem In pg.Items.Where(Function(i) i.PageCountOf)
                    it.Text = lstRun.Count.ToString()
                Next
            Next
            ' Pages are only ever added, so a second Run puts its pages after the first run's,
            ' whereas ActiveReports' Run() without keepPages starts the document afresh.
            Document.Pages.AddRange(lstRun)
        End Sub

        Private Function P_fncBottom() As Single
            Dim pf As Section = Sections("PageFooter")
            Return PageHeight - Margin - If(pf Is Nothing, 0, pf.Height)
        End Function

        Private Sub P_subStartPage(ByVal lstRun As List(Of Page))
            PageNumber += 1
            RaiseEvent PageStart(Me, EventArgs.Empty)
            m_objPage = New Page With {.Width = PageWidth, .Height = PageHeight}
            lstRun.Add(m_objPage)
            m_sngY = Margin
            If PageNumber = 1 AndAlso Sections("ReportHeader") IsNot Nothing Then P_subPlace(Sections("ReportHeader"))
            If Sections("PageHeader") IsNot Nothing Then P_subPlace(Sections("PageHeader"))
        End Sub

        Private Sub P_subEndPage()
            Dim pf As Section = Sections("PageFooter")
            If pf Is Nothing Then Return
            m_sngY = P_fncBottom()
            P_subPlace(pf)
        End Sub

        Private Sub P_subPlace(ByVal sec As Section)
            For Each c As ARControl In sec.Controls
                If Not c.Visible Then Continue For
                Dim it As PageItem = c.Snapshot(Margin, m_sngY)
                Dim txt As TextBox = TryCast(c, TextBox)
                If txt IsNot Nothing AndAlso txt.SummaryType = "PageNumber" Then it.Text = PageNumber.ToString()
                If txt IsNot Nothing AndAlso txt.SummaryType = "PageCount" Then it.PageCountOf = True
                If txt IsNot Nothing AndAlso txt.SummaryType = "Sum" Then
                    txt.Value = If(m_dicSums.ContainsKey(txt.DataField), m_dicSums(txt.DataField), 0D)
                    it.Text = txt.Text
                End If
                m_objPage.Items.Add(it)
            Next
            m_sngY += sec.Height
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Document.Printer.Dispose()
        End Sub
    End Class

End Namespace
