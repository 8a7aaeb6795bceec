Namespace A
    ''' <summary>
    ''' Holds shared text, size and byte constants together with module-level fields; unlike the
    ''' Const members, the fields can be reassigned by any code in the assembly.
    ''' </summary>
    Friend Module Consts

        ''' <summary>
        ''' These are binary multiples, each 1024 times the previous one; for example, SizeGB =
        ''' 1024^3.
        ''' </summary>
        Friend Const SizeB As Long = 1
        Friend Const SizeKB As Long = 1024
        Friend Const SizeMB As Long = 1048576
        Friend Const SizeGB As Long = 1073741824
        ''' <summary>
        ''' 1024^4 = 1099511627776 is larger than an Integer can hold, so the literal carries the L
        ''' suffix to be typed as Long.
        ''' </summary>
        Friend Const SizeTB As Long = 1099511627776L
        Friend Const LowerLetters As String = "abcdefghijklmnopqrstuvwxyz"
        Friend Const UpperLetters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        ''' <summary>
        ''' Holds both cases of the letters, so it can be used to test whether a character is a hex
        ''' digit regardless of case.
        ''' </summary>
        Friend Const HexDigits As String = "0123456789abcdefABCDEF"
        ''' <summary>
        ''' Each digit's position equals its value, so indexing by a value from 0 to 15 gives its
        ''' digit; for example, index 11 gives "B".
        ''' </summary>
        Friend Const HexDigitsUpper As String = "0123456789ABCDEF"
        Friend Const HexDigitsLower As String = "0123456789abcdef"
        ''' <summary>
        ''' Both base-36 alphabets keep the same rule: index 10 gives the letter for ten and index
        ''' 35 gives the last letter.
        ''' </summary>
        Friend Const DigitsUpperLetters As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Friend Const DigitsLowerLetters As String = "0123456789abcdefghijklmnopqrstuvwxyz"
        ''' <summary>
        ''' The 62 characters run digits, then lower case, then upper case, so index 10 is "a" and
        ''' index 36 is "A".
        ''' </summary>
        Friend Const DigitsLetters As String = "0123456789abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Friend Const Digits As String = "0123456789"
        ''' <summary>
        ''' Lower case comes first, so index 26 is "A".
        ''' </summary>
        Friend Const Letters As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Friend Const UpperLettersDigits As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Friend Const LowerLettersDigits As String = "abcdefghijklmnopqrstuvwxyz0123456789"
        ''' <summary>
        ''' This holds the same 62 characters as DigitsLetters in a different order, with upper case
        ''' first and digits last; index 0 is "A" here but "0" there, so the two cannot be swapped
        ''' where positions matter.
        ''' </summary>
        Friend Const LettersDigits As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        ''' <summary>
        ''' Two CR LF pairs, which leave one blank line between paragraphs.
        ''' </summary>
        Friend Const DoubleNewLine As String = vbCrLf & vbCrLf

        ''' <summary>
        ''' Symbol is a field rather than a constant, so it can be reassigned at run time.
        ''' </summary>
        Friend Symbol As String = ""
        ''' <summary>
        ''' Module fields are initialized in textual order, so Symbol already has its value here;
        ''' SymbolWrapped is computed only once, and reassigning Symbol later does not update it.
        ''' </summary>
        Friend SymbolWrapped As String = "" & Symbol & ""
        ''' <summary>
        ''' Each table is a separate array from its own ToCharArray call, so changing elements of
        ''' one table does not change any other.
        ''' </summary>
        Friend CharTable01 As Char() = "".ToCharArray()
        Friend CharTable02 As Char() = "".ToCharArray()
        Friend CharTable03 As Char() = "".ToCharArray()
        Friend CharTable04 As Char() = "".ToCharArray()
        Friend CharTable05 As Char() = "".ToCharArray()
        Friend CharTable06 As Char() = "".ToCharArray()
        Friend CharTable07 As Char() = "".ToCharArray()
        Friend CharTable08 As Char() = "".ToCharArray()
        Friend CharTable09 As Char() = "".ToCharArray()
        Friend CharTable10 As Char() = "".ToCharArray()
        Friend CharTable11 As Char() = "".ToCharArray()
        Friend CharTable12 As Char() = "".ToCharArray()
        Friend CharTable13 As Char() = "".ToCharArray()
        ''' <summary>
        ''' The ASCII encoding replaces every character outside ASCII with "?".
        ''' </summary>
        Friend AsciiEnc As Text.ASCIIEncoding = DirectCast(Text.Encoding.ASCII, Text.ASCIIEncoding)
        ''' <summary>
        ''' The DirectCast succeeds because Encoding.UTF8 is a UTF8Encoding instance; invalid
        ''' sequences decode to U+FFFD instead of throwing.
        ''' </summary>
        Friend Utf8Enc As Text.UTF8Encoding = DirectCast(Text.Encoding.UTF8, Text.UTF8Encoding)
        ''' <summary>
        ''' A single shared instance; Shuffle draws from it.
        ''' </summary>
        Friend Rng As New Randomizer(Environment.TickCount)
        ''' <summary>
        ''' Holds 256 entries in 16 rows of 16.
        ''' </summary>
        Friend SubstitutionTable As Byte() = New Byte() {34, 99, 237, 98, 18, 240, 252, 0, 151, 41, 100, 104, 97, 159, 44, 135, _
            214, 7, 16, 2, 23, 165, 91, 87, 30, 67, 204, 157, 134, 168, 230, 60, _
            76, 130, 29, 46, 167, 120, 137, 45, 69, 105, 201, 156, 58, 255, 88, 24, _
            122, 83, 118, 219, 42, 25, 236, 211, 3, 49, 197, 198, 6, 115, 106, 155, _
            40, 250, 176, 212, 93, 235, 10, 163, 82, 75, 215, 148, 79, 153, 128, 226, _
            166, 249, 158, 253, 127, 31, 183, 103, 112, 246, 37, 172, 217, 26, 193, 242, _
            220, 245, 177, 184, 55, 185, 17, 192, 143, 109, 56, 61, 154, 144, 199, 117, _
            63, 131, 33, 129, 175, 139, 32, 227, 125, 85, 196, 142, 209, 221, 114, 231, _
            35, 107, 248, 136, 146, 1, 161, 86, 78, 80, 4, 52, 152, 71, 68, 59, _
            113, 207, 62, 171, 254, 194, 141, 140, 66, 229, 232, 223, 206, 191, 239, 186, _
            202, 222, 13, 188, 20, 150, 28, 164, 126, 225, 181, 9, 64, 208, 8, 162, _
            70, 247, 51, 96, 57, 5, 224, 65, 238, 94, 95, 241, 187, 169, 53, 116, _
            210, 77, 15, 234, 203, 173, 133, 14, 48, 149, 19, 84, 92, 102, 89, 195, _
            121, 36, 123, 244, 73, 190, 213, 43, 111, 22, 251, 243, 216, 90, 160, 189, _
            12, 108, 124, 182, 233, 145, 110, 228, 27, 147, 101, 74, 54, 138, 205, 39, _
            72, 119, 11, 174, 180, 81, 21, 47, 50, 179, 38, 132, 218, 200, 178, 170}

    End Module
End Namespace
