Imports System.Text

Namespace A
    ''' <summary>
    ''' Helper for advanced operations with arrays (type-safe)
    ''' </summary>
    ''' <remarks></remarks>
    Friend Module ArrayHelper

        ''' <summary>
        ''' Reverse order of items in specified part of source array
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="src"></param>
        ''' <param name="start">Starting position in src array</param>
        ''' <param name="len">Length of part for reversing</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ReverseRange(Of T)(ByVal src As T(), Optional ByVal start As Integer = 0, _
                                           Optional ByVal len As Integer = 0) As T()
            ' Check for valid param
            If src Is Nothing OrElse src.Length = 0 OrElse start >= src.Length Then Return src
            ' When len is 0 or longer than the remaining tail, the reverse runs to the end. For
            ' example, with length 10, start 3 and len 0, items 3-9 are reversed. The array is
            ' changed in place and the same instance is returned.
            Dim rlen As Integer = src.Length - start
            If len > 0 AndAlso len < rlen Then rlen = len

            Array.Reverse(src, start, rlen)

            Return src
        End Function

        ''' <summary>
        ''' Performs bytewise XOR of two arrays and returns a new array of the shorter length
        ''' </summary>
        ''' <param name="baseArr"></param>
        ''' <param name="outro"></param>
        ''' <returns></returns>
        Friend Function XorBytes(ByVal baseArr As Byte(), _
                                 ByVal outro As Byte()) As Byte()
            ' Check for valid param
            If baseArr Is Nothing OrElse baseArr.Length = 0 OrElse _
                outro Is Nothing OrElse outro.Length = 0 Then Return baseArr


            ' Set operation length
            Dim len As Integer = baseArr.Length

            ' When either input is Nothing or empty, the first array itself is returned and no new
            ' array is made. Otherwise the result has the shorter length; for example, lengths 5
            ' and 3 give 3 bytes.
            If len > outro.Length Then len = outro.Length
            ' After this line len is the upper bound of the result, not its length.
            len -= 1
            Dim res(len) As Byte

            For i As Integer = 0 To len
                res(i) = baseArr(i) Xor outro(i)

            Next

            Return res
        End Function

        ''' <summary>
        ''' Performs bytewise XOR transformation and return resulting instance (modifies source!)
        ''' </summary>
        ''' <param name="baseArr"></param>
        ''' <param name="b"></param>
        ''' <returns></returns>
        Friend Function XorBytes(ByVal baseArr As Byte(), ByVal b As Byte) As Byte()
            ' Check for valid param
            If baseArr Is Nothing OrElse baseArr.Length = 0 Then Return baseArr
            ' The source is changed in place. XOR with the same byte a second time restores the
            ' original; for example, 90 Xor 255 = 165, and 165 Xor 255 = 90.
            For i As Integer = 0 To baseArr.Length - 1
                baseArr(i) = baseArr(i) Xor b
            Next
            Return baseArr
        End Function

        ''' <summary>
        ''' The XOR is done on a copy so the source is left as it is. An empty or Nothing input is
        ''' returned as the same reference.
        ''' </summary>
        Friend Function XorCopy(ByVal baseArr As Byte(), ByVal b As Byte) As Byte()
            ' Check for valid param
            If baseArr Is Nothing OrElse baseArr.Length = 0 Then Return baseArr
            Dim res(baseArr.Length - 1) As Byte
            Buffer.BlockCopy(baseArr, 0, res, 0, baseArr.Length)
            XorBytes(res, b)
            Return res
        End Function

        Friend Function ArrayToString(Of T)(ByVal src As T(), Optional ByVal start As Integer = 0, _
                                            Optional ByVal len As Integer = 0, _
                                            Optional ByVal Dlmtr As String = ", ") As String
            ' Check for valid param
            If src Is Nothing OrElse src.Length = 0 OrElse start > src.Length - 1 Then Return String.Empty
            Dim rstart As Integer = start
            ' len 0 means up to the end, and any longer range is clipped to the last item. For
            ' example, with 5 items, start 1 and len 2, items 1 and 2 are joined.
            Dim rlen As Integer = src.Length - 1
            If len <> 0 Then rlen = start + len - 1
            If rlen > src.Length - 1 Then rlen = src.Length - 1
            Dim s As New StringBuilder
            For i As Integer = rstart To rlen
                ' An element that is Nothing throws here.
                s.Append(src(i).ToString)
                If i < rlen Then s.Append(Dlmtr)
            Next

            Return s.ToString
        End Function


        ''' <summary>
        ''' Gets the section of array (implemetation for faulty GetRange method)
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="tSrc">Source array of type T</param>
        ''' <param name="Start">The zero-based starting index of the array (use 0 for the beginning of array)</param>
        ''' <param name="Length">Number of elements to be copied to the new array</param>
        ''' <returns></returns>
        ''' <remarks>Includes checks for invalid params</remarks>
        Friend Function SubArray(Of T)(ByVal tSrc As T(), ByVal Start As Integer, _
                                       ByVal Length As Integer) As T()
            ' Check for valid param
            If tSrc Is Nothing OrElse tSrc.Length = 0 OrElse _
                Length < 1 OrElse Start >= tSrc.Length Then Return New T() {}

            ' The copy is clipped to the items available; for example, length 10, Start 7 and
            ' Length 5 give 3 items. Invalid input gives an empty array, never Nothing.
            Dim vLength As Integer = Math.Min(Length, tSrc.Length - Start)
            Dim tDst(vLength - 1) As T
            Array.Copy(tSrc, Start, tDst, 0, vLength)

            Return tDst
        End Function

        ''' <summary>
        ''' Returns a new array holding the items of both arrays
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="first"></param>
        ''' <param name="second"></param>
        ''' <returns></returns>
        ''' <remarks>When one of the arrays is empty the other one is returned</remarks>
        Friend Function ConcatArrays(Of T)(ByVal first As T(), ByVal second As T()) As T()
            ' When one side is empty, the other array itself is returned and not a copy, so later
            ' changes to the result also change that input.
            If first Is Nothing OrElse first.Length = 0 Then Return second
            If second Is Nothing OrElse second.Length = 0 Then Return first
            Dim res(first.Length + second.Length - 1) As T
            Array.Copy(first, 0, res, 0, first.Length)
            Array.Copy(second, 0, res, first.Length, second.Length)
            Return res
        End Function

        ''' <summary>
        ''' Returns a copy of the array without any occurence of item
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="src"></param>
        ''' <param name="item"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function RemoveAll(Of T As IEquatable(Of T))(ByVal src As T(), ByVal item As T) As T()
            If src Is Nothing OrElse src.Length = 0 Then Return src
            If src.Length = 1 AndAlso src(0).Equals(item) Then Return New T() {}
            Dim res(src.Length - 1) As T
            Dim removed As Integer
            Dim pos As Integer = 0
            removed = 0
            Do
                Dim found As Integer = Array.IndexOf(src, item, pos)
                If found > -1 Then
                    ' Copy the part before the found item
                    If found > pos Then Array.Copy(src, pos, res, pos - removed, found - pos)
                    pos = found + 1
                    removed += 1
                Else
                    ' Copy the tail
                    Array.Copy(src, pos, res, pos - removed, src.Length - pos)
                    Exit Do
                End If
            Loop
            ' The result is always a new array, even when nothing was removed.
            ReDim Preserve res(src.Length - removed - 1)
            Return res
        End Function

#Region "IndexOf"
        ''' <summary>
        ''' Gets the number of instances of OBJ in source array
        ''' </summary>
        ''' <typeparam name="T">Type of elements in the array to search</typeparam>
        ''' <param name="tSrc">Source array of type T</param>
        ''' <param name="Obj">Object to get the count</param>
        ''' <param name="Start">The zero-based starting index of the array (use 0 for the beginning of array)</param>
        ''' <param name="Length">The last index to be processed</param>
        ''' <returns>Returns the number of instances of OBJ</returns>
        ''' <remarks>We see Length equality of -1 as "To the end".</remarks>
        Friend Function CountOf(Of T)(ByVal tSrc As T(), _
                                      ByVal Obj As T, _
                                      Optional ByVal Start As Integer = 0, _
                                      Optional ByVal Length As Integer = -1) As Integer

            ' tSrc must not be Nothing. Length is the last index included, not a count: Start 2
            ' with Length 5 searches indices 2-5, and -1 means to the end.
            If Start > tSrc.Length - 1 Then Return 0

            Dim vCounter As Integer = 0
            Dim vCount As Integer
            Dim vLoopStart As Integer = Start - 1, _
                vLoopC As Integer = tSrc.Length - Start, _
                vLoopC2 As Integer = Length - Start + 1
            vCount = If(vLoopC > 0, vLoopC, 0)
            If Length > -1 Then vCount = If(vLoopC2 > 0, vLoopC2, 0)
            ' vEnd is exclusive and clipped to the array length.
            Dim vEnd As Integer = Math.Min(Start + vCount, tSrc.Length)

            Do
                ' We don't process each element because use in search cycles.
                vLoopStart = Array.IndexOf(tSrc, Obj, vLoopStart + 1, Math.Max(vEnd - vLoopStart - 1, 0))
                ' If we found an object, increment counter and continue search
                If vLoopStart > -1 Then vCounter += 1
            Loop While vLoopStart >= 0
            Return vCounter
        End Function

        ''' <summary>
        ''' Returns the position of the n-th occurence of obj in array, or -1 when not found
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="tSrc"></param>
        ''' <param name="Obj"></param>
        ''' <param name="ItemNumber"></param>
        ''' <param name="Start"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function NthIndexOf(Of T)(ByVal tSrc As T(), _
                                         ByVal Obj As T, _
                                         ByVal ItemNumber As Integer, _
                                         Optional ByVal Start As Integer = 0, _
                                         Optional ByVal Length As Integer = -1) As Integer

            ' Same range rule as CountOf. ItemNumber counts from 1; a value of 0 or less never
            ' matches a found item, so the result is -1.
            If Start > tSrc.Length - 1 Then Return -1
            Dim vCounter As Integer = 0
            Dim vCount As Integer
            Dim vLoopStart As Integer = Start - 1, _
                vLoopC As Integer = tSrc.Length - Start, _
                vLoopC2 As Integer = Length - Start + 1
            vCount = If(vLoopC > 0, vLoopC, 0)
            If Length > -1 Then vCount = If(vLoopC2 > 0, vLoopC2, 0)
            Dim vEnd As Integer = Math.Min(Start + vCount, tSrc.Length)

            Do
                vLoopStart = Array.IndexOf(tSrc, Obj, vLoopStart + 1, Math.Max(vEnd - vLoopStart - 1, 0))
                If vLoopStart > -1 Then vCounter += 1
                If vCounter = ItemNumber Then Return vLoopStart
            Loop While vLoopStart >= 0
            Return -1
        End Function
        ''' <summary>
        ''' Returns first occurance of obj in array up to MaxIndex
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="tSrc"></param>
        ''' <param name="Obj"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function IndexOfUpTo(Of T)(ByVal tSrc As T(), _
                                          ByVal Obj As T, _
                                          ByVal MaxIndex As Integer) As Integer
            ' Simply proof-buffered version
            If tSrc Is Nothing Then Return -1
            ' MaxIndex is inclusive and clipped to the array length; for example, MaxIndex 3
            ' searches indices 0-3.
            Return Array.IndexOf(tSrc, Obj, 0, Math.Min(MaxIndex + 1, tSrc.Length))

        End Function
        Friend Function IndexOfRange(Of T)(ByVal tSrc As T(), _
                                           ByVal Obj As T, _
                                           ByVal index As Integer, _
                                           ByVal MaxIndex As Integer) As Integer
            ' Simply proof-buffered version
            If tSrc Is Nothing OrElse index > tSrc.Length - 1 Then Return -1
            ' The range index..MaxIndex is inclusive. A MaxIndex below index gives a zero count
            ' and -1. The count is not clipped, so a MaxIndex past the last index makes
            ' Array.IndexOf throw.
            Dim MaxI As Integer = MaxIndex - index + 1
            Return Array.IndexOf(tSrc, Obj, index, If(MaxI > 0, MaxI, 0))

        End Function
#End Region
        ''' <summary>
        ''' Removes items from the array in place
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="ary"></param>
        ''' <param name="pos">Position for remove</param>
        ''' <param name="count">Number of items to remove</param>
        ''' <remarks></remarks>
        Friend Sub RemoveRange(Of T)(ByRef ary As T(), ByVal pos As Integer, ByVal count As Integer)
            ' Check for empty array
            If ary Is Nothing OrElse ary.Length = 0 OrElse pos >= ary.Length Then Exit Sub
            ' A single-item array always becomes empty, whatever pos and count are.
            If ary.Length = 1 Then ' If we need to remove the only one element, let's call Clear here
                ary = New T() {}
            Else
                Dim cnt As Integer = Math.Min(count, ary.Length - pos)
                ' We have string #4,2 (array(3 and 4))
                If pos + cnt < ary.Length Then
                    Array.Copy(ary, pos + cnt, ary, pos, ary.Length - pos - cnt)
                    ReDim Preserve ary(ary.Length - cnt - 1)

                Else ' We have to remove the tail only
                    ReDim Preserve ary(pos - 1)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Returns a copy of ary without the item at pos
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="ary"></param>
        ''' <param name="pos"></param>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function RemoveAt(Of T)(ByVal ary As T(), ByVal pos As Integer, Optional ByVal obj As T = Nothing) As T()

            ' Check for empty array
            If ary Is Nothing OrElse ary.Length = 0 Then GoTo RemoveAndClearIfArrayIsEmpty
            ' A pos past the end returns the same array and not a copy.
            If pos >= ary.Length Then Return ary
            If ary.Length = 1 Then ' If we need to remove the only one element, let's call Clear here
                GoTo RemoveAndClearIfArrayIsEmpty
            Else ' create resizable array with exact size
                Dim rslt(ary.Length - 2) As T ' Если мы удаляем первые символ, то просто копируем неперв. хвост
                If pos = 0 Then
                    ' Copy from second to end of array (cnt - 0) because of 
                    ' We have to remove the first char of string 
                    ' (other chars will be copied with an offset of -1 by position)
                    Array.Copy(ary, 1, rslt, 0, ary.Length - 1)
                Else
                    Array.Copy(ary, 0, rslt, 0, pos)
                    If pos < ary.Length - 1 Then Array.Copy(ary, pos + 1, rslt, pos, ary.Length - 1 - pos)
                End If
                If rslt.Length = 0 Then
                    GoTo RemoveAndClearIfArrayIsEmpty
                Else
                    Return rslt
                End If
            End If
RemoveAndClearIfArrayIsEmpty:
            ' The result here is empty when obj is omitted (or is its type's default value), else a
            ' one-item array holding obj.
            If EqualityComparer(Of T).Default.Equals(obj, Nothing) Then Return New T() {}
            Dim vRE2(0) As T
            vRE2(0) = obj
            Return vRE2

        End Function

        ''' <summary>
        ''' Appends items of ary2 (at most pos items when pos is positive) to ary, 
        ''' or expands ary by pos items when ary2 is empty
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="ary"></param>
        ''' <param name="ary2"></param>
        ''' <param name="pos"></param>
        ''' <remarks></remarks>
        Friend Sub AppendItems(Of T)(ByRef ary As T(), _
                                     ByRef ary2 As T(), _
                                     Optional ByVal pos As Integer = 0)

            ' A Nothing ary stays Nothing. It is not created.
            If ary Is Nothing Then Exit Sub
            If ary2 IsNot Nothing AndAlso ary2.Length > 0 Then
                ' A positive pos caps how many items are taken from ary2; for example, 5 items
                ' with pos 3 appends only the first 3.
                Dim c As Integer = If(pos < 1, ary2.Length, Math.Min(ary2.Length, pos))
                Dim ol As Integer = ary.Length
                ReDim Preserve ary(ary.Length + c - 1)
                Array.Copy(ary2, 0, ary, ol, c)
            ElseIf pos > 0 Then
                ' With no items to append, ary grows by pos default-valued items.
                ReDim Preserve ary(ary.Length + pos - 1)
            End If
        End Sub

        ''' <summary>
        ''' ary must not be Nothing. When ary is empty it becomes a copy of ary2 and pos is ignored.
        ''' When ary2 has items, count is ignored. pos must lie from 0 to ary.Length.
        ''' </summary>
        Friend Sub InsertItems(Of T)(ByRef ary As T(), _
                                     ByRef ary2 As T(), _
                                     ByVal pos As Integer, _
                                     Optional ByVal count As Integer = 0)
            ' If Array is empty and we have 
            If ary.Length = 0 Then
                ' In case we have not to copy anything in empty array
                If ary2 Is Nothing OrElse ary2.Length = 0 Then
                    ' In this case we expand to size of count
                    If count > 0 Then ReDim ary(count - 1)
                Else
                    ReDim ary(ary2.Length - 1)
                    Array.Copy(ary2, ary, ary2.Length)
                End If
            Else
                Dim tcount As Integer = 0
                If ary2 Is Nothing OrElse ary2.Length = 0 Then
                    ' In this case we expand to size of count
                    If count > 0 Then tcount = count
                Else
                    tcount += ary2.Length
                End If
                If tcount > 0 Then
                    Dim ol As Integer = ary.Length
                    ReDim Preserve ary(ary.Length - 1 + tcount)
                    ' The tail moves right before ary2 is copied in; Array.Copy handles the
                    ' overlap correctly. For example, [a,b,c] with ary2 [x,y] at pos 1 gives
                    ' [a,x,y,b,c]. With only count given, the gap keeps the old values: [a,b,c]
                    ' with count 2 at pos 1 gives [a,b,c,b,c].
                    Array.Copy(ary, pos, ary, pos + tcount, ol - pos)
                    If ary2 IsNot Nothing AndAlso ary2.Length > 0 Then
                        Array.Copy(ary2, 0, ary, pos, ary2.Length)
                    End If
                End If ' End main IF body
            End If

        End Sub
#Region "Compression"
        ''' <summary>
        ''' Removes doublets in array
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="ary"></param>
        ''' <remarks></remarks>
        Friend Sub CompressInPlace(Of T)(ByRef ary As T())
            ' Keeps the first occurrence of each value in its original order; for example,
            ' [3,1,3,2,1] becomes [3,1,2]. Each item is searched for in the kept prefix, so the
            ' time grows with the square of the length.
            If ary Is Nothing OrElse ary.Length < 2 Then Exit Sub

            Dim CP As Integer = 1 ' положение текущее счтетчика
            Dim cO As Integer = 1 ' положение исходного счетчика
            Dim currentCh As T
            While cO <> ary.Length
                currentCh = ary(cO)
                ' Попробуем найти предыдущее включение такого символа в цепочку
                If Array.IndexOf(ary, currentCh, 0, CP) = -1 Then
                    ' Если предыдущее вхождение не найдено - значит его нет, 
                    ' а значит мы можем внести его в конец уплотняемой строки
                    ary(CP) = currentCh
                    CP += 1
                End If
                cO += 1
            End While
            ReDim Preserve ary(CP - 1)
        End Sub

        ''' <summary>
        ''' Although ary is passed ByVal, the loop rewrites the leading items of the caller's array.
        ''' </summary>
        Friend Function Compress(Of T)(ByVal ary As T()) As T()

            If ary Is Nothing OrElse ary.Length < 2 Then Return ary

            Dim CP As Integer = 1 ' положение текущее счтетчика
            Dim cO As Integer = 1 ' положение исходного счетчика
            Dim currentCh As T
            While cO <> ary.Length
                currentCh = ary(cO)
                ' Попробуем найти предыдущее включение такого символа в цепочку
                If Array.IndexOf(ary, currentCh, 0, CP) = -1 Then
                    ' Если предыдущее вхождение не найдено - значит его нет, 
                    ' а значит мы можем внести его в конец уплотняемой строки
                    ary(CP) = currentCh
                    CP += 1
                End If
                cO += 1
            End While
            ReDim Preserve ary(CP - 1)
            Return ary
        End Function
#End Region

        ''' <summary>
        ''' Returns true when all elements of list exists in sourceArr
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="sourceArr"></param>
        ''' <param name="list"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ContainsAll(Of T)(ByRef sourceArr As T(), ByRef list As T()) As Boolean
            ' A list longer than the source gives False even when all its values are present; for
            ' example, [1,1,1] against [1,2]. An empty list gives True.
            If sourceArr Is Nothing OrElse list Is Nothing OrElse list.Length > sourceArr.Length Then Return False
            For i As Integer = 0 To list.Length - 1
                If Array.IndexOf(sourceArr, list(i)) = -1 Then Return False
            Next

            Return True
        End Function


        ''' <summary>
        ''' Find pos of substring find start lookup from POS position. 
        ''' Wildcards can be used if they are defined with files, or they are processed by comparer.
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="srcArr"></param>
        ''' <param name="find"></param>
        ''' <param name="pos"></param>
        ''' <param name="forward"></param>
        ''' <param name="allowWildcards">Marks wildcard positions of find with True</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function PosOf(Of T As IEquatable(Of T))(ByVal srcArr As T(), _
                                                        ByVal find As T(), _
                                                        Optional ByVal pos As Integer = 0, _
                                                        Optional ByVal forward As Boolean = True, _
                                                        Optional ByVal allowWildcards As Boolean() = Nothing) As Integer
            ' Use some wildcars in string by Comparer ?
            Dim soWC As Boolean = Not (allowWildcards Is Nothing)
            If forward Then
                ' With return on first None
                If srcArr.Length - pos < find.Length Then Return -1 ' Fast quit when its no sense for cycles :)
                Dim il As Integer = find.Length - 1
                Dim sl As Integer = srcArr.Length - 1
                For s As Integer = pos To sl
                    For i As Integer = 0 To il
                        ' A match that would run past the end returns -1 at once, because no later
                        ' start can fit either.
                        If (s + i) <= sl Then
                            If soWC Then
                                ' A True in allowWildcards(i) matches any item at that position,
                                ' so allowWildcards must be at least as long as find.
                                If srcArr(s + i).Equals(find(i)) OrElse allowWildcards(i) Then
                                    Continue For
                                Else
                                    GoTo FNext1
                                End If
                            Else
                                If Not srcArr(s + i).Equals(find(i)) Then GoTo FNext1
                            End If
                        Else
                            Return -1
                        End If
                    Next

                    Return s
FNext1:
                Next
            Else

                ' With Return on first None
                If srcArr.Length < find.Length Then Return -1
                Dim ol1 As Integer = find.Length - 1
                Dim ol2 As Integer = 0
                For s As Integer = pos To ol2 Step -1
                    For i As Integer = 0 To ol1
                        If (s + i) < srcArr.Length Then
                            If soWC Then
                                If srcArr(s + i).Equals(find(i)) OrElse allowWildcards(i) Then
                                    Continue For
                                Else
                                    GoTo FNext2
                                End If
                            Else
                                If Not srcArr(s + i).Equals(find(i)) Then GoTo FNext2
                            End If
                        Else
                            GoTo FNext2
                        End If
                    Next

                    Return s
FNext2:
                Next
            End If

            Return -1
        End Function

        ''' <summary>
        ''' Randomize order of elements in array but keep concrete part of array unshuffled
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="tSrc">Array object (to be shuffled in-place)</param>
        ''' <param name="Length">Length of array to shuffle</param>
        ''' <param name="Offset">Starting position for shuffling of tSrc</param>
        ''' <remarks>Not actually shuffles when array length/length parameters 0</remarks>
        Friend Sub Shuffle(Of T)(ByRef tSrc As T(), _
                           Optional ByVal Length As Integer = 0, _
                           Optional ByVal Offset As Integer = 0)
            If tSrc Is Nothing OrElse tSrc.Length = 0 Then Return
            Dim tempO As Integer = Length
            If Length = 0 Then tempO = tSrc.Length
            ' We use sorting from the last portion of array and end by shuffling this counter  are Value of Length
            While tempO > Offset
                tempO -= 1
                ' Here We have maximum value - addition for 'Length', where rand number 
                ' generated in range from 0 <= value < 1 (length is positive!), truncated so that
                ' every index from Offset to tempO is equally likely
                Dim n As Integer = CInt(Int(Offset + Consts.Rng.Rand() * (tempO - Offset + 1))) ' Casting from Double
                Dim O As T = tSrc(tempO)
                tSrc(tempO) = tSrc(n)
                tSrc(n) = O
            End While
        End Sub


        ''' <summary>
        ''' Returns -1 if arrays the same, otherwise the index of the first differing element
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="src1"></param>
        ''' <param name="src2"></param>
        ''' <param name="o"></param>
        ''' <param name="equalMeansOneGreater"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function isGreaterThenOne(Of T As IEquatable(Of T))(ByRef src1 As T(), ByRef src2 As T(), ByRef o As T, _
                                                                   Optional ByVal equalMeansOneGreater As Boolean = True) As Integer
            Dim vLen As Integer = If(src1.Length < src2.Length,
                                     src1.Length,
                                     src2.Length) - 1
            ' In this branch, positions where src1 holds o count as equal whatever src2 holds
            ' there.
            If equalMeansOneGreater AndAlso Not o Is Nothing Then
                For i As Integer = 0 To vLen
                    If src1(i).Equals(o) Then Continue For
                    If Not src1(i).Equals(src2(i)) Then Return i

                Next
            Else
                For i As Integer = 0 To vLen
                    If Not src1(i).Equals(src2(i)) Then Return i
                Next
            End If

            ' both arrays equals
            If src1.Length = src2.Length Then Return -1
            ' When the arrays differ only in length, the result is the index just past the shorter
            ' one; for example, [1,2] against [1,2,3] gives 2.
            Return vLen + 1
        End Function

    End Module
End Namespace
