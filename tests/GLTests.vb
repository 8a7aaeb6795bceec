''' <summary>
''' GL: assign-and-return, delegates made by name, static properties by type name, the type cache.
''' </summary>
Public Class GLTests

    <Fact>
    Public Sub AssignmentReturnsTheValue()
        Dim target As Integer = 1
        Assert.Equal(5, GL.A(target, 5))
        Assert.Equal(5, target)
    End Sub

    <Fact>
    Public Sub DelegatesBindByNameIgnoringCase()
        Dim parse As Func(Of String, Integer) = GL.A(Of Func(Of String, Integer))(GetType(Integer), "PARSE")
        Assert.Equal(42, parse("42"))
        Dim upper As Func(Of String) = GL.A(Of Func(Of String))(CObj("abc"), "toupper")
        Assert.Equal("ABC", upper())
        Assert.Throws(Of ArgumentException)(Function() GL.A(Of Func(Of String))(CObj("abc"), "NoSuchMethod"))
    End Sub

    <Fact>
    Public Sub StaticPropertyIsReadByTypeName()
        Assert.Equal(Environment.ProcessorCount, GL.A(Of Integer)("ProcessorCount", "System.Environment"))
    End Sub

    <Fact>
    Public Sub TypeLookupsAreCachedByName()
        Assert.Same(GetType(Text.StringBuilder), GL.A("system.text.stringbuilder"))
        Assert.Same(GetType(Text.StringBuilder), GL.A("system.text.stringbuilder", "NoSuchAssembly", "0", 9))
        Assert.Null(GL.A("No.Such.Type"))
        Assert.Null(GL.A("No.Such.Type"))
    End Sub
End Class
