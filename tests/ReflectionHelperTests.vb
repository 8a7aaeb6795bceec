''' <summary>
''' ReflectionHelper: assign-and-return, delegates made by name, static properties by type name, the type cache.
''' </summary>
Public Class ReflectionHelperTests

    <Fact>
    Public Sub AssignmentReturnsTheValue()
        Dim target As Integer = 1
        ' Assign writes through its ByRef argument and also returns the value, so it can sit
        ' inside an expression.
        Assert.Equal(5, ReflectionHelper.Assign(target, 5))
        Assert.Equal(5, target)
    End Sub

    <Fact>
    Public Sub DelegatesBindByNameIgnoringCase()
        ' Names match regardless of case, both for a static method of a type and for an instance
        ' method bound to a given object; an unknown name throws ArgumentException.
        Dim parse As Func(Of String, Integer) = ReflectionHelper.CreateDelegate(Of Func(Of String, Integer))(GetType(Integer), "PARSE")
        Assert.Equal(42, parse("42"))
        Dim upper As Func(Of String) = ReflectionHelper.CreateDelegate(Of Func(Of String))("abc", "toupper")
        Assert.Equal("ABC", upper())
        Assert.Throws(Of ArgumentException)(Function() ReflectionHelper.CreateDelegate(Of Func(Of String))("abc", "NoSuchMethod"))
    End Sub

    <Fact>
    Public Sub StaticPropertyIsReadByTypeName()
        ' The type is found from its full name given as text, and the static property is read as
        ' Integer.
        Assert.Equal(Environment.ProcessorCount, ReflectionHelper.GetStaticProperty(Of Integer)("ProcessorCount", "System.Environment"))
    End Sub

    <Fact>
    Public Sub TypeLookupsAreCachedByName()
        ' Type names match regardless of case, and the same name with assembly arguments that name
        ' no real assembly still returns the same Type; an unknown name gives Nothing on both
        ' calls rather than throwing.
        Assert.Same(GetType(Text.StringBuilder), ReflectionHelper.ResolveType("system.text.stringbuilder"))
        Assert.Same(GetType(Text.StringBuilder), ReflectionHelper.ResolveType("system.text.stringbuilder", "NoSuchAssembly", "0", 9))
        Assert.Null(ReflectionHelper.ResolveType("No.Such.Type"))
        Assert.Null(ReflectionHelper.ResolveType("No.Such.Type"))
    End Sub
End Class
