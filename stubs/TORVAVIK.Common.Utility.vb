' Stand-in for the in-house utility library TORVAVIK.Common.Utility (ISJ is the same library):
' SQL literals, Shift-JIS byte lengths, lenient conversions and rounding.
Imports System.Data
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Text

Namespace TORVAVIK.Common.Utility

    Public Enum SqlStringMember
        None = 0
        LikeBoth = 3        ' 部分一致 '%x%'
    End Enum

    Public Enum SqlDateMember
        DateTime = 0
        [Date] = 1
        Plus1Days = 2       ' 終端日付: the last moment of the day
    End Enum

    Public Module UtilString
        Private ReadOnly m_objSjis As Encoding = P_fncSjis()

        Private Function P_fncSjis() As Encoding
            Try
                Return Encoding.GetEncoding(932)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>A quoted SQL string literal; an empty text gives NULL (the reports test fields for NULL).</summary>
        <Extension()>
        Public Function ToSql(ByVal strValue As String) As String
            If String.IsNullOrEmpty(strValue) Then Return "NULL"
            Return "'" & strValue.Replace("'", "''") & "'"
        End Function

        Public Function ToSql(ByVal strValue As String, ByVal intMember As SqlStringMember) As String
            If intMember = SqlStringMember.LikeBoth Then Return "'%" & (strValue & "").Replace("'", "''") & "%'"
            Return ToSql(strValue)
        End Function

        ''' <summary>Byte length in Shift-JIS: a full-width character counts 2.</summary>
        Public Function LenB(ByVal objValue As Object) As Integer
            Dim str As String = If(objValue Is Nothing OrElse IsDBNull(objValue), "", objValue.ToString())
            If m_objSjis IsNot Nothing Then Return m_objSjis.GetByteCount(str)
            Dim intLen As Integer = 0
            For Each ch As Char In str
                intLen += If(AscW(ch) < &H80 OrElse (AscW(ch) >= &HFF61 AndAlso AscW(ch) <= &HFF9F), 1, 2)
            Next
            Return intLen
        End Function

        ''' <summary>The left intBytes Shift-JIS bytes, never splitting a double-byte character.</summary>
        Public Function LeftB(ByVal strValue As String, ByVal intBytes As Integer) As String
            Dim sb As New StringBuilder
            For Each ch As Char In If(strValue, "")
                If LenB(sb.ToString() & ch) > intBytes Then Exit For
                sb.Append(ch)
            Next
            Return sb.ToString()
        End Function

        Public Function NVL(ByVal objValue As Object, ByVal strDefault As String) As Object
            If objValue Is Nothing OrElse IsDBNull(objValue) Then Return strDefault
            Return objValue
        End Function

        ''' <summary>"" when the value is empty, else the prefix, the value and intBlank spaces.</summary>
        Public Function AlkaNika(ByVal strPrefix As String, ByVal objValue As Object, ByVal intBlank As Integer) As String
            Dim str As String = If(objValue Is Nothing OrElse IsDBNull(objValue), "", objValue.ToString())
            If str = "" Then Return ""
            Return strPrefix & str & Space(intBlank)
        End Function
    End Module

    Public Module UtilNumber
        Private Function P_fncDecimal(ByVal objValue As Object) As Decimal
            If objValue Is Nothing OrElse IsDBNull(objValue) Then Return 0D
            Dim dec As Decimal
            If Decimal.TryParse(objValue.ToString().Replace(",", ""), NumberStyles.Any, CultureInfo.InvariantCulture, dec) Then Return dec
            Return 0D
        End Function

        Public Function ToInt(ByVal objValue As Object) As Integer
            Return CInt(Decimal.Truncate(P_fncDecimal(objValue)))
        End Function

        Public Function ToLong(ByVal objValue As Object) As Long
            Return CLng(Decimal.Truncate(P_fncDecimal(objValue)))
        End Function

        Public Function ToByte(ByVal objValue As Object) As Byte
            Return CByte(Decimal.Truncate(P_fncDecimal(objValue)))
        End Function

        Public Function ToDouble(ByVal objValue As Object) As Double
            Return CDbl(P_fncDecimal(objValue))
        End Function

        Public Function ToDecimal(ByVal objValue As Object) As Decimal
            Return P_fncDecimal(objValue)
        End Function

        ''' <summary>四捨五入, half away from zero, to intDigits decimals.</summary>
        Public Function DecRound(ByVal decValue As Decimal, Optional ByVal intDigits As Integer = 0) As Decimal
            Return Math.Round(decValue, intDigits, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>切り上げ, away from zero.</summary>
        Public Function DecCeil(ByVal decValue As Decimal, Optional ByVal intDigits As Integer = 0) As Decimal
            Dim decScale As Decimal = CDec(10 ^ intDigits)
            Return Math.Sign(decValue) * Math.Ceiling(Math.Abs(decValue) * decScale) / decScale
        End Function

        ''' <summary>切り捨て, toward zero.</summary>
        Public Function DecFloor(ByVal decValue As Decimal, Optional ByVal intDigits As Integer = 0) As Decimal
            Dim decScale As Decimal = CDec(10 ^ intDigits)
            Return Decimal.Truncate(decValue * decScale) / decScale
        End Function

        ''' <summary>Evaluates an arithmetic formula such as "3*250*8/100".</summary>
        Public Function CalcFormula(ByVal strFormula As String) As Double
            Return CDbl(New DataTable().Compute(strFormula, ""))
        End Function
    End Module

    ''' <summary>Dates in the one form the database stores: 'yyyy-MM-dd HH:mm:ss'.</summary>
    Public NotInheritable Class UtilDate
        Private Sub New()
        End Sub

        Public Shared Function IsDate(ByVal objValue As Object) As Boolean
            If objValue Is Nothing OrElse IsDBNull(objValue) Then Return False
            Return TypeOf objValue Is DateTime OrElse Information.IsDate(objValue.ToString())
        End Function

        Public Shared Function ToDate(ByVal objValue As Object) As DateTime
            If TypeOf objValue Is DateTime Then Return CDate(objValue)
            Dim dtm As DateTime
            If DateTime.TryParse(objValue.ToString(), dtm) Then Return dtm
            Return DateTime.Parse(objValue.ToString(), CultureInfo.GetCultureInfo("ja-JP"))
        End Function

        Public Shared Function ToSql(ByVal objValue As Object, Optional ByVal intMember As SqlDateMember = SqlDateMember.DateTime) As String
            If objValue Is Nothing OrElse IsDBNull(objValue) OrElse objValue.ToString() = "" Then Return "NULL"
            Dim dtm As DateTime = ToDate(objValue)
            If intMember = SqlDateMember.Date Then dtm = dtm.Date
            If intMember = SqlDateMember.Plus1Days Then dtm = dtm.Date.AddDays(1).AddSeconds(-1)
            Return "'" & dtm.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
        End Function
    End Class

End Namespace

Namespace TORVAVIK.Common.Utility

    Public NotInheritable Class UtilDataType
        Private Sub New()
        End Sub

        ''' <summary>How a grid's cells are edited: typed into directly, or only read.</summary>
        Public Enum EDIT_TYPE
            DIRECT_INPUT = 0
            READ_ONLY = 1
        End Enum
    End Class

End Namespace
