Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optDontSavePhotosInKMZ() As Boolean
            Get
                Return CType(Me("optDontSavePhotosInKMZ"),Boolean)
            End Get
            Set
                Me("optDontSavePhotosInKMZ") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optSavePhotosInKMZ() As Boolean
            Get
                Return CType(Me("optSavePhotosInKMZ"),Boolean)
            End Get
            Set
                Me("optSavePhotosInKMZ") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkShowSplashScreen() As Boolean
            Get
                Return CType(Me("chkShowSplashScreen"),Boolean)
            End Get
            Set
                Me("chkShowSplashScreen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkPromptForDeviceName() As Boolean
            Get
                Return CType(Me("chkPromptForDeviceName"),Boolean)
            End Get
            Set
                Me("chkPromptForDeviceName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optNone() As Boolean
            Get
                Return CType(Me("optNone"),Boolean)
            End Get
            Set
                Me("optNone") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optDownloadDate() As Boolean
            Get
                Return CType(Me("optDownloadDate"),Boolean)
            End Get
            Set
                Me("optDownloadDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optDeviceNameDownloadDate() As Boolean
            Get
                Return CType(Me("optDeviceNameDownloadDate"),Boolean)
            End Get
            Set
                Me("optDeviceNameDownloadDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cboDefaultDownloadFileType() As Integer
            Get
                Return CType(Me("cboDefaultDownloadFileType"),Integer)
            End Get
            Set
                Me("cboDefaultDownloadFileType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property txtDefaultDirectory() As String
            Get
                Return CType(Me("txtDefaultDirectory"),String)
            End Get
            Set
                Me("txtDefaultDirectory") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkSaveDeviceNameSubdirectory() As Boolean
            Get
                Return CType(Me("chkSaveDeviceNameSubdirectory"),Boolean)
            End Get
            Set
                Me("chkSaveDeviceNameSubdirectory") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optDoNotDownload() As Boolean
            Get
                Return CType(Me("optDoNotDownload"),Boolean)
            End Get
            Set
                Me("optDoNotDownload") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optPromptForDownload() As Boolean
            Get
                Return CType(Me("optPromptForDownload"),Boolean)
            End Get
            Set
                Me("optPromptForDownload") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optAutoDownload() As Boolean
            Get
                Return CType(Me("optAutoDownload"),Boolean)
            End Get
            Set
                Me("optAutoDownload") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optKTS() As Boolean
            Get
                Return CType(Me("optKTS"),Boolean)
            End Get
            Set
                Me("optKTS") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optDoNotWatermark() As Boolean
            Get
                Return CType(Me("optDoNotWatermark"),Boolean)
            End Get
            Set
                Me("optDoNotWatermark") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optWatermarkLogoTopLeft() As Boolean
            Get
                Return CType(Me("optWatermarkLogoTopLeft"),Boolean)
            End Get
            Set
                Me("optWatermarkLogoTopLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optWatermarkLogoTopRight() As Boolean
            Get
                Return CType(Me("optWatermarkLogoTopRight"),Boolean)
            End Get
            Set
                Me("optWatermarkLogoTopRight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optWatermarkLogoBottomLeft() As Boolean
            Get
                Return CType(Me("optWatermarkLogoBottomLeft"),Boolean)
            End Get
            Set
                Me("optWatermarkLogoBottomLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optWatermarkLogoBottomRight() As Boolean
            Get
                Return CType(Me("optWatermarkLogoBottomRight"),Boolean)
            End Get
            Set
                Me("optWatermarkLogoBottomRight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkEraseMemoryAfterDownload() As Boolean
            Get
                Return CType(Me("chkEraseMemoryAfterDownload"),Boolean)
            End Get
            Set
                Me("chkEraseMemoryAfterDownload") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkUseThumbnailsAsPhotoIcons() As Boolean
            Get
                Return CType(Me("chkUseThumbnailsAsPhotoIcons"),Boolean)
            End Get
            Set
                Me("chkUseThumbnailsAsPhotoIcons") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkAutoAdjustDaylightSavings() As Boolean
            Get
                Return CType(Me("chkAutoAdjustDaylightSavings"),Boolean)
            End Get
            Set
                Me("chkAutoAdjustDaylightSavings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkSetImgDirection() As Boolean
            Get
                Return CType(Me("chkSetImgDirection"),Boolean)
            End Get
            Set
                Me("chkSetImgDirection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkPromptForTimeZoneWhenDownloading() As Boolean
            Get
                Return CType(Me("chkPromptForTimeZoneWhenDownloading"),Boolean)
            End Get
            Set
                Me("chkPromptForTimeZoneWhenDownloading") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cboDateFormats() As Integer
            Get
                Return CType(Me("cboDateFormats"),Integer)
            End Get
            Set
                Me("cboDateFormats") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property opt24Hour() As Boolean
            Get
                Return CType(Me("opt24Hour"),Boolean)
            End Get
            Set
                Me("opt24Hour") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property opt12Hour() As Boolean
            Get
                Return CType(Me("opt12Hour"),Boolean)
            End Get
            Set
                Me("opt12Hour") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optMeters() As Boolean
            Get
                Return CType(Me("optMeters"),Boolean)
            End Get
            Set
                Me("optMeters") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optFeet() As Boolean
            Get
                Return CType(Me("optFeet"),Boolean)
            End Get
            Set
                Me("optFeet") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optLatDegMinSec() As Boolean
            Get
                Return CType(Me("optLatDegMinSec"),Boolean)
            End Get
            Set
                Me("optLatDegMinSec") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optLatDecimalDeg() As Boolean
            Get
                Return CType(Me("optLatDecimalDeg"),Boolean)
            End Get
            Set
                Me("optLatDecimalDeg") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optHrMin() As Boolean
            Get
                Return CType(Me("optHrMin"),Boolean)
            End Get
            Set
                Me("optHrMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optMin() As Boolean
            Get
                Return CType(Me("optMin"),Boolean)
            End Get
            Set
                Me("optMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkAutoCheckForUpdates() As Boolean
            Get
                Return CType(Me("chkAutoCheckForUpdates"),Boolean)
            End Get
            Set
                Me("chkAutoCheckForUpdates") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkStartWithWindows() As Boolean
            Get
                Return CType(Me("chkStartWithWindows"),Boolean)
            End Get
            Set
                Me("chkStartWithWindows") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkLatLong() As Boolean
            Get
                Return CType(Me("chkLatLong"),Boolean)
            End Get
            Set
                Me("chkLatLong") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkAltitude() As Boolean
            Get
                Return CType(Me("chkAltitude"),Boolean)
            End Get
            Set
                Me("chkAltitude") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optKPH() As Boolean
            Get
                Return CType(Me("optKPH"),Boolean)
            End Get
            Set
                Me("optKPH") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optMPH() As Boolean
            Get
                Return CType(Me("optMPH"),Boolean)
            End Get
            Set
                Me("optMPH") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkTemperature() As Boolean
            Get
                Return CType(Me("chkTemperature"),Boolean)
            End Get
            Set
                Me("chkTemperature") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optCelsius() As Boolean
            Get
                Return CType(Me("optCelsius"),Boolean)
            End Get
            Set
                Me("optCelsius") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optFahrenheit() As Boolean
            Get
                Return CType(Me("optFahrenheit"),Boolean)
            End Get
            Set
                Me("optFahrenheit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkCourse() As Boolean
            Get
                Return CType(Me("chkCourse"),Boolean)
            End Get
            Set
                Me("chkCourse") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optDegrees() As Boolean
            Get
                Return CType(Me("optDegrees"),Boolean)
            End Get
            Set
                Me("optDegrees") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optDirection() As Boolean
            Get
                Return CType(Me("optDirection"),Boolean)
            End Get
            Set
                Me("optDirection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optVirtualEarth() As Boolean
            Get
                Return CType(Me("optVirtualEarth"),Boolean)
            End Get
            Set
                Me("optVirtualEarth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optMapQuest() As Boolean
            Get
                Return CType(Me("optMapQuest"),Boolean)
            End Get
            Set
                Me("optMapQuest") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optGoogleMaps() As Boolean
            Get
                Return CType(Me("optGoogleMaps"),Boolean)
            End Get
            Set
                Me("optGoogleMaps") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkDisplayPowerOnOff() As Boolean
            Get
                Return CType(Me("chkDisplayPowerOnOff"),Boolean)
            End Get
            Set
                Me("chkDisplayPowerOnOff") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkDisplaySignal() As Boolean
            Get
                Return CType(Me("chkDisplaySignal"),Boolean)
            End Get
            Set
                Me("chkDisplaySignal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkDisplayGPSFix() As Boolean
            Get
                Return CType(Me("chkDisplayGPSFix"),Boolean)
            End Get
            Set
                Me("chkDisplayGPSFix") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property nudExtendStops() As Decimal
            Get
                Return CType(Me("nudExtendStops"),Decimal)
            End Get
            Set
                Me("nudExtendStops") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkExtendStops() As Boolean
            Get
                Return CType(Me("chkExtendStops"),Boolean)
            End Get
            Set
                Me("chkExtendStops") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property nudGroupStops() As Decimal
            Get
                Return CType(Me("nudGroupStops"),Decimal)
            End Get
            Set
                Me("nudGroupStops") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkGroupStops() As Boolean
            Get
                Return CType(Me("chkGroupStops"),Boolean)
            End Get
            Set
                Me("chkGroupStops") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkLaunchApp() As Boolean
            Get
                Return CType(Me("chkLaunchApp"),Boolean)
            End Get
            Set
                Me("chkLaunchApp") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkClampAltitudes() As Boolean
            Get
                Return CType(Me("chkClampAltitudes"),Boolean)
            End Get
            Set
                Me("chkClampAltitudes") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property trbarRouteThreshold() As Integer
            Get
                Return CType(Me("trbarRouteThreshold"),Integer)
            End Get
            Set
                Me("trbarRouteThreshold") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkPowerOffAlerts() As Boolean
            Get
                Return CType(Me("chkPowerOffAlerts"),Boolean)
            End Get
            Set
                Me("chkPowerOffAlerts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optSpecificTimeZone() As Boolean
            Get
                Return CType(Me("optSpecificTimeZone"),Boolean)
            End Get
            Set
                Me("optSpecificTimeZone") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optLocalTimeZone() As Boolean
            Get
                Return CType(Me("optLocalTimeZone"),Boolean)
            End Get
            Set
                Me("optLocalTimeZone") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optAsRecorded() As Boolean
            Get
                Return CType(Me("optAsRecorded"),Boolean)
            End Get
            Set
                Me("optAsRecorded") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property cboTimeZone() As String
            Get
                Return CType(Me("cboTimeZone"),String)
            End Get
            Set
                Me("cboTimeZone") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optCustomRules() As Boolean
            Get
                Return CType(Me("optCustomRules"),Boolean)
            End Get
            Set
                Me("optCustomRules") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property cboDaylightEndMonth() As Integer
            Get
                Return CType(Me("cboDaylightEndMonth"),Integer)
            End Get
            Set
                Me("cboDaylightEndMonth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property cboDaylightBeginMonth() As Integer
            Get
                Return CType(Me("cboDaylightBeginMonth"),Integer)
            End Get
            Set
                Me("cboDaylightBeginMonth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property cboDaylightEndDay() As Integer
            Get
                Return CType(Me("cboDaylightEndDay"),Integer)
            End Get
            Set
                Me("cboDaylightEndDay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property cboDaylightBeginWhich() As Integer
            Get
                Return CType(Me("cboDaylightBeginWhich"),Integer)
            End Get
            Set
                Me("cboDaylightBeginWhich") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property cboDaylightEndWhich() As Integer
            Get
                Return CType(Me("cboDaylightEndWhich"),Integer)
            End Get
            Set
                Me("cboDaylightEndWhich") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property cboDaylightBeginDay() As Integer
            Get
                Return CType(Me("cboDaylightBeginDay"),Integer)
            End Get
            Set
                Me("cboDaylightBeginDay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optWindows() As Boolean
            Get
                Return CType(Me("optWindows"),Boolean)
            End Get
            Set
                Me("optWindows") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkPromptForSave() As Boolean
            Get
                Return CType(Me("chkPromptForSave"),Boolean)
            End Get
            Set
                Me("chkPromptForSave") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkValidateDeviceNames() As Boolean
            Get
                Return CType(Me("chkValidateDeviceNames"),Boolean)
            End Get
            Set
                Me("chkValidateDeviceNames") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property optMatchWithin() As Boolean
            Get
                Return CType(Me("optMatchWithin"),Boolean)
            End Get
            Set
                Me("optMatchWithin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property optMatchClosest() As Boolean
            Get
                Return CType(Me("optMatchClosest"),Boolean)
            End Get
            Set
                Me("optMatchClosest") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property nudMatchThreshold() As Decimal
            Get
                Return CType(Me("nudMatchThreshold"),Decimal)
            End Get
            Set
                Me("nudMatchThreshold") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkSeparateDateAndTimeCSV() As Boolean
            Get
                Return CType(Me("chkSeparateDateAndTimeCSV"),Boolean)
            End Get
            Set
                Me("chkSeparateDateAndTimeCSV") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property trackBarPhotoResize() As Integer
            Get
                Return CType(Me("trackBarPhotoResize"),Integer)
            End Get
            Set
                Me("trackBarPhotoResize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FlickrUser() As String
            Get
                Return CType(Me("FlickrUser"),String)
            End Get
            Set
                Me("FlickrUser") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FlickrUsers() As String
            Get
                Return CType(Me("FlickrUsers"),String)
            End Get
            Set
                Me("FlickrUsers") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/LorriNor.asmx")>  _
        Public ReadOnly Property LorriNor_com_calmeren_www_LorriNor() As String
            Get
                Return CType(Me("LorriNor_com_calmeren_www_LorriNor"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.LorriNor.My.MySettings
            Get
                Return Global.LorriNor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
