' Stand-in for GrapeCity.Win.Input (InputMan edit controls): plain WinForms controls, each an inner
' TextBox or ComboBox inside a host control, with the members the program sets and calls.
Imports System.ComponentModel
Imports System.Globalization

Namespace GrapeCity.Win.Input

    Public Enum AlignHorizontal
        Left = 0
        Right = 1
        Center = 2
    End Enum
    Public Enum AlignVertical
        Top = 0
        Bottom = 1
        Middle = 2
    End Enum
    Public Enum HighlightText
        None = 0
        Field = 1
        All = 2
    End Enum
    Public Enum AllowSpace
        None = 0
        Disable = 1
    End Enum
    Public Enum TabAction
        Control = 0
        Field = 1
    End Enum
    Public Enum ScrollBarMode
        Automatic = 0
        Fixed = 1
    End Enum
    Public Enum ClearAction
        Zero = 0
        UseNullText = 1
    End Enum
    Public Enum ButtonPosition
        Right = 0
        Left = 1
    End Enum
    Public Enum Visibility
        NotShown = 0
        Shown = 1
    End Enum
    Public Enum TargetMember
        Text = 0
        Description = 1
        Value = 2
    End Enum

    ''' <summary>A format pattern and its two prompt strings.</summary>
    Public Class DateFormat
        Public ReadOnly Pattern As String
        Public Sub New(ByVal strPattern As String, ByVal strNull As String, ByVal strPrompt As String)
            Pattern = strPattern
        End Sub
    End Class
    Public Class DateDisplayFormat
        Inherits DateFormat
        Public Sub New(ByVal strPattern As String, ByVal strNull As String, ByVal strPrompt As String)
            MyBase.New(strPattern, strNull, strPrompt)
        End Sub
    End Class
    Public Class NumberFormat
        Public ReadOnly Pattern As String
        ''' <summary>
        ''' This stub keeps only the pattern and ignores the prefix, suffix, null and zero strings,
        ''' so Number shows none of them. In InputMan these strings are added around the formatted
        ''' number or shown for an empty or zero value.
        ''' </summary>
        Public Sub New(ByVal strPattern As String, ByVal strPositivePrefix As String, ByVal strPositiveSuffix As String, _
                       ByVal strNegativePrefix As String, ByVal strNegativeSuffix As String, ByVal strNull As String, ByVal strZero As String)
            Pattern = strPattern
        End Sub
    End Class
    Public Class NumberDisplayFormat
        Inherits NumberFormat
        Public Sub New(ByVal strPattern As String, ByVal strPositivePrefix As String, ByVal strPositiveSuffix As String, _
                       ByVal strNegativePrefix As String, ByVal strNegativeSuffix As String, ByVal strNull As String, ByVal strZero As String)
            MyBase.New(strPattern, strPositivePrefix, strPositiveSuffix, strNegativePrefix, strNegativeSuffix, strNull, strZero)
        End Sub
    End Class
    ''' <summary>A mask of literal characters and \D (one digit) fields, such as "\D{3}-\D{4}".</summary>
    Public Class MaskFormat
        Public ReadOnly Pattern As String
        Public Sub New(ByVal strPattern As String, ByVal strNull As String, ByVal strPrompt As String)
            Pattern = strPattern
        End Sub
        ''' <summary>The mask as a template: '#' for each digit place, other characters as they are.</summary>
        Public Function Template() As String
            Return Text.RegularExpressions.Regex.Replace(Pattern, "\\D(\{(\d+)\})?", _
                Function(m) New String("#"c, If(m.Groups(2).Success, CInt(m.Groups(2).Value), 1)))
        End Function
    End Class
    Public Class DropDown
        ''' <summary>
        ''' This stub ignores every argument and adds no button, so Number and Date show no
        ''' drop-down. In InputMan the drop-down button opens a calculator or a calendar.
        ''' </summary>
        Public Sub New(ByVal objPosition As ButtonPosition, ByVal blnFlat As Boolean, ByVal objVisible As Visibility, ByVal objStyle As FlatStyle)
        End Sub
    End Class

    ''' <summary>A date value; Nothing stands for an empty date control.</summary>
    Public Class DateTimeEx
        Implements IComparable
        Private ReadOnly m_dtm As DateTime
        Public Sub New(ByVal dtm As DateTime)
            m_dtm = dtm
        End Sub
        Public ReadOnly Property [Date] As DateTime
            Get
                Return m_dtm.Date
            End Get
        End Property
        Public ReadOnly Property Value As DateTime
            Get
                Return m_dtm
            End Get
        End Property
        Public Shared Function FromDateTime(ByVal dtm As DateTime) As DateTimeEx
            Return New DateTimeEx(dtm)
        End Function
        Public Shared Function ParseExact(ByVal str As String, ByVal strFormat As String, Optional ByVal objProvider As IFormatProvider = Nothing) As DateTimeEx
            Return New DateTimeEx(DateTime.ParseExact(str, strFormat, If(objProvider, CultureInfo.InvariantCulture)))
        End Function
        Public Overloads Function ToString(ByVal strFormat As String) As String
            Return m_dtm.ToString(strFormat, CultureInfo.InvariantCulture)
        End Function
        Public Overrides Function ToString() As String
            Return m_dtm.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Return m_dtm.CompareTo(CType(obj, DateTimeEx).m_dtm)
        End Function
        Public Shared Widening Operator CType(ByVal dtm As DateTime) As DateTimeEx
            Return New DateTimeEx(dtm)
        End Operator
        Public Shared Narrowing Operator CType(ByVal dte As DateTimeEx) As DateTime
            Return dte.m_dtm
        End Operator
        Public Shared Narrowing Operator CType(ByVal dte As DateTimeEx) As String
            If dte Is Nothing Then Return ""
            Return dte.ToString()
        End Operator
        Public Shared Operator <(ByVal a As DateTimeEx, ByVal b As DateTimeEx) As Boolean
            Return a.m_dtm < b.m_dtm
        End Operator
        Public Shared Operator >(ByVal a As DateTimeEx, ByVal b As DateTimeEx) As Boolean
            Return a.m_dtm > b.m_dtm
        End Operator
    End Class

    ''' <summary>The base of the edit controls: a host around one inner TextBox or ComboBox.</summary>
    Public Class EditBase
        Inherits Control
        Implements ISupportInitialize

        Protected ReadOnly m_ctlInner As Control
        Private m_objBackColor As Color = SystemColors.Window
        Private m_objDisabledBackColor As Color = SystemColors.Control
        Private m_objDisabledForeColor As Color = SystemColors.GrayText
        Private m_blnReadOnly As Boolean
        Private m_blnEnabled As Boolean = True
        Private m_intMaxLength As Integer

        Public Sub New()
            Me.New(New TextBox With {.BorderStyle = BorderStyle.Fixed3D})
        End Sub

        Protected Sub New(ByVal ctlInner As Control)
            m_ctlInner = ctlInner
            m_ctlInner.Dock = DockStyle.Fill
            AddHandler m_ctlInner.TextChanged, Sub(s, e) Me.OnTextChanged(e)
            AddHandler m_ctlInner.KeyDown, Sub(s, e) Me.OnKeyDown(e)
            AddHandler m_ctlInner.KeyPress, Sub(s, e) Me.OnKeyPress(e)
            AddHandler m_ctlInner.Enter, AddressOf P_subInnerEnter
            AddHandler m_ctlInner.DoubleClick, Sub(s, e) Me.OnDoubleClick(e)
            Me.Controls.Add(m_ctlInner)
            Me.Size = New Size(100, 20)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Sub P_subInnerEnter(ByVal sender As Object, ByVal e As EventArgs)
            If TypeOf m_ctlInner Is TextBox Then
                Me.BeginInvoke(New MethodInvoker(AddressOf DirectCast(m_ctlInner, TextBox).SelectAll))
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            m_ctlInner.Focus()
        End Sub

        Public Overrides Property Text As String
            Get
                If m_ctlInner Is Nothing Then Return MyBase.Text
                Return m_ctlInner.Text
            End Get
            Set(ByVal value As String)
                m_ctlInner.Text = value
                If TypeOf m_ctlInner Is TextBox Then DirectCast(m_ctlInner, TextBox).SelectionStart = 0
            End Set
        End Property

        ''' <summary>The colour set by the program; Enabled and ReadOnly don't change it.</summary>
        Public Overrides Property BackColor As Color
            Get
                Return m_objBackColor
            End Get
            Set(ByVal value As Color)
                m_objBackColor = value
                P_subPaintInner()
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                Return m_ctlInner.ForeColor
            End Get
            Set(ByVal value As Color)
                m_ctlInner.ForeColor = value
            End Set
        End Property

        Public Property DisabledBackColor As Color
            Get
                Return m_objDisabledBackColor
            End Get
            Set(ByVal value As Color)
                m_objDisabledBackColor = value
                P_subPaintInner()
            End Set
        End Property

        Public Property DisabledForeColor As Color
            Get
                Return m_objDisabledForeColor
            End Get
            Set(ByVal value As Color)
                m_objDisabledForeColor = value
            End Set
        End Property

        Public Overridable Property [ReadOnly] As Boolean
            Get
                Return m_blnReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_blnReadOnly = value
                If TypeOf m_ctlInner Is TextBox Then DirectCast(m_ctlInner, TextBox).ReadOnly = value
                P_subPaintInner()
            End Set
        End Property

        ''' <summary>
        ''' The control's own setting, as Windows reports it behind a modal dialog: Mono's ShowDialog
        ''' sets its owner form's Enabled to False until the dialog closes, and every control on it
        ''' then reports False.
        ''' </summary>
        Public Shadows Property Enabled As Boolean
            Get
                Return m_blnEnabled AndAlso (MyBase.Enabled OrElse Not If(Me.TopLevelControl, CType(Me, Control)).Enabled)
            End Get
            Set(ByVal value As Boolean)
                m_blnEnabled = value
                MyBase.Enabled = value
            End Set
        End Property

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            P_subPaintInner()
        End Sub

        Private Sub P_subPaintInner()
            m_ctlInner.BackColor = If(Me.Enabled, m_objBackColor, m_objDisabledBackColor)
        End Sub

        ''' <summary>The longest text, in characters or, with LengthAsByte, in Shift-JIS bytes (0: no limit).</summary>
        Public Property MaxLength As Integer
            Get
                Return m_intMaxLength
            End Get
            Set(ByVal value As Integer)
                m_intMaxLength = value
                If TypeOf m_ctlInner Is TextBox Then DirectCast(m_ctlInner, TextBox).MaxLength = If(value <= 0, 32767, value)
            End Set
        End Property

        Public Property LengthAsByte As Boolean
        Public Property TextVAlign As AlignVertical

        Public Property TextHAlign As AlignHorizontal
            Get
                If TypeOf m_ctlInner Is TextBox Then
                    Select Case DirectCast(m_ctlInner, TextBox).TextAlign
                        Case HorizontalAlignment.Right : Return AlignHorizontal.Right
                        Case HorizontalAlignment.Center : Return AlignHorizontal.Center
                    End Select
                End If
                Return AlignHorizontal.Left
            End Get
            Set(ByVal value As AlignHorizontal)
                If TypeOf m_ctlInner Is TextBox Then
                    DirectCast(m_ctlInner, TextBox).TextAlign = _
                        If(value = AlignHorizontal.Right, HorizontalAlignment.Right, If(value = AlignHorizontal.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))
                End If
            End Set
        End Property

        Protected ReadOnly Property InnerTextBox As TextBox
            Get
                Return TryCast(m_ctlInner, TextBox)
            End Get
        End Property
    End Class

    ''' <summary>A text field. Format limits the characters: '#' or '9' digits, 'A' letters, '@' symbols.</summary>
    Public Class Edit
        Inherits EditBase

        Public Property Format As String = ""
        Public Property AllowSpace As AllowSpace
        Public Property HighlightText As Boolean
        Public Property ScrollBarMode As ScrollBarMode

        Public Property AcceptsReturn As Boolean
            Get
                Return InnerTextBox.AcceptsReturn
            End Get
            Set(ByVal value As Boolean)
                InnerTextBox.AcceptsReturn = value
            End Set
        End Property
        Public Property Multiline As Boolean
            Get
                Return InnerTextBox.Multiline
            End Get
            Set(ByVal value As Boolean)
                InnerTextBox.Multiline = value
            End Set
        End Property
        Public Property ScrollBars As ScrollBars
            Get
                Return InnerTextBox.ScrollBars
            End Get
            Set(ByVal value As ScrollBars)
                InnerTextBox.ScrollBars = value
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Char.IsControl(e.KeyChar) Then Return
            If Not P_fncAllowed(e.KeyChar) Then
                e.Handled = True
            ElseIf LengthAsByte AndAlso MaxLength > 0 Then
                Dim tb As TextBox = InnerTextBox
                Dim strNew As String = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength).Insert(tb.SelectionStart, e.KeyChar)
                If TORVAVIK.Common.Utility.UtilString.LenB(strNew) > MaxLength Then e.Handled = True
            End If
        End Sub

        Private Function P_fncAllowed(ByVal ch As Char) As Boolean
            If ch = " "c OrElse ch = "　"c Then Return AllowSpace = AllowSpace.None
            If Format = "" Then Return True
            If (Format.Contains("#") OrElse Format.Contains("9")) AndAlso ch >= "0"c AndAlso ch <= "9"c Then Return True
            If Format.Contains("A") AndAlso ((ch >= "A"c AndAlso ch <= "Z"c) OrElse (ch >= "a"c AndAlso ch <= "z"c)) Then Return True
            If Format.Contains("@") AndAlso (Char.IsPunctuation(ch) OrElse Char.IsSymbol(ch)) Then Return True
            Return False
        End Function

    End Class

    ''' <summary>A number field: Value is Nothing when empty.</summary>
    Public Class Number
        Inherits EditBase

        Private m_decValue As Decimal?
        Private m_blnSetting As Boolean
        Private m_objFormat As NumberFormat
        Private m_objDisplayFormat As NumberFormat

        Public Event ValueChanged As EventHandler

        Public Property MinValue As Decimal = Decimal.MinValue
        Public Property MaxValue As Decimal = Decimal.MaxValue
        Public Property HighlightText As Boolean
        Public Property DropDown As DropDown
        Public Property ClearAction As ClearAction

        Public Sub New()
            Me.TextHAlign = AlignHorizontal.Right
            AddHandler InnerTextBox.KeyPress, Sub(s, e)
                                                  If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso "-.,".IndexOf(e.KeyChar) < 0 Then e.Handled = True
                                              End Sub
            AddHandler InnerTextBox.Leave, Sub(s, e) P_subSetValue(P_fncParse(InnerTextBox.Text), True)
        End Sub

        Public Property Format As NumberFormat
            Get
                Return m_objFormat
            End Get
            Set(ByVal value As NumberFormat)
                m_objFormat = value
                P_subShow()
            End Set
        End Property
        Public Property DisplayFormat As NumberFormat
            Get
                Return m_objDisplayFormat
            End Get
            Set(ByVal value As NumberFormat)
                m_objDisplayFormat = value
                P_subShow()
            End Set
        End Property

        ''' <summary>The number as a Decimal, Nothing when empty; any number or numeric text may be assigned.</summary>
        Public Property Value As Object
            Get
                If m_decValue.HasValue Then Return m_decValue.Value
                Return Nothing
            End Get
            Set(ByVal value As Object)
                P_subSetValue(P_fncParse(If(value Is Nothing OrElse IsDBNull(value), "", Convert.ToString(value, CultureInfo.InvariantCulture))), False)
            End Set
        End Property

        Public Sub SetValue(ByVal objValue As Object)
            Me.Value = objValue
        End Sub

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                P_subSetValue(P_fncParse(value), False)
            End Set
        End Property

        Private Shared Function P_fncParse(ByVal str As String) As Decimal?
            Dim dec As Decimal
            If Decimal.TryParse((str & "").Replace(",", ""), NumberStyles.Any, CultureInfo.InvariantCulture, dec) Then Return dec
            Return Nothing
        End Function

        Private Sub P_subSetValue(ByVal decValue As Decimal?, ByVal blnFromUser As Boolean)
            If m_blnSetting Then Return
            If decValue.HasValue Then decValue = Math.Min(MaxValue, Math.Max(MinValue, decValue.Value))
            Dim blnChanged As Boolean = Not Nullable.Equals(decValue, m_decValue)
            m_decValue = decValue
            P_subShow()
            If blnChanged Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub P_subShow()
            m_blnSetting = True
            Try
                Dim objFormat As NumberFormat = If(m_objDisplayFormat, m_objFormat)
                If Not m_decValue.HasValue Then
                    MyBase.Text = ""
                ElseIf objFormat Is Nothing Then
                    MyBase.Text = m_decValue.Value.ToString(CultureInfo.InvariantCulture)
                Else
                    MyBase.Text = m_decValue.Value.ToString(objFormat.Pattern, CultureInfo.InvariantCulture)
                End If
            Finally
                m_blnSetting = False
            End Try
        End Sub
    End Class

    ''' <summary>A date field: Value is Nothing when empty.</summary>
    Public Class [Date]
        Inherits EditBase

        Private m_objValue As DateTimeEx
        Private m_objFormat As DateFormat
        Private m_objDisplayFormat As DateFormat

        Public Property HighlightText As HighlightText
        Public Property DropDown As DropDown

        Public Sub New()
            AddHandler InnerTextBox.Leave, Sub(s, e) Me.Text = InnerTextBox.Text
        End Sub

        Public Property Format As DateFormat
            Get
                Return m_objFormat
            End Get
            Set(ByVal value As DateFormat)
                m_objFormat = value
                P_subShow()
            End Set
        End Property
        Public Property DisplayFormat As DateFormat
            Get
                Return m_objDisplayFormat
            End Get
            Set(ByVal value As DateFormat)
                m_objDisplayFormat = value
                P_subShow()
            End Set
        End Property

        Private ReadOnly Property Pattern As String
            Get
                Dim objFormat As DateFormat = If(m_objDisplayFormat, m_objFormat)
                Return If(objFormat Is Nothing, "yyyy/MM/dd", objFormat.Pattern)
            End Get
        End Property

        Public Property Value As DateTimeEx
            Get
                Return m_objValue
            End Get
            Set(ByVal value As DateTimeEx)
                m_objValue = value
                P_subShow()
            End Set
        End Property

        Public Sub SetValue(ByVal objValue As Object)
            If objValue Is Nothing OrElse IsDBNull(objValue) OrElse objValue.ToString() = "" Then
                Me.Value = Nothing
            Else
                Me.Value = New DateTimeEx(TORVAVIK.Common.Utility.UtilDate.ToDate(objValue))
            End If
        End Sub

        ''' <summary>Typed text becomes the value; text that is no date empties it.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                Dim dtm As DateTime
                If DateTime.TryParseExact(value & "", Pattern, CultureInfo.InvariantCulture, DateTimeStyles.None, dtm) _
                   OrElse DateTime.TryParse(value & "", CultureInfo.GetCultureInfo("ja-JP"), DateTimeStyles.None, dtm) Then
                    If m_objValue IsNot Nothing AndAlso Not Pattern.Contains("d") Then
                        dtm = m_objValue.Date.Add(dtm.TimeOfDay)
                    End If
                    m_objValue = New DateTimeEx(dtm)
                Else
                    m_objValue = Nothing
                End If
                P_subShow()
            End Set
        End Property

        Private Sub P_subShow()
            MyBase.Text = If(m_objValue Is Nothing, "", m_objValue.ToString(Pattern))
        End Sub
    End Class

    ''' <summary>A masked field: Value holds the typed digits, Nothing when none; Text shows the mask with '_' for empty places.</summary>
    Public Class Mask
        Inherits EditBase

        Private m_objFormat As MaskFormat
        Private m_strValue As String

        Public Property HighlightText As HighlightText
        Public Property TabAction As TabAction

        Public Sub New()
            AddHandler InnerTextBox.Leave, Sub(s, e) Me.Text = InnerTextBox.Text
        End Sub

        Public Property Format As MaskFormat
            Get
                Return m_objFormat
            End Get
            Set(ByVal value As MaskFormat)
                m_objFormat = value
                P_subShow()
            End Set
        End Property

        Public Property Value As String
            Get
                Return m_strValue
            End Get
            Set(ByVal value As String)
                Me.Text = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                Dim strDigits As String = New String((value & "").Where(Function(c) Char.IsDigit(c)).ToArray())
                m_strValue = If(strDigits = "", Nothing, strDigits)
                P_subShow()
            End Set
        End Property

        Private Sub P_subShow()
            If m_objFormat Is Nothing Then
                MyBase.Text = m_strValue & ""
                Return
            End If
            Dim sb As New Text.StringBuilder
            Dim intPos As Integer = 0
            For Each ch As Char In m_objFormat.Template()
                If ch = "#"c Then
                    sb.Append(If(m_strValue IsNot Nothing AndAlso intPos < m_strValue.Length, m_strValue(intPos), "_"c))
                    intPos += 1
                Else
                    sb.Append(ch)
                End If
            Next
            MyBase.Text = sb.ToString()
        End Sub
    End Class

    ''' <summary>One item of a Combo: the text shown, its key and a description.</summary>
    Public Class ComboItem
        Public Property Content As String
        Public Property Value As Object
        Public Property Description As String
        Public Sub New(ByVal strContent As String, ByVal objValue As Object, ByVal strDescription As String)
            Content = strContent
            Value = objValue
            Description = strDescription
        End Sub
        Public Overrides Function ToString() As String
            Return Content
        End Function
    End Class

    ''' <summary>A drop-down list of ComboItems, editable unless DropDownStyle is DropDownList.</summary>
    Public Class Combo
        Inherits EditBase

        Public Property HighlightText As HighlightText

        Public Sub New()
            MyBase.New(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown})
        End Sub

        ''' <summary>The list keeps the default font: Mono's drop-down shows no items at other heights.</summary>
        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            Inner.Font = SystemFonts.DefaultFont
        End Sub

        Protected ReadOnly Property Inner As ComboBox
            Get
                Return DirectCast(m_ctlInner, ComboBox)
            End Get
        End Property

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return Inner.Items
            End Get
        End Property

        Public Property DropDownStyle As ComboBoxStyle
            Get
                Return Inner.DropDownStyle
            End Get
            Set(ByVal value As ComboBoxStyle)
                Inner.DropDownStyle = value
            End Set
        End Property

        Public Property IntegralHeight As Boolean
            Get
                Return Inner.IntegralHeight
            End Get
            Set(ByVal value As Boolean)
                Inner.IntegralHeight = value
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return Inner.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                Inner.SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property SelectedItem As ComboItem
            Get
                Return TryCast(Inner.SelectedItem, ComboItem)
            End Get
        End Property

        ''' <summary>The text of the field.</summary>
        Public Property Value As String
            Get
                Return Me.Text
            End Get
            Set(ByVal value As String)
                If Inner.DropDownStyle <> ComboBoxStyle.DropDownList Then Me.Text = value
            End Set
        End Property

        Public Overrides Property [ReadOnly] As Boolean
            Get
                Return MyBase.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                MyBase.ReadOnly = value
                Inner.Enabled = Not value
            End Set
        End Property

        ''' <summary>Selects the first item whose Value (or Content, or Description) matches.</summary>
        Public Function SetSelectedIndex(ByVal strValue As String, Optional ByVal objMember As TargetMember = TargetMember.Value) As Integer
            For i As Integer = 0 To Inner.Items.Count - 1
                Dim objItem As ComboItem = TryCast(Inner.Items(i), ComboItem)
                If objItem Is Nothing Then Continue For
                Dim objKey As Object = If(objMember = TargetMember.Value, objItem.Value, If(objMember = TargetMember.Text, objItem.Content, objItem.Description))
                If (objKey & "") = (strValue & "") Then
                    Inner.SelectedIndex = i
                    Return i
                End If
            Next
            Return -1
        End Function
    End Class

End Namespace
