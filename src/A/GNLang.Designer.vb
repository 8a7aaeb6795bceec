Namespace A
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend NotInheritable Class GNLang

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GNLang", GetType(GNLang).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property About() As String
            Get
                Return ResourceManager.GetString("About", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AdminModeNote() As String
            Get
                Return ResourceManager.GetString("AdminModeNote", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllFiles() As String
            Get
                Return ResourceManager.GetString("AllFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllVideosWillBeSkipped() As String
            Get
                Return ResourceManager.GetString("AllVideosWillBeSkipped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlsoTrialVersiondoesnotallow() As String
            Get
                Return ResourceManager.GetString("AlsoTrialVersiondoesnotallow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property asperusersrequest() As String
            Get
                Return ResourceManager.GetString("asperusersrequest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property asperyourrequest() As String
            Get
                Return ResourceManager.GetString("asperyourrequest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoDownloadof() As String
            Get
                Return ResourceManager.GetString("AutoDownloadof", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Automatically() As String
            Get
                Return ResourceManager.GetString("Automatically", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Automaticallystartthisprogramwhen() As String
            Get
                Return ResourceManager.GetString("Automaticallystartthisprogramwhen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Averagespeed() As String
            Get
                Return ResourceManager.GetString("Averagespeed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AVIConversionFullVersionOnly() As String
            Get
                Return ResourceManager.GetString("AVIConversionFullVersionOnly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AVIformatisavailableinFullVersiononly() As String
            Get
                Return ResourceManager.GetString("AVIformatisavailableinFullVersiononly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BindToAnotherIP() As String
            Get
                Return ResourceManager.GetString("BindToAnotherIP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property buffersize() As String
            Get
                Return ResourceManager.GetString("buffersize", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property buying() As String
            Get
                Return ResourceManager.GetString("buying", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BuyMoreLicenses() As String
            Get
                Return ResourceManager.GetString("BuyMoreLicenses", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BuyNow() As String
            Get
                Return ResourceManager.GetString("BuyNow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BuyNowDesc() As String
            Get
                Return ResourceManager.GetString("BuyNowDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BuyNowOnline() As String
            Get
                Return ResourceManager.GetString("BuyNowOnline", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property By() As String
            Get
                Return ResourceManager.GetString("By", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property bytes() As String
            Get
                Return ResourceManager.GetString("bytes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property bytesof() As String
            Get
                Return ResourceManager.GetString("bytesof", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property bytessavedoutof1() As String
            Get
                Return ResourceManager.GetString("bytessavedoutof1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property bytessavedoutof2() As String
            Get
                Return ResourceManager.GetString("bytessavedoutof2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property byteswerereceived() As String
            Get
                Return ResourceManager.GetString("byteswerereceived", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Canceled() As String
            Get
                Return ResourceManager.GetString("Canceled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property canceledbyuser() As String
            Get
                Return ResourceManager.GetString("canceledbyuser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClickheretoCLOSEWINDOW() As String
            Get
                Return ResourceManager.GetString("ClickheretoCLOSEWINDOW", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Complete() As String
            Get
                Return ResourceManager.GetString("Complete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property completed() As String
            Get
                Return ResourceManager.GetString("completed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property compressed() As String
            Get
                Return ResourceManager.GetString("compressed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property connectiontomonitor() As String
            Get
                Return ResourceManager.GetString("connectiontomonitor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Conversion() As String
            Get
                Return ResourceManager.GetString("Conversion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConversionPending() As String
            Get
                Return ResourceManager.GetString("ConversionPending", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConversiontoAVIComplete() As String
            Get
                Return ResourceManager.GetString("ConversiontoAVIComplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConversiontoAVIfor() As String
            Get
                Return ResourceManager.GetString("ConversiontoAVIfor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CtrlF11() As String
            Get
                Return ResourceManager.GetString("CtrlF11", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property deleted() As String
            Get
                Return ResourceManager.GetString("deleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DoubleClicktoHide() As String
            Get
                Return ResourceManager.GetString("DoubleClicktoHide", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DoubleClicktoShow() As String
            Get
                Return ResourceManager.GetString("DoubleClicktoShow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property downloadasnoun() As String
            Get
                Return ResourceManager.GetString("downloadasnoun", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadCanceledDesc() As String
            Get
                Return ResourceManager.GetString("DownloadCanceledDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Downloading() As String
            Get
                Return ResourceManager.GetString("Downloading", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadLimitReachedTipDesc() As String
            Get
                Return ResourceManager.GetString("DownloadLimitReachedTipDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Downloadof() As String
            Get
                Return ResourceManager.GetString("Downloadof", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadofCanceled() As String
            Get
                Return ResourceManager.GetString("DownloadofCanceled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadSkipped() As String
            Get
                Return ResourceManager.GetString("DownloadSkipped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadSkippedDesc() As String
            Get
                Return ResourceManager.GetString("DownloadSkippedDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadSkippedDescDataCheckFailure() As String
            Get
                Return ResourceManager.GetString("DownloadSkippedDescDataCheckFailure", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateVideoDownloadCanceled() As String
            Get
                Return ResourceManager.GetString("DuplicateVideoDownloadCanceled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateVideoDownloadCanceledDesc() As String
            Get
                Return ResourceManager.GetString("DuplicateVideoDownloadCanceledDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateVideoDownloadCanceledDescSaveAs() As String
            Get
                Return ResourceManager.GetString("DuplicateVideoDownloadCanceledDescSaveAs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateVideoDownloadStarted() As String
            Get
                Return ResourceManager.GetString("DuplicateVideoDownloadStarted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateVideoDownloadStartedDesc() As String
            Get
                Return ResourceManager.GetString("DuplicateVideoDownloadStartedDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateVideoDownloadStartedDescDupeOptionOff() As String
            Get
                Return ResourceManager.GetString("DuplicateVideoDownloadStartedDescDupeOptionOff", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DurationAsVideoLength() As String
            Get
                Return ResourceManager.GetString("DurationAsVideoLength", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorASError() As String
            Get
                Return ResourceManager.GetString("ErrorASError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOccurredButProgramMayWork() As String
            Get
                Return ResourceManager.GetString("ErrorOccurredButProgramMayWork", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpenningUserGuide() As String
            Get
                Return ResourceManager.GetString("ErrorOpenningUserGuide", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorStartMonCon() As String
            Get
                Return ResourceManager.GetString("ErrorStartMonCon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property failed() As String
            Get
                Return ResourceManager.GetString("failed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileConversionCompleteTip() As String
            Get
                Return ResourceManager.GetString("FileConversionCompleteTip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileConversionCompleteTip2() As String
            Get
                Return ResourceManager.GetString("FileConversionCompleteTip2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileConversionfor() As String
            Get
                Return ResourceManager.GetString("FileConversionfor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileConvertedandMoved() As String
            Get
                Return ResourceManager.GetString("FileConvertedandMoved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileConvertedandMovedDesc2() As String
            Get
                Return ResourceManager.GetString("FileConvertedandMovedDesc2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Filefor() As String
            Get
                Return ResourceManager.GetString("Filefor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property filehasbeendeleted() As String
            Get
                Return ResourceManager.GetString("filehasbeendeleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property files() As String
            Get
                Return ResourceManager.GetString("files", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileSavedandMoved() As String
            Get
                Return ResourceManager.GetString("FileSavedandMoved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileSavedandMovedDesc1() As String
            Get
                Return ResourceManager.GetString("FileSavedandMovedDesc1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileSavedandMovedDesc2() As String
            Get
                Return ResourceManager.GetString("FileSavedandMovedDesc2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileSize() As String
            Get
                Return ResourceManager.GetString("FileSize", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileWasSavedTo() As String
            Get
                Return ResourceManager.GetString("FileWasSavedTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FirstCanceled1() As String
            Get
                Return ResourceManager.GetString("FirstCanceled1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FirstCanceled2() As String
            Get
                Return ResourceManager.GetString("FirstCanceled2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Flashvideosthatexceedlimit() As String
            Get
                Return ResourceManager.GetString("Flashvideosthatexceedlimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FLVtoAVIinFullOnlyPleaseBuyFull() As String
            Get
                Return ResourceManager.GetString("FLVtoAVIinFullOnlyPleaseBuyFull", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property fromASxFromy() As String
            Get
                Return ResourceManager.GetString("fromASxFromy", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FullVersionOnly() As String
            Get
                Return ResourceManager.GetString("FullVersionOnly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Hidemainwindow() As String
            Get
                Return ResourceManager.GetString("Hidemainwindow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Howeveryoucanstillwatch() As String
            Get
                Return ResourceManager.GetString("Howeveryoucanstillwatch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HowToBuyViaTray() As String
            Get
                Return ResourceManager.GetString("HowToBuyViaTray", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InitializationWarning() As String
            Get
                Return ResourceManager.GetString("InitializationWarning", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Intro1() As String
            Get
                Return ResourceManager.GetString("Intro1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Intro2() As String
            Get
                Return ResourceManager.GetString("Intro2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Intro3() As String
            Get
                Return ResourceManager.GetString("Intro3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Intro4() As String
            Get
                Return ResourceManager.GetString("Intro4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Intro5() As String
            Get
                Return ResourceManager.GetString("Intro5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Intro6() As String
            Get
                Return ResourceManager.GetString("Intro6", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property isbeingsavedasflashvideo() As String
            Get
                Return ResourceManager.GetString("isbeingsavedasflashvideo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iscomplete() As String
            Get
                Return ResourceManager.GetString("iscomplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property laterconverted1() As String
            Get
                Return ResourceManager.GetString("laterconverted1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol1() As String
            Get
                Return ResourceManager.GetString("ListCol1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol10() As String
            Get
                Return ResourceManager.GetString("ListCol10", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol2() As String
            Get
                Return ResourceManager.GetString("ListCol2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol3() As String
            Get
                Return ResourceManager.GetString("ListCol3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol4() As String
            Get
                Return ResourceManager.GetString("ListCol4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol5() As String
            Get
                Return ResourceManager.GetString("ListCol5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol6() As String
            Get
                Return ResourceManager.GetString("ListCol6", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol7() As String
            Get
                Return ResourceManager.GetString("ListCol7", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol8() As String
            Get
                Return ResourceManager.GetString("ListCol8", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListCol9() As String
            Get
                Return ResourceManager.GetString("ListCol9", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListNoItems() As String
            Get
                Return ResourceManager.GetString("ListNoItems", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListPBCol1() As String
            Get
                Return ResourceManager.GetString("ListPBCol1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logAllConsFailed() As String
            Get
                Return ResourceManager.GetString("logAllConsFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logAttemptingtorestartmonitoring() As String
            Get
                Return ResourceManager.GetString("logAttemptingtorestartmonitoring", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logAttemptingtostartmonitoring() As String
            Get
                Return ResourceManager.GetString("logAttemptingtostartmonitoring", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logAttemptSafeMode() As String
            Get
                Return ResourceManager.GetString("logAttemptSafeMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logAttempttostartmonitoring() As String
            Get
                Return ResourceManager.GetString("logAttempttostartmonitoring", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logConValidFound() As String
            Get
                Return ResourceManager.GetString("logConValidFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logConversionfromFLVtoAVIis() As String
            Get
                Return ResourceManager.GetString("logConversionfromFLVtoAVIis", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logDownloadSkippedFailedCheck() As String
            Get
                Return ResourceManager.GetString("logDownloadSkippedFailedCheck", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logDownloadSkippedFailedCheckE() As String
            Get
                Return ResourceManager.GetString("logDownloadSkippedFailedCheckE", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logDownloadStopped() As String
            Get
                Return ResourceManager.GetString("logDownloadStopped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logDupeVideoCanceledSaved() As String
            Get
                Return ResourceManager.GetString("logDupeVideoCanceledSaved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logDupeVideoCanceledSavedAs() As String
            Get
                Return ResourceManager.GetString("logDupeVideoCanceledSavedAs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logDupeVideoStartedTimeOut() As String
            Get
                Return ResourceManager.GetString("logDupeVideoStartedTimeOut", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logDuplicateDownloadStartedDupeOptionOff() As String
            Get
                Return ResourceManager.GetString("logDuplicateDownloadStartedDupeOptionOff", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logErrorTryingtodeletefile() As String
            Get
                Return ResourceManager.GetString("logErrorTryingtodeletefile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logErrorTryingtomovefile() As String
            Get
                Return ResourceManager.GetString("logErrorTryingtomovefile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logInitComplete() As String
            Get
                Return ResourceManager.GetString("logInitComplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logInitCon() As String
            Get
                Return ResourceManager.GetString("logInitCon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logIPResolvedTo() As String
            Get
                Return ResourceManager.GetString("logIPResolvedTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logKBHookError() As String
            Get
                Return ResourceManager.GetString("logKBHookError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logKBHookInstall1() As String
            Get
                Return ResourceManager.GetString("logKBHookInstall1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logKBHookInstalled() As String
            Get
                Return ResourceManager.GetString("logKBHookInstalled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logKBHookUError() As String
            Get
                Return ResourceManager.GetString("logKBHookUError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logKBHookUninstall() As String
            Get
                Return ResourceManager.GetString("logKBHookUninstall", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logKBHookUninstalled() As String
            Get
                Return ResourceManager.GetString("logKBHookUninstalled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LogMonitoringStopped() As String
            Get
                Return ResourceManager.GetString("LogMonitoringStopped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logNewsocketcreated() As String
            Get
                Return ResourceManager.GetString("logNewsocketcreated", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logNoValidConsFound() As String
            Get
                Return ResourceManager.GetString("logNoValidConsFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logProgramIsNowMonitoring() As String
            Get
                Return ResourceManager.GetString("logProgramIsNowMonitoring", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logProgramIsNowMonitoring2() As String
            Get
                Return ResourceManager.GetString("logProgramIsNowMonitoring2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logSocketblockingset() As String
            Get
                Return ResourceManager.GetString("logSocketblockingset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logSocketboundto() As String
            Get
                Return ResourceManager.GetString("logSocketboundto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logSocketIOControlset() As String
            Get
                Return ResourceManager.GetString("logSocketIOControlset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logSocketIPOptionset() As String
            Get
                Return ResourceManager.GetString("logSocketIPOptionset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logSocketSocketOptionset() As String
            Get
                Return ResourceManager.GetString("logSocketSocketOptionset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logStartingCleanUpthread() As String
            Get
                Return ResourceManager.GetString("logStartingCleanUpthread", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logStartingDNSthread() As String
            Get
                Return ResourceManager.GetString("logStartingDNSthread", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logStartingmainprocessingthread() As String
            Get
                Return ResourceManager.GetString("logStartingmainprocessingthread", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logStoppingCleanupThread() As String
            Get
                Return ResourceManager.GetString("logStoppingCleanupThread", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logStoppingDNSThread() As String
            Get
                Return ResourceManager.GetString("logStoppingDNSThread", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logStoppingdownloads() As String
            Get
                Return ResourceManager.GetString("logStoppingdownloads", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logStoppingMainThread() As String
            Get
                Return ResourceManager.GetString("logStoppingMainThread", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LogStoppingMonitoringCon() As String
            Get
                Return ResourceManager.GetString("LogStoppingMonitoringCon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logTempFileDeeleted() As String
            Get
                Return ResourceManager.GetString("logTempFileDeeleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logTempNote1() As String
            Get
                Return ResourceManager.GetString("logTempNote1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logTempNote2() As String
            Get
                Return ResourceManager.GetString("logTempNote2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logTheoriginaltemporaryflvfile() As String
            Get
                Return ResourceManager.GetString("logTheoriginaltemporaryflvfile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property logVideoSkipCanceled() As String
            Get
                Return ResourceManager.GetString("logVideoSkipCanceled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Monitoring() As String
            Get
                Return ResourceManager.GetString("Monitoring", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Monitoringconname() As String
            Get
                Return ResourceManager.GetString("Monitoringconname", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Monitoringhasrestarted() As String
            Get
                Return ResourceManager.GetString("Monitoringhasrestarted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MonitoringRestarted() As String
            Get
                Return ResourceManager.GetString("MonitoringRestarted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MonitoringStarted() As String
            Get
                Return ResourceManager.GetString("MonitoringStarted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MonitoringStartedDesc() As String
            Get
                Return ResourceManager.GetString("MonitoringStartedDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MonitoringStopped() As String
            Get
                Return ResourceManager.GetString("MonitoringStopped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MonitoringStoppedDesc() As String
            Get
                Return ResourceManager.GetString("MonitoringStoppedDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MPNotFound() As String
            Get
                Return ResourceManager.GetString("MPNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NetworkConnection() As String
            Get
                Return ResourceManager.GetString("NetworkConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoConnection() As String
            Get
                Return ResourceManager.GetString("NoConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoMP() As String
            Get
                Return ResourceManager.GetString("NoMP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoMPFLV() As String
            Get
                Return ResourceManager.GetString("NoMPFLV", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotConnectedToInternet() As String
            Get
                Return ResourceManager.GetString("NotConnectedToInternet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ofASnOFx() As String
            Get
                Return ResourceManager.GetString("ofASnOFx", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ofavid() As String
            Get
                Return ResourceManager.GetString("ofavid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ofavideo() As String
            Get
                Return ResourceManager.GetString("ofavideo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnceYouAreConnected() As String
            Get
                Return ResourceManager.GetString("OnceYouAreConnected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlyAsOnly() As String
            Get
                Return ResourceManager.GetString("OnlyAsOnly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Onlyfirst() As String
            Get
                Return ResourceManager.GetString("Onlyfirst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OSNotCompat1() As String
            Get
                Return ResourceManager.GetString("OSNotCompat1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OSNotCompat2() As String
            Get
                Return ResourceManager.GetString("OSNotCompat2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pending() As String
            Get
                Return ResourceManager.GetString("pending", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property permanently() As String
            Get
                Return ResourceManager.GetString("permanently", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property perVideoLimitReached() As String
            Get
                Return ResourceManager.GetString("perVideoLimitReached", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseBuyFullVersion() As String
            Get
                Return ResourceManager.GetString("PleaseBuyFullVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleasebuyFullVersionfunc() As String
            Get
                Return ResourceManager.GetString("PleasebuyFullVersionfunc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseBuyFullVersionRemoveLimit() As String
            Get
                Return ResourceManager.GetString("PleaseBuyFullVersionRemoveLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseBuyFullVersionToWatchCompleteVideo() As String
            Get
                Return ResourceManager.GetString("PleaseBuyFullVersionToWatchCompleteVideo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseconnecttotheInternet() As String
            Get
                Return ResourceManager.GetString("PleaseconnecttotheInternet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseEnsureYouAreConnected() As String
            Get
                Return ResourceManager.GetString("PleaseEnsureYouAreConnected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pleaseselectthedefaultformatunderwhich() As String
            Get
                Return ResourceManager.GetString("Pleaseselectthedefaultformatunderwhich", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseWaitNSeconds() As String
            Get
                Return ResourceManager.GetString("PleaseWaitNSeconds", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProgramMayOperateNormally() As String
            Get
                Return ResourceManager.GetString("ProgramMayOperateNormally", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProgramSavingVideoFTNote() As String
            Get
                Return ResourceManager.GetString("ProgramSavingVideoFTNote", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProgramShortDesc() As String
            Get
                Return ResourceManager.GetString("ProgramShortDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProgramWillAutomaticallySave() As String
            Get
                Return ResourceManager.GetString("ProgramWillAutomaticallySave", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property received() As String
            Get
                Return ResourceManager.GetString("received", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property requiresmonitoringtoberestarted() As String
            Get
                Return ResourceManager.GetString("requiresmonitoringtoberestarted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Resolving() As String
            Get
                Return ResourceManager.GetString("Resolving", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property savedas() As String
            Get
                Return ResourceManager.GetString("savedas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SavedToDefaultFolderNote() As String
            Get
                Return ResourceManager.GetString("SavedToDefaultFolderNote", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SavedToTempFolderNote() As String
            Get
                Return ResourceManager.GetString("SavedToTempFolderNote", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveFlashVideoDialogTitle() As String
            Get
                Return ResourceManager.GetString("SaveFlashVideoDialogTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Saving() As String
            Get
                Return ResourceManager.GetString("Saving", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SECONDSTOCLOSETHISWINDOW() As String
            Get
                Return ResourceManager.GetString("SECONDSTOCLOSETHISWINDOW", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectDifferentCon() As String
            Get
                Return ResourceManager.GetString("SelectDifferentCon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Serial() As String
            Get
                Return ResourceManager.GetString("Serial", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property settingASsetting() As String
            Get
                Return ResourceManager.GetString("settingASsetting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property settingsASsettings() As String
            Get
                Return ResourceManager.GetString("settingsASsettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Showmainwindow() As String
            Get
                Return ResourceManager.GetString("Showmainwindow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ShowMainWindowTip() As String
            Get
                Return ResourceManager.GetString("ShowMainWindowTip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ShowMainWindowTip2() As String
            Get
                Return ResourceManager.GetString("ShowMainWindowTip2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartAsStart() As String
            Get
                Return ResourceManager.GetString("StartAsStart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartMonitoring() As String
            Get
                Return ResourceManager.GetString("StartMonitoring", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartMonitoringDesc() As String
            Get
                Return ResourceManager.GetString("StartMonitoringDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartWatchingThoseVideos() As String
            Get
                Return ResourceManager.GetString("StartWatchingThoseVideos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusActive() As String
            Get
                Return ResourceManager.GetString("StatusActive", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusCanceled() As String
            Get
                Return ResourceManager.GetString("StatusCanceled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusCompleted() As String
            Get
                Return ResourceManager.GetString("StatusCompleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusConverting() As String
            Get
                Return ResourceManager.GetString("StatusConverting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusPendingApproval() As String
            Get
                Return ResourceManager.GetString("StatusPendingApproval", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusTimedOut() As String
            Get
                Return ResourceManager.GetString("StatusTimedOut", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusTrialLimit() As String
            Get
                Return ResourceManager.GetString("StatusTrialLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StopAsStop() As String
            Get
                Return ResourceManager.GetString("StopAsStop", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StopMonitoring() As String
            Get
                Return ResourceManager.GetString("StopMonitoring", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StopMonitoringDesc() As String
            Get
                Return ResourceManager.GetString("StopMonitoringDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property succeeded() As String
            Get
                Return ResourceManager.GetString("succeeded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TempFileDeleted() As String
            Get
                Return ResourceManager.GetString("TempFileDeleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property temporary() As String
            Get
                Return ResourceManager.GetString("temporary", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Thechangeyoumadetothefollowing() As String
            Get
                Return ResourceManager.GetString("Thechangeyoumadetothefollowing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Therewasanerrorwhenapplyingautostart() As String
            Get
                Return ResourceManager.GetString("Therewasanerrorwhenapplyingautostart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TheseoptionsarenotavailableinTrialVersion() As String
            Get
                Return ResourceManager.GetString("TheseoptionsarenotavailableinTrialVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Thisisatrialversion() As String
            Get
                Return ResourceManager.GetString("Thisisatrialversion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Thismessageisdisplayedonlyonce() As String
            Get
                Return ResourceManager.GetString("Thismessageisdisplayedonlyonce", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ThisoptionisavailableinFullVersiononly() As String
            Get
                Return ResourceManager.GetString("ThisoptionisavailableinFullVersiononly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property timedout() As String
            Get
                Return ResourceManager.GetString("timedout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tipDontBrowseAway() As String
            Get
                Return ResourceManager.GetString("tipDontBrowseAway", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tipToCancel() As String
            Get
                Return ResourceManager.GetString("tipToCancel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tipToSave() As String
            Get
                Return ResourceManager.GetString("tipToSave", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property toASfromto() As String
            Get
                Return ResourceManager.GetString("toASfromto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property toCLOSEWINDOW() As String
            Get
                Return ResourceManager.GetString("toCLOSEWINDOW", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToGetStarted() As String
            Get
                Return ResourceManager.GetString("ToGetStarted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property toRecycleBin() As String
            Get
                Return ResourceManager.GetString("toRecycleBin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tosaveit() As String
            Get
                Return ResourceManager.GetString("tosaveit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TrialVersion() As String
            Get
                Return ResourceManager.GetString("TrialVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Trialversionislimitedto5downloads() As String
            Get
                Return ResourceManager.GetString("Trialversionislimitedto5downloads", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TrialVersionletsyousavenomorethan() As String
            Get
                Return ResourceManager.GetString("TrialVersionletsyousavenomorethan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TrialVersionLimitedToXDownloads() As String
            Get
                Return ResourceManager.GetString("TrialVersionLimitedToXDownloads", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TrialVersionlimitsdownloadto() As String
            Get
                Return ResourceManager.GetString("TrialVersionlimitsdownloadto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property trying() As String
            Get
                Return ResourceManager.GetString("trying", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property URLCodecs() As String
            Get
                Return ResourceManager.GetString("URLCodecs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property URLStart() As String
            Get
                Return ResourceManager.GetString("URLStart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Version() As String
            Get
                Return ResourceManager.GetString("Version", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Video() As String
            Get
                Return ResourceManager.GetString("Video", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WAITcap() As String
            Get
                Return ResourceManager.GetString("WAITcap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WantToDownloadMP() As String
            Get
                Return ResourceManager.GetString("WantToDownloadMP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WantToDownloadMPFLV() As String
            Get
                Return ResourceManager.GetString("WantToDownloadMPFLV", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wasconvertedfrom() As String
            Get
                Return ResourceManager.GetString("wasconvertedfrom", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wasmade() As String
            Get
                Return ResourceManager.GetString("wasmade", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wasmovedfrom() As String
            Get
                Return ResourceManager.GetString("wasmovedfrom", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wasNOTsavedcompletely() As String
            Get
                Return ResourceManager.GetString("wasNOTsavedcompletely", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WelcometoTitle() As String
            Get
                Return ResourceManager.GetString("WelcometoTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property weresaved() As String
            Get
                Return ResourceManager.GetString("weresaved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property weresavedto() As String
            Get
                Return ResourceManager.GetString("weresavedto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WillBeNotifiedWhenComplete() As String
            Get
                Return ResourceManager.GetString("WillBeNotifiedWhenComplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowMinimized() As String
            Get
                Return ResourceManager.GetString("WindowMinimized", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowMinimizedDesc() As String
            Get
                Return ResourceManager.GetString("WindowMinimizedDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WouldyouliketobuyFullVersionnow() As String
            Get
                Return ResourceManager.GetString("WouldyouliketobuyFullVersionnow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Youcanstillchangetheformatlaterinthe() As String
            Get
                Return ResourceManager.GetString("Youcanstillchangetheformatlaterinthe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Youhavecanceledthe1() As String
            Get
                Return ResourceManager.GetString("Youhavecanceledthe1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Youhavecanceledthe2() As String
            Get
                Return ResourceManager.GetString("Youhavecanceledthe2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Youhavechosennottosave() As String
            Get
                Return ResourceManager.GetString("Youhavechosennottosave", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property YouwillbePromptedtoSaveVideos() As String
            Get
                Return ResourceManager.GetString("YouwillbePromptedtoSaveVideos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property YouwillbePromptedtoSaveVideos2() As String
            Get
                Return ResourceManager.GetString("YouwillbePromptedtoSaveVideos2", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
