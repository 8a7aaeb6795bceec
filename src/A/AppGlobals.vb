' Holds the program's shared state and helpers in one module: the Formats list of FormatData
' records, the Downloads table keyed by integer id, tray and language settings, and the values
' used to build the shop link. FindFileSize finds the text between a record's SizeField and
' SizeFieldEnd markers in a byte buffer and passes it to ParseFileSize, which turns it into a
' number. DownloadCompleted looks up a finished download and opens its file with the shell. If
' that fails, it falls back to AskForMediaPlayer and then OpenCodecPage. Formats starts empty and
' is filled only by LoadFormatData.
Namespace A
''' <summary>
''' Members of a Module are shared, so each Friend field here is one program-wide value read and
''' written by every caller.
''' </summary>
Module AppGlobals
#Region "Global Constants"
    Public Enum DK
        A
        B
    End Enum
    Friend Const jm As Integer = 10000
#If DEBUG Then
    Friend Const jn As Integer = 60
#Else
    Friend Const jn As Integer = 60
#End If
    Friend Const D As Integer = 250
    Friend Const E As Integer = 1000
    Friend jt As WJ
#End Region
#Region "Class Variables"
    ''' <summary>
    ''' LoadFormatData fills this in a fixed order: df1, df2, df6, then df9.
    ''' </summary>
    Friend Formats As New List(Of FormatData)
    Friend jo As Boolean = False
    Friend jp As Boolean = False
    Friend jq As Integer = 0
    Friend jr As New Dictionary(Of String, Integer)
    Friend StartupPath As String = Application.StartupPath
    Friend TrayIconShown As Boolean = True
    ''' <summary>
    ''' DownloadCompleted reads entries here by id through the indexer, so an id must be added
    ''' before its completion is reported.
    ''' </summary>
    Friend Downloads As New Dictionary(Of Integer, Download)
    Friend F As Integer = 0
    Friend jw As DK = DK.A
    Friend jx As Boolean = False
    Friend jy As Decimal = 0
    Friend ka As String
    Friend jz As String = VDownloader.RuntimeStrings.GetString(8134)
    Friend kb As String
#End Region
#Region "Set UI Language"
    ''' <summary>
    ''' My.Settings.Language decides the culture: 1 uses the code LanguageDialog checks for German,
    ''' and any other value uses the other code.
    ''' </summary>
    Friend Sub SetUILanguage(ByVal language As Integer)
        If My.Settings.Language = 1 Then
            My.Application.ChangeUICulture(VDownloader.RuntimeStrings.GetString(20726))
        Else
            My.Application.ChangeUICulture(VDownloader.RuntimeStrings.GetString(20731))
        End If
    End Sub
#End Region
#Region "Load Format Data"
    ''' <summary>
    ''' Builds four FormatData records. All of them use the same SizeField runtime string and the
    ''' same two-byte SizeFieldEnd, so FindFileSize treats them alike.
    ''' </summary>
    Friend Sub LoadFormatData()
        Dim df1 As New FormatData
        With df1
            .A = VDownloader.RuntimeStrings.GetString(20736)
            .ak = DJ.A
            .ap = VDownloader.RuntimeStrings.GetString(5468)
            .al = New Byte() {13, 10, &H46, &H4C, &H56}
            ' New Boolean(4) has upper bound 4, so it holds 5 entries, one for each of the 5 bytes
            ' in al; each record keeps aq as long as its al.
            .aq = New Boolean(4) {False, False, False, False, False}
            .am = 3
            .B = New Byte() {}
            .an = EJ.A
            .SizeField = Consts.AsciiEnc.GetBytes(VDownloader.RuntimeStrings.GetString(20759))
            .SizeFieldEnd = New Byte() {13, 10}
            .SaveEnabled = My.Settings.SaveFLV
        End With

        Dim df2 As New FormatData
        With df2
            .A = VDownloader.RuntimeStrings.GetString(20792)
            .ak = DJ.A
            .ap = VDownloader.RuntimeStrings.GetString(20811)
            .al = New Byte() {13, 10, 0, 0, 0, 28, &H66, &H74, &H79, &H70, &H6D, &H70}
            .aq = New Boolean(11) {False, False, False, False, False, False, False, False, False, False, False, False}
            .am = 10
            .B = New Byte() {}
            .an = EJ.A
            .SizeField = Consts.AsciiEnc.GetBytes(VDownloader.RuntimeStrings.GetString(20759))
            .SizeFieldEnd = New Byte() {13, 10}
            ' SaveEnabled copies the setting's Boolean value when the list is built, so a later
            ' change to the setting is not seen here until the records are rebuilt.
            .SaveEnabled = My.Settings.SaveFLV
        End With

        Dim df6 As New FormatData
        With df6
            .A = VDownloader.RuntimeStrings.GetString(20818)
            .ak = DJ.A
            .ap = VDownloader.RuntimeStrings.GetString(20811)
            .al = New Byte() {13, 10, 0, 0, 0, 0, &H66, &H74, &H79, &H70}
            ' Ten entries match the ten bytes of al, and entries 2 to 5 are True exactly where al
            ' holds its four zero bytes.
            .aq = New Boolean(9) {False, False, True, True, True, True, False, False, False, False}
            .am = 8
            .B = New Byte() {}
            .an = EJ.A
            .SizeField = Consts.AsciiEnc.GetBytes(VDownloader.RuntimeStrings.GetString(20759))
            .SizeFieldEnd = New Byte() {13, 10}
            .SaveEnabled = My.Settings.SaveMOV
        End With

        Dim df9 As New FormatData
        With df9
            ' Shares A and ap with df1, but has its own al, a non-empty B, a different an, and is
            ' the only record that sets F.
            .A = VDownloader.RuntimeStrings.GetString(20736)
            .ak = DJ.A
            .ap = VDownloader.RuntimeStrings.GetString(5468)
            .al = New Byte() {13, 10, 18, 0, 3, &H4B, 0, 0, 0, 0, 0, 0, 0, 2, 0, &HA, &H6F, &H6E, &H4D, &H65, &H74, &H61, &H44, &H61, &H74, &H61}
            ' Twenty-six entries for twenty-six bytes of al, with True at indexes 2 through 12.
            .aq = New Boolean(25) {False, False, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False, False, False}
            .am = 24
            .B = New Byte() {&H46, &H4C, &H56, 1, 5, 0, 0, 0, 9, 0, 0, 0, 0}
            .an = EJ.C
            .SizeField = Consts.AsciiEnc.GetBytes(VDownloader.RuntimeStrings.GetString(20759))
            .SizeFieldEnd = New Byte() {13, 10}
            .F = Consts.AsciiEnc.GetBytes(VDownloader.RuntimeStrings.GetString(20873))
            .SaveEnabled = My.Settings.SaveFLV
        End With
        ' Formats is only appended to, so a second call adds every entry again.
        Formats.Add(df1)
        Formats.Add(df2)
        Formats.Add(df6)
        Formats.Add(df9)
    End Sub
#End Region
#Region "Find FileSize - either from String in Filedata or Postdata"
    ' Find Position and length for File Size
    Friend Function FindFileSize(ByVal data() As Byte, ByVal format As FormatData, Optional ByVal startIndex As Integer = 0, Optional ByVal fromEnd As Boolean = False) As Long

        ' A negative position means the marker was not found, which the next check turns into -1
        ' for the caller.
        Dim vStart As Integer = ArrayHelper.PosOf(Of Byte)(data, format.SizeField, startIndex, fromEnd, Nothing) '(Package , Identifier , Start position, Search from end Yes/No)

        '-- Fileinfo Field not found
        If vStart < 0 Then Return -1

        Dim index As Integer = ArrayHelper.PosOf(Of Byte)(data, format.SizeFieldEnd, vStart + 1, True, Nothing)
        ' This is the length of the digits between the end of SizeField and the start of
        ' SizeFieldEnd, e.g. vStart 100, SizeField.Length 16 and index 120 give 4 bytes from
        ' position 116.
        Dim VBytes As Integer = (index - 1) - (vStart + format.SizeField.Length) + 1
        Dim cBytes(VBytes - 1) As Byte
        ' Copies only the bytes between the two markers, leaving out both SizeField and
        ' SizeFieldEnd, so ParseFileSize sees just the number text.
        Array.Copy(data, vStart + format.SizeField.Length, cBytes, 0, VBytes) '(Source,Start Position, Destination,Target Array Start Pos, Length)

        ' The Integer from ParseFileSize widens to Long, and -1 stays reserved for a missing
        ' SizeField.
        Return ParseFileSize(cBytes)

    End Function

#End Region
#Region "Show/Hide icon in System Tray"
    Friend Sub ShowTrayIcon(ByVal showIcon As Boolean)
        ' TrayIconShown keeps the requested state, while only the context menu is attached or
        ' cleared here.
        TrayIconShown = showIcon
        If showIcon Then
            My.Forms.MainWindow.TrayIcon().ContextMenuStrip = My.Forms.MainWindow.cmsTray
        Else
            My.Forms.MainWindow.TrayIcon().ContextMenuStrip = Nothing
        End If
    End Sub
#End Region
#Region "Download Completed"
    Friend Sub DownloadCompleted(ByVal id As Integer)

        ' An id missing from Downloads throws KeyNotFoundException.
        Dim finished As Download = Downloads(id)

        If Not finished.State() = PJ.A AndAlso finished.FilePath <> "" AndAlso Not finished.fs AndAlso Not finished.I Then
            Try
                ' Any exception from the shell start is taken to mean no player is available. The
                ' lower-cased extension then picks the message.
                Process.Start(finished.FilePath)
            Catch
                AskForMediaPlayer(IO.Path.GetExtension(finished.FilePath).ToLower)
            End Try
        End If
    End Sub

    Friend Sub AskForMediaPlayer(ByVal extension As String)
        Dim dr As DialogResult
        ' Path.GetExtension keeps the leading dot, and the caller lower-cases it, so this ordinal
        ' string comparison matches only that exact form.
        If extension = VDownloader.RuntimeStrings.GetString(7843) Then
            dr = MessageBox.Show(GNLang.NoMPFLV & VDownloader.RuntimeStrings.GetString(7583) & GNLang.WantToDownloadMPFLV, GNLang.MPNotFound, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            dr = MessageBox.Show(VDownloader.RuntimeStrings.GetString(7583) & GNLang.WantToDownloadMP, GNLang.MPNotFound, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
        ' Only Yes leads to the codec page; No closes the message and does nothing more.
        If dr = DialogResult.Yes Then
            OpenCodecPage()
        End If
    End Sub

    Friend Sub OpenCodecPage()

        If My.Forms.MainWindow.WindowState <> FormWindowState.Minimized Then
            My.Forms.MainWindow.WindowState = FormWindowState.Minimized
        End If
        Process.Start(GNLang.URLCodecs)

    End Sub
#End Region
    ''' <summary>
    ''' Builds one string from runtime strings, the language code, action, F, the start count, the
    ''' product version, the target part and the product title, then passes it to
    ''' GraphicsFX.RunProcOpen.
    ''' </summary>
    Friend Sub OpenShopPage(ByVal action As String)
        Dim sB As String = VDownloader.RuntimeStrings.GetString(20731)
        Dim strTargetDir As String = VDownloader.RuntimeStrings.GetString(20908)
        ' Unless kb equals this runtime string, the target part becomes a fixed prefix followed by
        ' kb in upper case.
        If Not kb = VDownloader.RuntimeStrings.GetString(8169) Then
            strTargetDir = VDownloader.RuntimeStrings.GetString(20925) & kb.ToUpper
        End If
        ' Language 1 replaces both the language code and the target part, so kb has no effect for
        ' that language.
        If My.Settings.Language = 1 Then
            sB = VDownloader.RuntimeStrings.GetString(20726)
            strTargetDir = VDownloader.RuntimeStrings.GetString(20936)
        End If
        GraphicsFX.RunProcOpen(VDownloader.RuntimeStrings.GetString(20953) & sB & VDownloader.RuntimeStrings.GetString(21050) & action & F.ToString & VDownloader.RuntimeStrings.GetString(21061) & My.Settings.setStartCount.ToString & VDownloader.RuntimeStrings.GetString(21064) & Application.ProductVersion & strTargetDir & VDownloader.ApplicationInterface.GetProductTitle(True, True), My.Forms.MainWindow, True)
    End Sub

#Region "File Size conversion"
    ''' <summary>
    ''' Each byte becomes one character through ChrW, so digit bytes 49, 50, 51 become "123" and
    ''' return 123. CInt throws on empty or non-numeric text and on values above Integer.MaxValue.
    ''' </summary>
    Friend Function ParseFileSize(ByVal data() As Byte) As Integer
        Dim sb As New Text.StringBuilder
        '----> Reconstruct number from Bytes
        For i As Integer = 0 To data.Length - 1
            sb.Append(ChrW(data(i)))
        Next

        '---> Convert to Integer
        Return CInt(sb.ToString())
    End Function
#End Region

    Friend Sub ShowMainWindow()
        ' ShowDialog blocks the caller until MainWindow closes.
        My.Forms.MainWindow.ShowDialog()
    End Sub
End Module
End Namespace
