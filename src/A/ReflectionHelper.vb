' Provides small reflection helpers: an assign-and-return for use inside expressions, delegate
' creation by method name, and reading a public static property from a type named by string.
' ResolveType turns a name, optionally with assembly details, into a Type and caches it by the
' bare type name in a module-wide dictionary.
Namespace A
Friend Module ReflectionHelper
    Private typeCache As New Dictionary(Of String, Type)
    Friend Function Assign(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function
    Friend Function CreateDelegate(Of T)(ByVal targetType As Type, ByVal method As String) As T
        Return DirectCast(CObj([Delegate].CreateDelegate(GetType(T), targetType, method, True)), T)
    End Function
    Friend Function CreateDelegate(Of T)(ByVal target As Object, ByVal method As String) As T
        Return DirectCast(CObj([Delegate].CreateDelegate(GetType(T), target, method, True)), T)
    End Function
    Friend Function GetStaticProperty(Of T)(ByVal propertyName As String, ByVal typeName As String, Optional ByVal assemblyName As String = Nothing, Optional ByVal keyToken As String = Nothing, Optional ByVal version As Integer = 2) As T
        Dim ownerType As Type = ResolveType(typeName, assemblyName, keyToken, version)
        ' The property must be public and static, and its value is converted to T with CType.
        Return CType(ownerType.GetProperty(propertyName, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.GetProperty).GetValue(Nothing, Nothing), T)
    End Function
    Friend Function ResolveType(ByVal typeName As String, Optional ByVal assemblyName As String = Nothing, Optional ByVal keyToken As String = Nothing, Optional ByVal version As Integer = 2) As Type
        ' The cache key ignores assemblyName, keyToken and version, so the first lookup for a name
        ' decides every later one.
        If typeCache.ContainsKey(typeName) Then
            Return typeCache(typeName)
        Else
            Dim fullName As String = typeName
            Dim suffix As String
            If Not String.IsNullOrEmpty(assemblyName) Then
                suffix = String.Concat(New String() {VDownloader.RuntimeStrings.GetString(7565), assemblyName, VDownloader.RuntimeStrings.GetString(26580), version.ToString(), VDownloader.RuntimeStrings.GetString(26601), keyToken})
            Else
                suffix = String.Empty
            End If
            ' Lookup ignores case and returns Nothing instead of throwing, and that Nothing is
            ' cached too.
            Dim resolved As Type = Type.GetType(fullName & suffix, False, True)
            typeCache.Add(typeName, resolved)
            Return resolved
        End If
    End Function
End Module
End Namespace
