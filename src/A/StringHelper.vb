Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Namespace A
''' Common string helper methods.
Module StringHelper
#Region "Public Char Constants"

    ''' Represents the 'black circle' character U+25CF.
    Friend Const blackCircleChar As Char = "●"c

    ''' Represents the 'horizontal ellipsis' character U+2026.
    Friend Const horizontalEllipsisChar As Char = "…"c

    ''' Represents the 'quotation mark' character U+0022.
    Friend Const quotationMarkChar As Char = ControlChars.Quote

    ''' Represents the space character U+0020.
    Friend Const spaceChar As Char = " "c
#End Region

    Private xHexEscapeLengt As Integer = 16
    Private xHexEscapeHead As Integer = 58

#Region "Unicode Char Arrays"
    Friend xNormalChars As Char() = New Char(15) {"a"c, "c"c, "e"c, "o"c, "p"c, "x"c, "A"c, "B"c, "C"c, "E"c, "H"c, "M"c, "O"c, "P"c, "T"c, "X"c}
    Friend xCyrilicChars As Char() = New Char(15) {"а"c, "с"c, "е"c, "о"c, "р"c, "х"c, "А"c, "В"c, "С"c, "Е"c, "Н"c, "М"c, "О"c, "Р"c, "Т"c, "Х"c}
#End Region

#Region "Public Methods"

    ''' Extracts the enum member's description value.
    ''' If the enum member has no description, returns the member's ToString() value.
    Friend Function GetDescription(ByVal value As [Enum]) As String
        ' Get the type (for enums, the value member is usually unique, 
        ' so we don't need to provide an enum type reference to get the member).
        Dim enumType As Type = value.[GetType]()

        ' Get the description value.
        Dim fieldInfo As Reflection.FieldInfo = enumType.GetField(value.ToString())
        If fieldInfo Is Nothing Then Return value.ToString()
        Dim attributes As DescriptionAttribute() = TryCast(fieldInfo.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

        ' Return it, if it exists; otherwise return the ToString() the value.
        Return If((attributes.Length > 0), attributes(0).Description, value.ToString())
    End Function

    ''' Shortens the specified string to the given length and appends a tail when it is longer.
    Friend Function Ellipsize(ByVal value As String, Optional ByVal maxLength As Int32 = 30) As String
        If Not String.IsNullOrEmpty(value) Then
            If value.Length > maxLength Then Return value.Substring(0, maxLength) & VDownloader.RuntimeStrings.GetString(26962)
            Return value
        End If

        Return String.Empty
    End Function

    ''' Joins all elements of the specified array, placing the separator between them.
    Friend Function JoinWith(ByVal value() As String, Optional ByVal separator As String = "") As String
        If value Is Nothing OrElse value.Length = 0 Then Return String.Empty
        Dim sbitem As New StringBuilder()

        For item As Int32 = 0 To value.Length - 1
            sbitem.Append(value(item))
            If Not String.IsNullOrEmpty(separator) AndAlso item < value.Length - 1 Then sbitem.Append(separator)
        Next

        Return sbitem.ToString()
    End Function

    ''' Returns the ordinal suffix text for the specified number.
    Friend Function OrdinalSuffix(ByVal number As Int32) As String
        Dim text As String = number.ToString()

        If text.EndsWith(VDownloader.RuntimeStrings.GetString(7555)) Then Return VDownloader.RuntimeStrings.GetString(26965)
        If text.EndsWith(VDownloader.RuntimeStrings.GetString(26970)) Then Return VDownloader.RuntimeStrings.GetString(26973)
        If text.EndsWith(VDownloader.RuntimeStrings.GetString(8134)) Then Return VDownloader.RuntimeStrings.GetString(26978)

        Return VDownloader.RuntimeStrings.GetString(26983)
    End Function

    ''' Builds a random string of the given length from the specified characters.
    Friend Function RandomString(ByVal length As Int32, Optional ByVal chars As String = "abcdefghijklmnopqrstuvwxyz0123456789") As String
        If length <= 0 OrElse String.IsNullOrEmpty(chars) Then Return String.Empty
        Dim charArray As Char() = chars.ToCharArray()
        Dim count As Int32 = charArray.Length
        Dim res As New StringBuilder()

        For i As Int32 = 1 To length
            res.Append(charArray(Consts.Rng.NextInt(count)))
        Next

        Return res.ToString()
    End Function

    ''' Determines whether the specified string is null or empty.
    Friend Function IsOrdinalNullOrEmpty(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    ''' Determines whether the specified string is neither null nor empty.
    Friend Function IsntOrdinalNullOrEmpty(ByVal value As String) As Boolean
        Return Not String.IsNullOrEmpty(value)
    End Function

    ''' Search string between defined start and end strings.
    ''' Strings defined by start and end are not included in the result.
    ''' The between string if match found; otherwise, returns empty string.
    Friend Function Between(ByVal value As String, ByVal start As String, ByVal [end] As String, Optional ByVal startIndex As Int32 = 0) As String
        If (IsOrdinalNullOrEmpty(value) OrElse IsOrdinalNullOrEmpty(start) OrElse IsOrdinalNullOrEmpty([end])) OrElse startIndex >= value.Length Then Return String.Empty
        ' Find start text index at original text:
        Dim startIndex1 As Int32 = value.IndexOf(start, startIndex)
        If startIndex1 > -1 Then
            ' From there, find index of end text:
            Dim endIndex As Int32 = value.IndexOf([end], startIndex1 + start.Length)
            If endIndex > -1 Then
                Dim length As Int32 = endIndex - (startIndex1 + start.Length)

                Return If((length > 0), value.Substring(startIndex1 + start.Length, length), String.Empty)
            End If
            Return String.Empty
        End If

        Return String.Empty
    End Function

    ''' Return a substring from the specified string between a start index and an end index,
    ''' both characters included.
    Friend Function Slice(ByVal value As String, ByVal startIndex As Int32, ByVal endIndex As Int32) As String
        If IsOrdinalNullOrEmpty(value) OrElse startIndex >= value.Length OrElse endIndex < startIndex Then Return String.Empty
        If endIndex = startIndex Then Return CStr(value(startIndex))
        ' end index must be greater than start index, as starting index is zero-based we increment the
        ' end index in one, so both, the start and end characters are included in the substring.
        Dim lenght As Int32 = endIndex - startIndex + 1

        Return value.Substring(startIndex, lenght)
    End Function

    ''' Places the given string before the specified string.
    Friend Function Prepend(ByVal value As String, ByVal begin As String) As String
        Return begin & value
    End Function

    ''' Places the given string after the specified string.
    Friend Function AppendText(ByVal value As String, ByVal final As String) As String
        Return value & final
    End Function

    ''' Filters the specified string by the given character array.
    ''' Returns only the characters of the string that are in the array.
    Friend Function FilterChars(ByVal value As String, ByVal filter() As Char) As String
        If IsOrdinalNullOrEmpty(value) OrElse filter Is Nothing OrElse filter.Length = 0 Then Return String.Empty
        Dim charArray As Char() = value.ToCharArray()
        Dim res As New StringBuilder()

        For Each t As Char In charArray
            If Array.IndexOf(filter, t) > -1 Then res.Append(t)
        Next

        Return res.ToString()
    End Function

    ''' Truncates the specified string to the given length appending the given tail text.
    ''' Returns an empty string if the specified string is empty.
    Friend Function Truncate(ByVal value As String, ByVal maxLength As Int32, Optional ByVal tail As String = "") As String
        If IsOrdinalNullOrEmpty(value) Then Return String.Empty
        If maxLength >= value.Length Then Return value
        ' if tail is not defined, then return should be (maxLen)
        ' if tail is specied, return value should be:
        '      (maxEln + tail.Length)
        Return If(IsntOrdinalNullOrEmpty(tail), value.Substring(0, maxLength) & tail, value.Substring(0, maxLength))
    End Function

    ''' Unescapes a string that contains escape sequences, including Unicode and octal sequences.
    Friend Function Unescape(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then Return value
        ' Preventing multiple iterations.
        If value.IndexOf("\"c) < 0 Then Return value
        Dim escaped As String = value
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(10469), VDownloader.RuntimeStrings.GetString(26988))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(26997), VDownloader.RuntimeStrings.GetString(27002))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(27005), VDownloader.RuntimeStrings.GetString(27010))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(27013), VDownloader.RuntimeStrings.GetString(27018))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(27021), VDownloader.RuntimeStrings.GetString(27026))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(27029), VDownloader.RuntimeStrings.GetString(27034))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(27037), VDownloader.RuntimeStrings.GetString(27042))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(27045), VDownloader.RuntimeStrings.GetString(27050))
        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(27053), VDownloader.RuntimeStrings.GetString(27058))

        If escaped.IndexOf("\"c) < 0 Then
            escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(26988), VDownloader.RuntimeStrings.GetString(7656))
            Return escaped
        End If

        ' Unicode hexadecimal sequences.
        Dim hexUnicode As MatchCollection = Regex.Matches(escaped, VDownloader.RuntimeStrings.GetString(27061), RegexOptions.Compiled)
        Dim sbHex As New StringBuilder()
        Dim lastHexIndex As Int32 = 0

        For i As Int32 = 0 To hexUnicode.Count - 1
            sbHex.Append(escaped.Substring(lastHexIndex, hexUnicode(i).Index - lastHexIndex))
            If hexUnicode(i).Length > 0 Then sbHex.Append(ChrW(Convert.ToInt32(hexUnicode(i).Value.Substring(2), xHexEscapeLengt)))

            lastHexIndex = hexUnicode(i).Index + hexUnicode(i).Length

            If i = hexUnicode.Count - 1 Then sbHex.Append(escaped.Substring(lastHexIndex, escaped.Length - lastHexIndex))
        Next

        ' Some unicode hexadecimals founded, update the original value.
        If hexUnicode.Count > 0 Then escaped = sbHex.ToString()

        If escaped.IndexOf("\"c) < 0 Then
            escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(26988), VDownloader.RuntimeStrings.GetString(7656))
            Return escaped
        End If

        ' Unicode string sequences.
        Dim strUnicode As MatchCollection = Regex.Matches(escaped, VDownloader.RuntimeStrings.GetString(27096), RegexOptions.Compiled)
        Dim sbStr As New StringBuilder()
        Dim lastStrIndex As Int32 = 0

        For i As Int32 = 0 To strUnicode.Count - 1
            sbStr.Append(escaped.Substring(lastStrIndex, strUnicode(i).Index - lastStrIndex))
            If strUnicode(i).Length > 0 Then sbStr.Append(ChrW(Convert.ToInt32(strUnicode(i).Value.Substring(2), xHexEscapeLengt)))

            lastStrIndex = strUnicode(i).Index + strUnicode(i).Length

            If i = strUnicode.Count - 1 Then sbStr.Append(escaped.Substring(lastStrIndex, escaped.Length - lastStrIndex))
        Next

        ' Some unicode strings founded, update the original value.
        If strUnicode.Count > 0 Then escaped = sbStr.ToString()

        If escaped.IndexOf("\"c) < 0 Then
            escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(26988), VDownloader.RuntimeStrings.GetString(7656))
            Return escaped
        End If

        ' Unicode octal sequences.
        Dim octUnicode As MatchCollection = Regex.Matches(escaped, VDownloader.RuntimeStrings.GetString(27131), RegexOptions.Compiled)
        Dim sbOct As New StringBuilder()
        Dim lastOctIndex As Int32 = 0

        For i As Int32 = 0 To octUnicode.Count - 1
            sbOct.Append(escaped.Substring(lastOctIndex, octUnicode(i).Index - lastOctIndex))
            If octUnicode(i).Length > 0 Then sbOct.Append(ChrW(Convert.ToInt32(octUnicode(i).Value.Substring(1), 8)))

            lastOctIndex = octUnicode(i).Index + octUnicode(i).Length

            If i = octUnicode.Count - 1 Then sbOct.Append(escaped.Substring(lastOctIndex, escaped.Length - lastOctIndex))
        Next

        ' Some unicode characters or strings founded, update the original value.
        If octUnicode.Count > 0 Then escaped = sbOct.ToString()

        escaped = escaped.Replace(VDownloader.RuntimeStrings.GetString(26988), VDownloader.RuntimeStrings.GetString(7656))

        Return escaped
    End Function

    ''' Joins the specified string array connecting each element by the specified connector.
    ''' Indicates the maximum number of values to join; default is zero, joins all elements.
    ''' Returns an empty string if the specified array is null or, its length is zero.
    Friend Function Join(ByVal value() As String, Optional ByVal connector As String = ", ", Optional ByVal joins As Int32 = 0) As String
        If value Is Nothing OrElse value.Length = 0 Then Return String.Empty
        If value.Length = 1 OrElse joins = 1 Then Return value(0)

        Dim sbitem As New StringBuilder()
        Dim lastIndex As Int32 = value.Length

        If joins > 0 Then lastIndex = Math.Min(value.Length, joins)

        For item As Int32 = 0 To lastIndex - 1
            sbitem.Append(value(item) & (If(item < lastIndex - 1, connector, "")))
        Next

        Return sbitem.ToString()
    End Function

    ''' Replaces the characters within the given range of codes with the given char,
    ''' between the starting and ending positions.
    Friend Function Ignore(ByVal value As String, ByVal min As Int32, ByVal max As Int32, Optional ByVal startIndex As Int32 = 0, Optional ByVal endIndex As Int32 = -1, Optional ByVal rChar As Char = " "c) As String
        If String.IsNullOrEmpty(value) Then Return String.Empty
        Dim charArray As Char() = Nothing
        Dim len As Int32 = value.Length - 1

        If endIndex > -1 Then len = Math.Min(endIndex, value.Length - 1)
        If len - startIndex > -1 Then charArray = New Char(len - startIndex) {}
        Dim result As String = value.Substring(0, startIndex)
        Dim c As Int32

        For i As Int32 = startIndex To len
            c = AscW(value(i))
            If c >= min AndAlso c <= max Then
                charArray(i - startIndex) = rChar
            Else
                charArray(i - startIndex) = value(i)
            End If
        Next

        Return result & (New String(charArray)) & (If(len < value.Length - 1, value.Substring(len + 1), String.Empty))
    End Function

    Friend Function CountLines(ByRef sr As StreamReader) As Long
        Dim nCount As Long = 0

        If sr IsNot Nothing Then
            Dim position As Long = sr.BaseStream.Position

            sr.BaseStream.Position = 0
            sr.DiscardBufferedData()

            While sr.ReadLine() IsNot Nothing
                nCount += 1
            End While

            sr.BaseStream.Position = position
            sr.DiscardBufferedData()
        End If

        Return nCount
    End Function

    Friend Function CountChars(ByRef sr As StreamReader) As Long
        Dim nCounted As Long = 0

        If sr IsNot Nothing Then
            Dim position As Long = sr.BaseStream.Position

            sr.BaseStream.Position = 0
            sr.DiscardBufferedData()
            Const typicalBufferSize As Int32 = 100000
            Dim buff As Char() = New Char(typicalBufferSize - 1) {}
            Dim nCount As Int32

            Do
                nCount = sr.Read(buff, 0, typicalBufferSize)
                nCounted += nCount
            Loop While nCount > 0

            sr.BaseStream.Position = position
            sr.DiscardBufferedData()
        End If

        Return nCounted
    End Function

    Friend Sub SeekLine(ByRef sr As StreamReader, ByVal pos As Long)
        If sr Is Nothing Then Return

        sr.BaseStream.Position = 0
        sr.DiscardBufferedData()

        If pos < 2 Then Return
        Dim i As Long = 1
        Dim s As String

        Do
            s = sr.ReadLine()
            If s Is Nothing Then Exit Do
            i += 1
        Loop While i < pos
    End Sub

    Friend Sub SeekChar(ByRef sr As StreamReader, ByVal pos As Long)
        If sr Is Nothing Then Return

        sr.BaseStream.Position = 0
        sr.DiscardBufferedData()

        If pos < 2 Then Return
        Dim total As Long = 0
        Const typicalBufferSize As Int32 = 100000
        Dim buff As Char() = New Char(typicalBufferSize - 1) {}
        Dim nCount As Int32

        Do
            nCount = sr.Read(buff, 0, CInt(Math.Min(pos - 1 - total, typicalBufferSize)))
            total += nCount
        Loop While nCount > 0 AndAlso total < pos - 1
    End Sub

    ''' Returns the index of the first differing character of two arrays, or -1 if they are equal.
    Friend Function FirstDifference(ByRef ac As Char(), ByRef bc As Char(), ByRef ch As Char, ByVal ignorechar As Boolean, ByVal ignorecase As Boolean) As Int32
        Dim sz As Int32 = Math.Min(ac.Length - 1, bc.Length - 1)
        Dim i As Int32, j As Int32, k As Int32, Z As Int32

        If ignorechar Then
            If ignorecase Then
                For i = 0 To sz
                    If ac(i) = ch Then Continue For
                    If Char.ToLower(ac(i)) <> Char.ToLower(bc(i)) Then Return i
                Next
            Else

                For j = 0 To sz
                    If ac(j) = ch Then Continue For
                    If ac(j) <> bc(j) Then Return j
                Next
            End If
        ElseIf ignorecase Then

            For k = 0 To sz
                If Char.ToLower(ac(k)) <> Char.ToLower(bc(k)) Then Return k
            Next
        Else

            For Z = 0 To sz
                If ac(Z) <> bc(Z) Then Return Z
            Next
        End If

        If ac.Length = bc.Length Then Return -1
        ' the longer array has all common chars equal.
        Return sz + 1
    End Function

    ''' Unescape a string that uses "%" and hexadecimals like %2A, %3C, or %3E.
    Friend Function UnescapePercent(ByVal value As String) As String
        ' need at least %xx
        If IsOrdinalNullOrEmpty(value) OrElse value.Length < 3 Then Return value
        Dim chars As Char() = value.ToCharArray()
        Dim unescapedChars As Char() = New Char(chars.Length - 1) {}
        Dim pos As Int32 = 0
        Dim len As Int32 = chars.Length - 1
        Dim i As Int32 = 0

        While i <= len
            Dim c As Char = chars(i)

            If c = "%"c Then

                If i + 2 <= len Then
                    ' if there already are two chars left in the string.
                    Dim c1 As Int32 = AscW(chars(i + 1))
                    Dim c2 As Int32 = AscW(chars(i + 2))
                    c1 -= If(c1 < 58, 48, If(c1 < 97, 55, 87))
                    c2 -= If(c2 < 58, 48, If(c2 < 97, 55, 87))
                    c1 <<= 4
                    unescapedChars(pos) = ChrW(c1 + c2)

                    pos += 1
                    ' update the new position
                    i += 2
                Else
                    unescapedChars(pos) = c
                    ' append "%"
                    pos += 1
                End If
            Else
                unescapedChars(pos) = c
                pos += 1
            End If
            i += 1
        End While

        Return New String(unescapedChars, 0, pos)
    End Function

    ''' Replaces each string of the array with a specified string.
    Friend Function ReplaceAll(ByVal value As String, ByVal filter() As String, ByVal replacement As String) As String
        Dim result As String = value

        For i As Int32 = 0 To filter.Length - 1
            result = result.Replace(filter(i), replacement)
        Next

        Return result
    End Function

    ''' Replaces each char of the array with a specified string.
    Friend Function ReplaceAll(ByVal value As String, ByVal filter() As Char, ByVal replacement As String) As String
        Dim result As String = value

        For i As Int32 = 0 To filter.Length - 1
            result = result.Replace(CStr(filter(i)), replacement)
        Next

        Return result
    End Function

    Friend Function Capitalize(ByVal value As String) As String
        ' "hello"    -> "Hello"
        ' "hello W." -> "Hello W."
        ' "Hello W." -> "Hello W."

        If value.Length < 2 Then Return value.ToUpper()

        Return value.Substring(0, 1).ToUpper() & value.Substring(1)
    End Function

#Region "Convert Case Methods"

    ''' Converts the specified char to defined case format.
    ''' The default case is the same as value defined.
    Friend Function Conversion(ByVal value As Char, ByVal stringCase As StringCase) As Char
        Select Case stringCase
            Case StringCase.Upper
                Return Char.ToUpper(value)
            Case StringCase.Lower
                Return Char.ToLower(value)
            Case StringCase.Inverted
                If Char.IsUpper(value) Then
                    Return Char.ToLower(value)
                ElseIf Char.IsLower(value) Then
                    Return Char.ToUpper(value)
                End If

                Exit Select
        End Select

        Return value
    End Function

    ''' Converts the value of current string to Upper, Lower or Inverted case format.
    ''' Returns empty string if the input parameter is null or empty.
    Friend Function Conversion(ByVal value As String, ByVal stringCase As StringCase) As String
        If String.IsNullOrEmpty(value) Then Return String.Empty

        Select Case stringCase
            Case StringCase.Unchanged
                Return value
            Case StringCase.Upper
                Return value.ToUpper()
            Case StringCase.Lower
                Return value.ToLower()
            Case StringCase.Inverted
                Dim result As New StringBuilder()

                For index As Int32 = 0 To value.Length - 1

                    If Char.IsLower(value(index)) Then
                        result.Append(Char.ToUpper(value(index)))
                    ElseIf Char.IsUpper(value(index)) Then
                        result.Append(Char.ToLower(value(index)))
                    Else
                        result.Append(value(index))
                    End If
                Next

                Return result.ToString()
        End Select

        ' To avoid invalid switch block.
        Return Nothing
    End Function

#End Region

#Region "Count occurrences in String"
    ''' Returns the number of ocurrences of a character within the specified string.
    ''' Returns zero if the specified string is null or empty.
    ''' This method will ignore the last ocurrence if the ignoreLastOne argument is true.
    Friend Function Occurrences(ByRef value As String, ByVal match As Char, Optional ByVal toPosition As Int32 = -1, Optional ByVal ignoreLastOne As Boolean = False) As Int32
        If IsOrdinalNullOrEmpty(value) OrElse toPosition < -1 Then Return 0
        Dim array As Char() = value.ToCharArray()
        Dim result As Int32 = 0
        Dim len As Int32

        If toPosition < 0 Then
            len = array.Length - 1
        Else
            len = Math.Min(array.Length - 1, toPosition)
        End If

        For index As Int32 = 0 To len
            If array(index) = match Then result += 1
        Next
        If ignoreLastOne AndAlso result > 0 Then result -= 1

        Return result
    End Function

    ''' Returns the index of the n-th occurrence of a substring within the original string.
    ''' Returns -1 if not found or some null/empty argument(s) are passed.
    Friend Function IndexOfOccurrence(ByRef value As String, ByRef substring As String, ByVal substringIndex As Int32, Optional ByVal startIndex As Int32 = 0) As Int32
        If String.IsNullOrEmpty(value) OrElse String.IsNullOrEmpty(substring) OrElse substringIndex < 1 Then Return -1

        Dim substringMatchs As Int32 = 0
        Dim i As Int32 = startIndex

        While i <= value.Length - 1
            Dim substringIdx As Int32 = value.IndexOf(substring, i)

            If substringIdx > -1 Then
                substringMatchs += 1
                If substringMatchs = substringIndex Then Return substringIdx
                i = substringIdx + 1
            Else
                Return -1
            End If
        End While

        Return -1
    End Function

    ''' Inserts the separator after every group of the given size.
    ''' Optionally places the separator at the start, and at the end when the length divides exactly.
    ''' Returns the same string if any argument is null, empty or out of range.
    Friend Function Separate(ByVal value As String, ByVal separator As String, ByVal every As Int32, Optional ByVal leading As Boolean = False, Optional ByVal trailing As Boolean = False) As String
        If String.IsNullOrEmpty(value) OrElse String.IsNullOrEmpty(separator) OrElse every < 1 OrElse every > value.Length Then Return value
        Dim result As Char()
        Dim values As Char() = value.ToCharArray()
        Dim separators As Char() = separator.ToCharArray()
        Dim pos As Int32
        Dim parts As Int32 = CInt(Math.Floor(values.Length / every))
        Dim length As Int32 = parts
        Dim hasTrailing As Boolean = trailing AndAlso values.Length Mod every = 0

        If hasTrailing Then length += 1
        If leading Then length += 1
        Dim remainder As Int32 = values.Length - parts * every
        result = New Char(values.Length + separators.Length * length - 1 + If(remainder = 0, If(hasTrailing, 0, -separators.Length), remainder)) {}
        Dim sb As New StringBuilder()

        If leading Then sb.Append(separators)
        pos = 0

        For i As Int32 = 0 To parts - 1
            Array.Copy(values, i * every, result, pos, every)
            pos += every
            If Not hasTrailing AndAlso remainder = 0 AndAlso i = parts - 1 Then Exit For
            Array.Copy(separators, 0, result, pos, separators.Length)
            pos += separators.Length
        Next

        If remainder > 0 Then
            Array.Copy(values, parts * every, result, pos, remainder)
            pos += remainder
        End If

        sb.Append(result, 0, pos)

        If hasTrailing AndAlso remainder > 0 Then sb.Append(separators)

        Return sb.ToString()
    End Function

    ''' Places the specified strings before and after every group of the given size.
    ''' Returns the strings joined if the every argument is out of range
    ''' or the value is either null or empty.
    Friend Function Wrap(ByVal value As String, ByVal [left] As String, ByVal [right] As String, ByVal every As Int32) As String
        If String.IsNullOrEmpty(value) OrElse (String.IsNullOrEmpty(left) AndAlso String.IsNullOrEmpty(right)) OrElse every < 1 OrElse every > value.Length Then Return (If(Not String.IsNullOrEmpty(left), left, String.Empty)) & (If(Not String.IsNullOrEmpty(value), value, String.Empty)) & (If(Not String.IsNullOrEmpty(right), right, String.Empty))
        Dim values As Char() = value.ToCharArray()
        Dim lefts As Char()
        Dim rights As Char()

        If String.IsNullOrEmpty(left) Then
            lefts = New Char(-1) {}
        Else
            lefts = left.ToCharArray()
        End If

        If String.IsNullOrEmpty(right) Then
            rights = New Char(-1) {}
        Else
            rights = right.ToCharArray()
        End If

        Dim parts As Int32 = CInt(Math.Floor(values.Length / every))
        Dim length As Int32 = parts

        If values.Length Mod every > 0 Then length += 1
        Dim result As Char() = New Char(values.Length + (length * (lefts.Length + rights.Length)) - 1) {}
        Dim pos As Int32 = 0

        For i As Int32 = 0 To parts - 1

            If lefts.Length > 0 Then
                ' If there are items to be copied (left).
                Array.Copy(lefts, 0, result, pos, lefts.Length)
            End If

            pos += lefts.Length
            Array.Copy(values, i * every, result, pos, every)
            pos += every

            If rights.Length > 0 Then
                ' If there are items to be copied (right).
                Array.Copy(rights, 0, result, pos, rights.Length)
            End If

            pos += rights.Length
        Next

        If length > parts Then

            If lefts.Length > 0 Then
                ' If there are items to be copied (left).
                Array.Copy(lefts, 0, result, pos, lefts.Length)
            End If

            pos += lefts.Length
            Dim last As Int32 = values.Length - parts * every
            Array.Copy(values, parts * every, result, pos, last)
            pos += last

            If rights.Length > 0 Then
                ' If there are items to be copied (right).
                Array.Copy(rights, 0, result, pos, rights.Length)
            End If
        End If

        Return New String(result)
    End Function

#End Region

#Region "Pascalize/Camelize methods"

    ''' Inserts a separator before each upper-case letter after the first character.
    Friend Function SeparateWords(ByVal value As String) As String
        Dim result As StringBuilder = New StringBuilder()

        For i As Int32 = 0 To value.Length - 1
            If i > 0 AndAlso Char.IsUpper(value(i)) Then
                result.Append(VDownloader.RuntimeStrings.GetString(3771) & CStr(value(i)))
            Else

                result.Append(value(i))
            End If
        Next

        Return result.ToString()
    End Function

    ''' Encrypts the specified string using the DES algorithm with the passPhrase as the key.
    ''' An empty string is returned if the value parameter is null or empty.
    ''' Returns the encrypted data as a base 64 string.
    Friend Function Encrypt(ByVal value As String, ByVal passPhrase As String) As String
        If Not String.IsNullOrEmpty(value) Then
            Static iv As Byte() = Encoding.UTF8.GetBytes(VDownloader.RuntimeStrings.GetString(27198))
            Dim provider As DESCryptoServiceProvider
            Dim key As Byte() = Encoding.UTF8.GetBytes(passPhrase)
            provider = New DESCryptoServiceProvider()

            Using ms As New MemoryStream()
                Using transform As ICryptoTransform = provider.CreateEncryptor(key, iv)
                    Using cs As New CryptoStream(ms, transform, CryptoStreamMode.Write)
                        Using sw As New StreamWriter(cs)
                            sw.Write(value)
                            sw.Flush()
                            cs.FlushFinalBlock()
                            ms.Flush()
                            Return Convert.ToBase64String(ms.GetBuffer(), 0, CInt(ms.Length))
                        End Using
                    End Using
                End Using
            End Using
        End If

        Return String.Empty
    End Function

    ''' Decrypts the specified base 64 string using the DES algorithm with the passPhrase as the key.
    ''' An empty string is returned if the value parameter is null or empty.
    Friend Function Decrypt(ByVal value As String, ByVal passPhrase As String) As String
        If Not String.IsNullOrEmpty(value) Then
            Static iv As Byte() = Encoding.UTF8.GetBytes(VDownloader.RuntimeStrings.GetString(27198))
            Dim data As Byte()
            Dim provider As DESCryptoServiceProvider
            Dim key As Byte() = Encoding.UTF8.GetBytes(passPhrase)
            provider = New DESCryptoServiceProvider()
            data = Convert.FromBase64String(value)

            Using ms As New MemoryStream(data)
                Using transform As ICryptoTransform = provider.CreateDecryptor(key, iv)
                    Using cs As New CryptoStream(ms, transform, CryptoStreamMode.Read)
                        Using sr As New StreamReader(cs)
                            Return sr.ReadToEnd()
                        End Using
                    End Using
                End Using
            End Using
        End If

        Return String.Empty
    End Function

    ''' Replaces characters of the string with their look-alikes according to the bits of the byte array.
    Friend Function EncodeBits(ByVal value As String, ByVal bytearray As Byte(), ByVal toChars As Char(), ByVal toBytes As Char(), ByVal chartobinary As Char, ByVal bytestochars As Char, Optional ByVal startIndex As Int32 = 0, Optional ByVal endindex As Int32 = 0) As String
        If String.IsNullOrEmpty(value) Then Return String.Empty
        Dim src As Char() = value.ToCharArray()
        Dim len As Int32 = src.Length - 1

        If endindex > 0 Then len = Math.Min(endindex, len)
        Dim flag As Boolean = False
        Dim sameChars As Boolean = chartobinary <> bytestochars
        Dim bytearrayindex As Int32 = 0
        Dim byteindex As Int32 = 0
        Dim cr As Char
        Dim ci As Int32
        Dim chartoreplace As Char
        Dim charint As Int32
        Dim itobit As Byte

        For i As Int32 = startIndex To len
            cr = src(i)

            If sameChars Then
                If flag Then
                    If cr = bytestochars Then flag = False
                    Continue For
                ElseIf cr = chartobinary Then
                    flag = True
                    Continue For
                End If
            End If

            chartoreplace = cr

            For ci = 0 To toChars.Length - 1

                If cr = toChars(ci) Then
                    chartoreplace = toBytes(ci)
                    Exit For
                End If
            Next

            If chartoreplace <> cr Then
                ' found a char to be replaced.
                itobit = bytearray(bytearrayindex)
                charint = itobit And (1 << byteindex)

                If charint = 0 Then src(i) = chartoreplace

                byteindex += 1

                If byteindex = 8 Then
                    byteindex = 0
                    bytearrayindex += 1
                End If

                If bytearrayindex = bytearray.Length Then Exit For
            End If
        Next

        Return New String(src)
    End Function

    ''' Reads back the bits hidden in the string by its look-alike characters.
    Friend Function DecodeBits(ByVal str As String, ByVal totalbytes As Int32, ByVal toChars As Char(), ByVal toBytes As Char(), ByVal chartobinary As Char, ByVal bytestochars As Char, Optional ByVal startIndex As Int32 = 0, Optional ByVal endindex As Int32 = 0) As Byte()
        Dim len As Int32
        Dim bitToByteArray As Byte() = New Byte(totalbytes - 1) {}
        bitToByteArray.Initialize()

        If String.IsNullOrEmpty(str) Then Return bitToByteArray
        Dim flag As Boolean = False
        Dim sameChars As Boolean = chartobinary <> bytestochars
        Dim bytearrayindex As Int32 = 0
        Dim byteindex As Int32 = 0
        Dim chars As Char() = str.ToCharArray()
        len = chars.Length - 1

        If endindex > 0 Then len = Math.Min(endindex, len)
        Dim cr As Char
        Dim found As Boolean
        Dim isbyte As Boolean
        Dim b As Byte
        Dim mask As Byte
        Dim i As Int32

        For index As Int32 = startIndex To len
            cr = chars(index)

            If sameChars Then
                If flag Then
                    If cr = bytestochars Then flag = False
                    Continue For
                ElseIf cr = chartobinary Then
                    flag = True
                    Continue For
                End If
            End If

            found = False

            For i = 0 To toChars.Length - 1

                If cr = toChars(i) Then
                    found = True
                    isbyte = False
                    Exit For
                End If
            Next

            If Not found Then

                For i = 0 To toBytes.Length - 1

                    If cr = toBytes(i) Then
                        found = True
                        isbyte = True
                        Exit For
                    End If
                Next
            End If

            If found Then
                ' char to byte or byte to char detected.
                b = bitToByteArray(bytearrayindex)
                mask = 1

                If isbyte Then mask = 0
                mask <<= byteindex And 7
                b = b Or mask
                byteindex += 1
                bitToByteArray(bytearrayindex) = b

                If byteindex = 8 Then
                    byteindex = 0
                    bytearrayindex += 1
                End If

                If bytearrayindex = bitToByteArray.Length Then Exit For
            End If
        Next

        Return bitToByteArray
    End Function

#End Region

#End Region

End Module
End Namespace
