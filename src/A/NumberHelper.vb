Namespace A
''' <summary>
''' Has no members and only marks the targets it is applied to.
''' </summary>
<System.AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Class Or AttributeTargets.Method)> Public NotInheritable Class IL : Inherits Attribute
End Class
<IL()> Friend Module NumberHelper
#Region "Check"
    ''' <summary>
    ''' Approaches the value of <paramref name="value"/> to the boundaries.
    ''' </summary>
    ''' <param name="value">The value to evaluate.</param>
    ''' <param name="minValue">The min boundary.</param>
    ''' <param name="maxValue">The max boundary.</param>
    ''' <returns>The nearest boundary in case the value falls outside its range, else returns the value itself.</returns>
    <IL()> Friend Function Clamp(ByVal value As Integer, Optional ByVal minValue As Integer = 0, Optional ByVal maxValue As Integer = Integer.MaxValue) As Integer
        ' Clamp(15, 0, 10) returns 10 and Clamp(-3) returns 0. If minValue exceeds maxValue, a value
        ' below minValue still returns minValue.
        If value < minValue Then
            Return minValue
        ElseIf value > maxValue Then
            Return maxValue
        End If
        Return value
    End Function
#End Region
#Region "Method"
    ''' <summary>
    ''' Segments a <see cref="Integer"/> in many parts.
    ''' </summary>
    ''' <param name="total">The number to divide.</param>
    ''' <param name="parts">The number of parts to divide in.</param>
    ''' <param name="minPart">The min boundary of each part.</param>
    ''' <returns>An <see cref="Integer"/> array holding each part.</returns>
    <IL()> Friend Function Segment(ByVal total As Integer, ByVal parts As Integer, Optional ByVal minPart As Integer = 0, Optional ByVal randomize As Boolean = True) As Integer()
        ' Returns the single-element array {total} when parts is under 2 or total cannot exceed
        ' minPart for every part. Callers cannot assume the array has parts entries.
        If total <= minPart * parts OrElse parts < 2 Then Return New Integer() {total}
        Dim result(parts - 1) As Integer
        For index As Integer = 0 To result.Length - 1
            ' Even share of what remains over the parts still to fill.
            Dim share As Integer = total \ (parts - index)
            ' A coin flip decides the direction. Upward adds less than total - share - minPart *
            ' (parts still to fill), leaving room for the later parts. Downward subtracts at most
            ' share - 1, so the part stays at least 1. For the last part share equals total, so
            ' upward adds 0.
            Dim part As Integer = share + If(Consts.Rng.NextBool(), Consts.Rng.NextInt(0, total - share - minPart * (parts - index - 1)), -1 * Consts.Rng.NextInt(0, share))
            If part < minPart Then part = minPart
            result(index) = part
            total -= part
        Next index
        ' Spreads any positive remainder. For example, 7 left over with 3 parts adds 2 to each and
        ' 1 to a random part, so the parts again sum to the original total.
        If total > 0 Then
            Dim extra As Integer = total \ parts
            If extra > 0 Then
                For index As Integer = 0 To result.Length - 1
                    result(index) += extra
                Next index
            End If
            total -= extra * parts
            If total > 0 Then
                ' NextInt(0, Length) yields 0 to Length - 1, always a valid index.
                result(Consts.Rng.NextInt(0, result.Length)) += total
            End If
        End If
        Return result
    End Function
#End Region
#Region "Number Bases"
#Region "Binary <-> Decimal"
    ''' <summary>
    ''' Converts a hexadecimal <see cref="String"/> to a <see cref="Byte"/> array.
    ''' </summary>
    ''' <param name="hexText">The <see cref="String"/> of hexadecimal digits to convert.</param>
    ''' <returns>A <see cref="Byte"/> array holding one byte for each pair of digits.</returns>
    Friend Function HexToBytes(ByVal hexText As String) As Byte()
        ' Nothing or empty text gives an empty array.
        If String.IsNullOrEmpty(hexText) Then Return New Byte(-1) {}
        Dim length As Integer = hexText.Length
        ' The expression is length mod 2, so odd-length text throws.
        If length - (length >> 1 << 1) <> 0 Then Throw New Exception(VDownloader.RuntimeStrings.GetString(26867))
        Dim chars() As Char = hexText.ToCharArray()
        Dim bytes((length >> 1) - 1) As Byte
        For index As Integer = 0 To bytes.Length - 1
            Dim charIndex As Integer = index << 1
            Dim high As Integer = AscW(chars(charIndex))
            Dim low As Integer = AscW(chars(charIndex + 1))
            ' Subtracts 48 from '0' to '9', 55 from 'A' to 'F' and 87 from 'a' to 'f'. Nothing
            ' checks for other characters. "1f" gives 1 * 16 + 15 = 31.
            high -= If(high < 58, 48, If(high < 97, 55, 87))
            low -= If(low < 58, 48, If(low < 97, 55, 87))
            high <<= 4
            bytes(index) = CByte((high + low) And &HFF)
        Next index
        Return bytes
    End Function
#End Region
#Region "Custom"
    ''' <summary>
    ''' Converts a number from one base to another.
    ''' </summary>
    ''' <param name="number">The number to convert.</param>
    ''' <param name="fromBase">The base of the input number.</param>
    ''' <param name="toBase">The base of the output number.</param>
    ''' <param name="upperCase">If set to <see langword="True"/>, letters will be output in uppercase.</param>
    ''' <param name="totalWidth">The length of the output string.</param>
    ''' <param name="padChar">The char to left pad the output with.</param>
    ''' <returns>The number in the new base, padded to <paramref name="totalWidth"/> length.</returns>
    Friend Function ConvertAnyBase(ByVal number As String, ByVal fromBase As Integer, ByVal toBase As Integer, Optional ByVal upperCase As Boolean = True, Optional ByVal totalWidth As Byte = 1, Optional ByVal padChar As Char = "0"c) As String
        ' Arbitrary-length conversion. digits and powers hold numbers in toBase, least significant
        ' slot first. powers starts at 1 and is multiplied by fromBase after each input digit, and
        ' each digit is added to digits times the current power.
        Dim chars As Char() = number.ToCharArray()
        Dim charCount As Integer = chars.Length
        Dim ratio As Double
        If toBase >= fromBase Then
            ratio = Math.Log(toBase) / Math.Log(fromBase)
        Else
            ratio = Math.Log(fromBase) / Math.Log(toBase)
        End If
        ' Estimated output length plus spare slots, so carries stay inside the arrays.
        Dim size As Integer = CInt(charCount * ratio) + 1
        Dim powers As Integer() = New Integer(size + 1) {}
        Dim digits As Integer() = New Integer(size + 1) {}
        powers(0) = 1
        For position As Integer = 1 To charCount
            Dim digit As Integer = 0
            ' Reads from the rightmost character. Letters of either case map A to 10. Other
            ' characters count as 0, and digits are not checked against fromBase.
            Dim code As Integer = AscW(chars(charCount - position))
            If code > 47 AndAlso code < 58 Then
                digit = code - 48
            ElseIf code > 64 AndAlso code < 91 Then
                digit = code - 55
            ElseIf code > 96 AndAlso code < 123 Then
                digit = code - 87
            End If
            ' After this many input digits, only slots up to lastIndex can be non-zero.
            Dim lastIndex As Integer = CInt(position * ratio) + 1
            Dim sum As Integer = 0
            Dim power As Integer = 0
            Dim sumCarry As Integer = 0
            Dim powerCarry As Integer = 0
            For index As Integer = 0 To lastIndex
                power = powers(index)
                sum = digits(index) + power * digit + sumCarry
                If sum > 0 Then
                    sumCarry = sum \ toBase
                    digits(index) = sum - sumCarry * toBase
                End If
                power *= fromBase
                power += powerCarry
                If power <> 0 Then
                    powerCarry = power \ toBase
                    powers(index) = power - powerCarry * toBase
                End If
            Next index
        Next position
        Dim builder As New Text.StringBuilder()
        Dim symbols As Char()
        If upperCase Then
            ' toBase must not exceed the length of the symbol table.
            symbols = Consts.DigitsUpperLetters.ToCharArray()
        Else
            symbols = Consts.DigitsLowerLetters.ToCharArray()
        End If
        ' Skips leading zeros, so "0" builds an empty string that the default totalWidth of 1 pads
        ' to "0". "ff" from 16 to 10 gives "255".
        Dim started As Boolean = False
        For index As Integer = digits.Length - 1 To 0 Step -1
            If Not started AndAlso digits(index) <> 0 Then started = True
            If started Then builder.Append(symbols(digits(index)))
        Next index
        Dim result As String = builder.ToString()
        ' Pads only shorter results and never truncates.
        If totalWidth > result.Length Then result = result.PadLeft(totalWidth, padChar)
        Return result
    End Function
    ''' <summary>
    ''' Converts a number from Decimal to another base.
    ''' </summary>
    ''' <param name="number">The number to convert. Its base is 10.</param>
    ''' <param name="toBase">The base to convert <paramref name="number"/> to.</param>
    ''' <param name="upperCase">If set to <see langword="True"/>, letters will be output in uppercase.</param>
    ''' <param name="totalWidth">The length of the output string.</param>
    ''' <param name="padChar">The char to left pad the output with.</param>
    ''' <returns>The number in its new base, padded to <paramref name="totalWidth"/> length.</returns>
    <IL()> Friend Function LongToText(ByVal number As Long, ByVal toBase As Byte, Optional ByVal upperCase As Boolean = True, Optional ByVal totalWidth As Byte = 1, Optional ByVal padChar As Char = "0"c) As String
        Dim result As String
        ' upperCase matters only for base 16. Convert writes negative values in two's complement
        ' for bases 2, 8 and 16.
        If toBase = 10 Then
            result = number.ToString()
        Else
            Select Case toBase
                Case 2, 8, 16
                    result = Convert.ToString(number, toBase)
                    If toBase = 16 AndAlso upperCase Then
                        result = result.ToUpper()
                    End If
                Case Else
                    Dim builder As New Text.StringBuilder()
                    Dim symbols() As Char
                    If upperCase Then
                        symbols = Consts.DigitsUpperLetters.ToCharArray()
                    Else
                        symbols = Consts.DigitsLowerLetters.ToCharArray()
                    End If
                    ' Zero skips the loop and relies on padding for its digit. 255 in base 36 is 7
                    ' * 36 + 3, giving "73", and -255 gives "-73".
                    Dim negative As Boolean = number < 0L
                    Do While number <> 0L
                        Dim quotient As Long = number \ toBase
                        builder.Append(symbols(CInt(Math.Abs(number - quotient * toBase))))
                        number \= toBase
                    Loop
                    If negative Then builder.Append("-"c)
                    Dim reversed(builder.Length - 1) As Char
                    builder.CopyTo(0, reversed, 0, builder.Length)
                    Array.Reverse(reversed)
                    builder = Nothing
                    result = New String(reversed)
            End Select
        End If
        If totalWidth > result.Length Then result = result.PadLeft(totalWidth, padChar)
        Return result
    End Function
    ''' <summary>
    ''' Converts a number from another base to Decimal.
    ''' </summary>
    ''' <param name="number">The number to convert. Its base is <paramref name="fromBase"/>.</param>
    ''' <param name="fromBase">The base of <paramref name="number"/>.</param>
    Friend Function TextToLong(ByVal number As String, ByVal fromBase As Byte) As Long
        ' Bases 2, 8 and 16 use Convert's own parsing, and base 10 uses CLng.
        Select Case fromBase
            Case 2, 8, 16
                Return Convert.ToInt64(number, fromBase)
        End Select
        If fromBase = 10 Then Return CLng(number)
        Dim result As Long = 0L
        Dim multiplier As Long = 1L
        Dim chars() As Char = number.ToCharArray()
        ' The rightmost character is least significant, so "73" in base 36 is 3 + 7 * 36 = 255.
        For index As Integer = chars.Length - 1 To 0 Step -1
            Dim digit As Integer = -1
            Dim code As Integer = AscW(chars(index))
            If code > 47 AndAlso code < 58 Then
                digit = code - 48
            ElseIf code > 64 AndAlso code < 91 Then
                digit = code - 55
            ElseIf code > 96 AndAlso code < 123 Then
                digit = code - 87
            End If
            If digit < 0 Then Throw New FormatException()
            result += digit * multiplier
            multiplier *= fromBase
        Next index
        Return result
    End Function
    ''' <summary>
    ''' Converts a number between Binary, Octal, Decimal and Hexadecimal.
    ''' </summary>
    ''' <param name="number">The number to convert. Its base is <paramref name="fromBase"/>.</param>
    ''' <param name="fromBase">The base of <paramref name="number"/>. Possible values: 2, 8, 10 and 16.</param>
    ''' <param name="toBase">The base to convert <paramref name="number"/>. Possible values: 2, 8, 10 and 16.</param>
    ''' <param name="upperCase">If set to <see langword="True"/>, letters will be output in uppercase.</param>
    ''' <param name="totalWidth">The length of the output string.</param>
    ''' <param name="padChar">The char to left pad the output with.</param>
    ''' <returns>The number in the new base, padded to <paramref name="totalWidth"/> length.</returns>
    Friend Function ConvertCommonBase(ByVal number As String, ByVal fromBase As Byte, ByVal toBase As Byte, ByVal upperCase As Boolean, Optional ByVal totalWidth As Byte = 1, Optional ByVal padChar As Char = "0"c) As String
        ' With equal bases the text is only uppercased and padded, never parsed or checked.
        If fromBase = toBase Then
            If upperCase Then number = number.ToUpper()
            If totalWidth > number.Length Then number = number.PadLeft(totalWidth, padChar)
            Return number
        End If
        Dim value As Long
        ' Goes through a Long, so the value must fit Long.
        If fromBase = 10 Then value = CLng(number) Else value = TextToLong(number, fromBase)
        If toBase = 10 Then
            ' Pads only shorter results and never truncates.
            Return value.ToString().PadLeft(totalWidth, padChar)
        Else
            Return LongToText(value, toBase, upperCase, totalWidth, padChar)
        End If
    End Function
#End Region
#End Region
End Module
End Namespace
