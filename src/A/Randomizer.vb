' Produces pseudo-random integers, doubles, bytes and booleans with a xorshift generator whose
' 128-bit state is split over four Integer fields. Every method advances that state by the same
' shift-and-xor step and reads its output from the new stateW, so all calls on one instance draw
' from a single sequence. Reseed sets the state from a seed plus either fixed constants or clock
' and working-set values.
Namespace A
Friend NotInheritable Class Randomizer

    ''' <summary>
    ''' Equals 1 / 2^31, so a 31-bit nonnegative value times it lies in [0, 1).
    ''' </summary>
    Private Const IntToUnit As Double = 4.656612873077393E-10
    Private Const SeedY As Integer = 842502087
    Private Const SeedZ As Integer = 1579807591
    Private Const SeedW As Integer = 13

    Private stateX As Integer
    Private stateY As Integer
    Private stateZ As Integer
    Private stateW As Integer
    ''' <summary>
    ''' NextBool keeps one drawn word here and walks boolMask from the top bit down, and a mask of 1
    ''' means the buffer is spent.
    ''' </summary>
    Private boolBuffer As Integer
    Private boolMask As Integer = 1

    Friend Sub New()
        ' stateX comes from an Integer static property found by reflection, and the other words
        ' are set as in Reseed.
        Me.Reseed(ReflectionHelper.GetStaticProperty(Of Integer)(VDownloader.RuntimeStrings.GetString(26811), VDownloader.RuntimeStrings.GetString(26830), Nothing, Nothing, 2), False)
    End Sub
    Friend Sub New(ByVal seed As Integer, Optional ByVal fixedSeed As Boolean = False)
        Me.Reseed(seed, fixedSeed)
    End Sub
    Friend Sub Reseed(ByVal seed As Integer, Optional ByVal fixedSeed As Boolean = False)
        stateX = seed
        ' With fixedSeed all four state words depend only on seed, so reseeding with the same
        ' value restarts the same sequence of steps.
        If fixedSeed Then
            stateY = SeedY
            stateZ = SeedZ
        Else
            ' stateY takes bytes 2 to 5 of the tick count and stateZ the first four bytes of the
            ' working-set size. NextBool's buffer is not cleared by Reseed.
            stateY = BitConverter.ToInt32(BitConverter.GetBytes(DateTime.UtcNow.Ticks), 2)
            stateZ = BitConverter.ToInt32(BitConverter.GetBytes(Environment.WorkingSet), 0)
        End If
        stateW = SeedW
    End Sub
    Friend Function NextInt() As Integer
        Dim temp As Integer = stateX Xor stateX << 11
        stateX = stateY
        stateY = stateZ
        stateZ = stateW
        stateW = stateW Xor stateW >> 19 Xor (temp Xor temp >> 8)
        ' The sign bit is masked off and Integer.MaxValue is discarded by drawing again, so values
        ' run from 0 to Integer.MaxValue - 1.
        NextInt = (stateW And Integer.MaxValue)
        If NextInt = Integer.MaxValue Then Return Me.NextInt()
    End Function
    Friend Function NextInt(ByVal maxValue As Integer) As Integer
        If maxValue < 0 Then Throw New ArgumentOutOfRangeException(VDownloader.RuntimeStrings.GetString(26682), maxValue, VDownloader.RuntimeStrings.GetString(26703))
        Dim temp As Integer = stateX Xor stateX << 11
        stateX = stateY
        stateY = stateZ
        stateZ = stateW
        stateW = stateW Xor stateW >> 19 Xor (temp Xor temp >> 8)
        ' The state still advances before maxValue 0 or 1 returns 0, so these calls use up a step
        ' like any other.
        If maxValue < 2 Then Return 0
        ' Scales [0, 1) by maxValue and truncates, so maxValue 10 gives results from 0 to 9, each
        ' equally likely.
        Return CInt(Int(IntToUnit * (Integer.MaxValue And stateW) * maxValue))
    End Function
    Friend Function NextInt(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        If minValue > maxValue Then Throw New ArgumentOutOfRangeException(VDownloader.RuntimeStrings.GetString(26682), maxValue, VDownloader.RuntimeStrings.GetString(26748))
        Dim temp As Integer = stateX Xor stateX << 11
        stateX = stateY
        stateY = stateZ
        stateZ = stateW
        stateW = stateW Xor stateW >> 19 Xor (temp Xor temp >> 8)
        ' For minValue 5 and maxValue 10, range is 5 and results run from 5 to 9, each equally
        ' likely. When maxValue - minValue is 1 or less, minValue is returned.
        Dim range As Integer = maxValue - minValue
        If range < 1 Then Return minValue
        Return minValue + CInt(Int(IntToUnit * (Integer.MaxValue And stateW) * range))
    End Function
    Friend Function Rand() As Double
        Dim temp As Integer = stateX Xor stateX << 11
        stateX = stateY
        stateY = stateZ
        stateZ = stateW
        stateW = stateW Xor stateW >> 19 Xor (temp Xor temp >> 8)
        Return (IntToUnit * (Integer.MaxValue And stateW))
    End Function
    Friend Sub NextBytes(ByVal buffer() As Byte)
        Dim x As Integer = stateX
        Dim y As Integer = stateY
        Dim z As Integer = stateZ
        Dim w As Integer = stateW
        Dim index As Integer = 0
        Dim lastStart As Integer = buffer.Length - 3
        ' Each step fills four bytes, low byte first. For a 10-byte buffer lastStart is 7, so two
        ' steps write bytes 0 to 7 and a third step supplies bytes 8 and 9, dropping its other two
        ' bytes. An empty buffer leaves the state unchanged.
        Do While index < lastStart
            Dim temp As Integer = x Xor x << 11
            x = y
            y = z
            z = w
            w = w Xor w >> 19 Xor (temp Xor temp >> 8)
            buffer(index) = CByte(w And &HFF)
            index += 1
            buffer(index) = CByte((w >> 8) And &HFF)
            index += 1
            buffer(index) = CByte((w >> 16) And &HFF)
            index += 1
            buffer(index) = CByte((w >> 24) And &HFF)
            index += 1
        Loop
        If index < buffer.Length Then
            Dim temp As Integer = x Xor x << 11
            x = y
            y = z
            z = w
            w = w Xor w >> 19 Xor (temp Xor temp >> 8)
            buffer(index) = CByte(w And &HFF)
            index += 1
            If index < buffer.Length Then
                buffer(index) = CByte((w >> 8) And &HFF)
                index += 1
                If index < buffer.Length Then
                    buffer(index) = CByte((w >> 16) And &HFF)
                    index += 1
                    If index < buffer.Length Then buffer(index) = CByte((w >> 24) And &HFF)
                End If
            End If
        End If
        ' The local copies are written back, leaving the instance as if one step ran per four
        ' bytes or partial group.
        stateX = x
        stateY = y
        stateZ = z
        stateW = w
    End Sub
    Friend Function NextUInt() As UInteger
        Dim temp As Integer = stateX Xor stateX << 11
        stateX = stateY
        stateY = stateZ
        stateZ = stateW
        stateW = stateW Xor stateW >> 19 Xor (temp Xor temp >> 8)
        ' stateW is widened to Long with its sign and masked to 32 bits, so -1 becomes 4294967295.
        Return CUInt(stateW And &HFFFFFFFFL)
    End Function
    Friend Function NextIntInclusive() As Integer
        Dim temp As Integer = stateX Xor stateX << 11
        stateX = stateY
        stateY = stateZ
        stateZ = stateW
        stateW = stateW Xor stateW >> 19 Xor (temp Xor temp >> 8)
        ' Unlike NextInt(), this can return Integer.MaxValue.
        Return Integer.MaxValue And stateW
    End Function
    Friend Function NextBool() As Boolean
        If boolMask = 1 Then
            Dim temp As Integer = stateX Xor stateX << 11
            stateX = stateY
            stateY = stateZ
            stateZ = stateW
            stateW = stateW Xor stateW >> 19 Xor (temp Xor temp >> 8)
            boolBuffer = stateW
            ' The first bit used is the sign bit. Each later call shifts the mask right and clears
            ' the sign extension, through 0x40000000 down to 1, so 32 calls share one step. True
            ' means the selected bit is 0.
            boolMask = Integer.MinValue
        Else
            boolMask = (boolMask >> 1) And Integer.MaxValue
        End If
        Return (boolBuffer And boolMask) = 0
    End Function
End Class
End Namespace
