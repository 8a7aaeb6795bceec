Imports System.Runtime.CompilerServices

Namespace VDownloader
''' <summary>
''' Module-level settings that the rest of the program reads; the string fields are pulled from the
''' RuntimeStrings table when the module first initializes, so that table's resource must be
''' readable by then.
''' </summary>
Friend Module ApplicationInterface

    Friend StartupCallback As StartupCallbackHandler
    Friend PreStartupCallback As PreStartupCallbackHandler

    Friend Const FeatureFlag As Boolean = True

    Friend Const ProductCode As Integer = 10
    Friend SilentMode As Boolean = False
    Friend Edition As ProductEdition = ProductEdition.Undefined

    Friend ProductSuffix As String = RuntimeStrings.GetString(3774)
    ''' <summary>
    ''' Module fields initialize in declaration order, so ProductSuffix is already set when it is
    ''' appended here.
    ''' </summary>
    Friend ProductId As String = RuntimeStrings.GetString(3777) & ProductSuffix
    Friend ExtraInfo As String = String.Empty
    Friend ProductData As String = RuntimeStrings.GetString(3943)
    Friend StartupDataPath As String = System.Windows.Forms.Application.StartupPath & RuntimeStrings.GetString(5455)

    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Friend Function GetProductTitle(Optional ByVal includePrefix As Boolean = True, _
                      Optional ByVal appendYears As Boolean = True, _
                      Optional ByVal appendVersion As Boolean = True) _
        As String

        Return "" _
            & (If(includePrefix, RuntimeStrings.GetString(3748), String.Empty)) _
            & System.Windows.Forms.Application.ProductName _
            & (If(appendVersion, RuntimeStrings.GetString(3771) & My.Application.Info.Version.ToString(2), _
                                      String.Empty))
    End Function

    Friend Delegate Sub StartupCallbackHandler()

    Friend Delegate Sub PreStartupCallbackHandler()

    ''' <summary>
    ''' Only Undefined, which is the starting value of Edition, and Standard carry distinct names.
    ''' </summary>
    Friend Enum ProductEdition As Integer
        Undefined = 0
        Standard = 1
        Unused1 = 2
        Unused2 = 3
        Unused3 = 4
        Unused4 = 5
        Unused5 = 6
        Unused6 = 7
        Unused7 = 8
        Unused8 = 9
    End Enum

End Module
End Namespace
