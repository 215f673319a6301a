' Holds the program's settings and session state as public fields, loading most of them from one
' fixed key under HKEY_LOCAL_MACHINE\Software when an instance is created and writing them back
' when Dispose is called. The constructor and Dispose use the same set of registry value names,
' and each passes every persisted field to ReadRegistry or WriteRegistry. Colors travel as ARGB
' integers, and the custom color list travels as one colon-separated string. Fields with no
' registry call in either method are shared only in memory, through whatever code holds the
' instance. Each method runs all of its steps inside one Try, so the first failure stops the rest
' of that pass.
Imports Microsoft.Win32

''' <summary>
''' Settings live on the instance, so code that shares settings must share one instance. Each New
''' reloads from the registry and each Dispose overwrites it, so with two instances the last one
''' disposed decides what is stored.
''' </summary>
Public Class Globals


#Region " Constants, Variables & Enumerations "

    'Standard Constants
    Public Const VERSION_NUMBER As String = "2.3.0"
    Public Const TRIAL_VERSION_LICENSED_IP_NUMBER As String = "8"
    Public Const TRIAL_VERSION_LICENSED_TO_VERSION As String = "2.4"
    Public Const ENCRYPTION_KEY As String = "0a01..x1" 'Do Not Change This Key Ever!

    'Public Variables
    Public TABLE_NAME As String = "SYSLOG"
    ''' <summary>
    ''' Set in the constructor to the program's folder, ending with a backslash; never written to
    ''' the registry.
    ''' </summary>
    Public strCurrentDirectory As String
    ''' <summary>
    ''' strDSNString through intFocusID have no registry call in this class and are never assigned
    ''' here, so they begin at Nothing, zero or False.
    ''' </summary>
    Public strDSNString As String
    Public strCustomerName As String
    Public strLicensedToVersion As String
    Public strLicensedIPNumber As String
    Public intLicensedMaxFilters As Int16
    Public intLicensedMaxAlarms As Int16
    Public strDatabaseEngine As String
    Public intEntriesInDatabase As Long
    Public booRealTimeUpdate As Boolean
    Public intLastBufferTriggeringItem As Long
    Public intFocusID As Long
    ''' <summary>
    ''' Persisted under LatestPopup, while intLatestShownPopup below is kept only in memory.
    ''' </summary>
    Public intLatestPopup As Long
    Public strPopupExceptions As String
    Public intLatestShownPopup As Long
    Public strUserId As String
    Public strUserPassword As String
    ''' <summary>
    ''' The default is a bare file name with no folder; a stored MSAccessPath value can replace it
    ''' at construction.
    ''' </summary>
    Public strMSAccessPath As String = "syslog.mdb"
    Public strODBCPath As String
    Public booSavePassword As Boolean = True
    ''' <summary>
    ''' Not loaded or saved by this class.
    ''' </summary>
    Public strLicensedEdition As String
    ''' <summary>
    ''' All nine Show flags default to True and are stored under the field name without the boo
    ''' prefix.
    ''' </summary>
    Public booShowID As Boolean = True
    Public booShowSyslogTime As Boolean = True
    Public booShowHostTime As Boolean = True
    Public booShowFacility As Boolean = True
    Public booShowSeverity As Boolean = True
    Public booShowSyslogHost As Boolean = True
    Public booShowHost As Boolean = True
    Public booShowProcess As Boolean = True
    Public booShowMessage As Boolean = True
    ''' <summary>
    ''' All nine widths default to 50 and are stored under the field name without the int prefix; as
    ''' Int16 each can hold at most 32767.
    ''' </summary>
    Public intColumnWidthID As Int16 = 50
    Public intColumnWidthSyslogTime As Int16 = 50
    Public intColumnWidthHostTime As Int16 = 50
    Public intColumnWidthFacility As Int16 = 50
    Public intColumnWidthSeverity As Int16 = 50
    Public intColumnWidthSyslogHost As Int16 = 50
    Public intColumnWidthHost As Int16 = 50
    Public intColumnWidthProcess As Int16 = 50
    Public intColumnWidthMessage As Int16 = 50
    ''' <summary>
    ''' Fourteen colors, one foreground and one background for each of seven levels, default to
    ''' black on white and are persisted as ARGB integers (see the constructor).
    ''' </summary>
    Public colDebugForeColor As Color = Color.Black
    Public colInformationForeColor As Color = Color.Black
    Public colNoticeForeColor As Color = Color.Black
    Public colWarningForeColor As Color = Color.Black
    Public colErrorForeColor As Color = Color.Black
    Public colCriticalForeColor As Color = Color.Black
    Public colEmergencyForeColor As Color = Color.Black
    Public colDebugBackColor As Color = Color.White
    Public colInformationBackColor As Color = Color.White
    Public colNoticeBackColor As Color = Color.White
    Public colWarningBackColor As Color = Color.White
    Public colErrorBackColor As Color = Color.White
    Public colCriticalBackColor As Color = Color.White
    Public colEmergencyBackColor As Color = Color.White
    Public booShowIcons As Boolean = True
    Public booSetAutoColumnWidth As Boolean = True
    Public intFormEventPropertiesLeftPos As Int16 = 50
    Public intFormEventPropertiesTopPos As Int16 = 50
    ''' <summary>
    ''' Stays Nothing until a CustomColors value is read; after that it has one entry per
    ''' colon-separated part of that value.
    ''' </summary>
    Public colCustomColors() As Integer
    Public booLoadTotalAmountofRecords As Boolean = True
    Public booLoadAmountofRecordsPerSecond As Boolean = True
    Public booLoadHostProcessAtStartup As Boolean = True
    Public intMaxDataLoad As Int16 = 200
    ''' <summary>
    ''' Needs Int32: its default of 50000 would not fit the Int16 range (max 32767) used by the
    ''' neighboring limits.
    ''' </summary>
    Public intMaxSQLQuery As Int32 = 50000
    ''' <summary>
    ''' The default main window size is 984 by 600; the position fields start at 0 and the maximized
    ''' flag starts at False until values are read.
    ''' </summary>
    Public intMainWindowHorSize As Int16 = 984
    Public intMainWindowVerSize As Int16 = 600
    Public intMainWindowHorPosition As Int16
    Public intMainWindowVerPosition As Int16
    Public booMainWindowMaximized As Boolean

#End Region


#Region " Constructor / Deconstructor "

    ''' <summary>
    ''' Each field keeps its declared default until its own ReadRegistry call runs, and the calls
    ''' run one after another in a single Try. Anything read before a failure keeps its stored
    ''' value; anything after it keeps its default.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Try
            'Retrieve registry values
            ' The program's own path, without the arguments that follow it on the command line.
            strCurrentDirectory = System.Environment.GetCommandLineArgs()(0)
            ' Cuts the path just after the last backslash, e.g. C:\Apps\viewer.exe gives C:\Apps\.
            ' With no backslash, LastIndexOf returns -1, so the length passed to Substring is 0.
            strCurrentDirectory = strCurrentDirectory.Substring(0, strCurrentDirectory.LastIndexOf("\") + 1)
            ' Each call receives the field itself, so the field ends up holding whatever
            ' ReadRegistry leaves there; an argument left untouched keeps the declared
            ' initializer.
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LatestPopup", intLatestPopup)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "PopupExceptions", strPopupExceptions)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "UserId", strUserId)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "UserPassword", strUserPassword)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MSAccessPath", strMSAccessPath)
            ' Saved settings keep the value name OBDCPath.
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "OBDCPath", strODBCPath)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "SavePassword", booSavePassword)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowID", booShowID)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowSyslogTime", booShowSyslogTime)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowHostTime", booShowHostTime)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowFacility", booShowFacility)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowSeverity", booShowSeverity)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowSyslogHost", booShowSyslogHost)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowHost", booShowHost)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowProcess", booShowProcess)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowMessage", booShowMessage)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthID", intColumnWidthID)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthSyslogTime", intColumnWidthSyslogTime)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthHostTime", intColumnWidthHostTime)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthFacility", intColumnWidthFacility)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthSeverity", intColumnWidthSeverity)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthSyslogHost", intColumnWidthSyslogHost)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthHost", intColumnWidthHost)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthProcess", intColumnWidthProcess)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthMessage", intColumnWidthMessage)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "FormEventPropertiesLeftPos", intFormEventPropertiesLeftPos)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "FormEventPropertiesTopPos", intFormEventPropertiesTopPos)
            ' A Color is not passed directly. The current color becomes an ARGB integer first, so
            ' an untouched intValue rebuilds the same default, e.g. Color.White.ToArgb is -1 and
            ' Color.FromArgb(-1) is opaque white.
            Dim intValue As Integer = colDebugForeColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "DebugForeColor", intValue)
            ' FromArgb returns an unnamed color, so after this line an equality test against
            ' Color.Black is False even when the stored value is black; compare ToArgb results
            ' instead.
            colDebugForeColor = Color.FromArgb(intValue)
            ' intValue is reset from each field's own current color before every read, so one
            ' color's stored value cannot carry over into the next color.
            intValue = colInformationForeColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "InformationForeColor", intValue)
            colInformationForeColor = Color.FromArgb(intValue)
            intValue = colNoticeForeColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "NoticeForeColor", intValue)
            colNoticeForeColor = Color.FromArgb(intValue)
            intValue = colWarningForeColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "WarningForeColor", intValue)
            colWarningForeColor = Color.FromArgb(intValue)
            intValue = colErrorForeColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ErrorForeColor", intValue)
            colErrorForeColor = Color.FromArgb(intValue)
            intValue = colCriticalForeColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "CriticalForeColor", intValue)
            colCriticalForeColor = Color.FromArgb(intValue)
            intValue = colEmergencyForeColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "EmergencyForeColor", intValue)
            colEmergencyForeColor = Color.FromArgb(intValue)
            intValue = colDebugBackColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "DebugBackColor", intValue)
            colDebugBackColor = Color.FromArgb(intValue)
            intValue = colInformationBackColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "InformationBackColor", intValue)
            colInformationBackColor = Color.FromArgb(intValue)
            intValue = colNoticeBackColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "NoticeBackColor", intValue)
            colNoticeBackColor = Color.FromArgb(intValue)
            intValue = colWarningBackColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "WarningBackColor", intValue)
            colWarningBackColor = Color.FromArgb(intValue)
            intValue = colErrorBackColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ErrorBackColor", intValue)
            colErrorBackColor = Color.FromArgb(intValue)
            intValue = colCriticalBackColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "CriticalBackColor", intValue)
            colCriticalBackColor = Color.FromArgb(intValue)
            intValue = colEmergencyBackColor.ToArgb
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "EmergencyBackColor", intValue)
            colEmergencyBackColor = Color.FromArgb(intValue)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowIcons", booShowIcons)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "SetAutoColumnWidth", booSetAutoColumnWidth)
            ' strColor stays Nothing unless ReadRegistry fills it, which is how a missing
            ' CustomColors entry leaves colCustomColors as Nothing.
            Dim strColor As String
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "CustomColors", strColor)
            If Not strColor Is Nothing Then
                ' Reverses the join done in Dispose, e.g. "16777215:255" splits into two parts,
                ' the array is sized 0 To 1, and it holds 16777215 and 255.
                Dim strArray() As String = strColor.Split(":"c)
                ReDim colCustomColors(0 To strArray.Length - 1)
                Dim i As Int16
                For i = 0 To strArray.Length - 1
                    ' CInt throws on a part that is not a number. That jumps to the Catch and
                    ' skips every later read, so the Load flags, limits and main window settings
                    ' stay at their defaults.
                    colCustomColors(i) = CInt(strArray(i))
                Next
            End If
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LoadTotalAmountofRecords", booLoadTotalAmountofRecords)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LoadAmountofRecordsPerSecond", booLoadAmountofRecordsPerSecond)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LoadHostProcessAtStartup", booLoadHostProcessAtStartup)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MaxDataLoad", intMaxDataLoad)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MaxSQLQuery", intMaxSQLQuery)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowHorSize", intMainWindowHorSize)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowVerSize", intMainWindowVerSize)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowHorPosition", intMainWindowHorPosition)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowVerPosition", intMainWindowVerPosition)
            ReadRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowMaximized", booMainWindowMaximized)

        Catch ex As Exception
            ' Exception_Procedure gets a new exception with fixed text, not ex, so the underlying
            ' message is not passed on. Nothing is rethrown, so construction still completes with
            ' a mix of read values and defaults.
            Exception_Procedure(New Exception("An error occurred while reading registry entries for the SyslogView program. Please delete the registry key HKEY_LOCAL_MACHINE\Software\Corvane\SyslogView and try again!"))

        End Try

    End Sub

    ''' <summary>
    ''' Saving happens only when this is called directly: the class as declared does not implement
    ''' IDisposable, so nothing here ties it to Using or to garbage collection. Each persisted field
    ''' is written back under the same value name the constructor reads.
    ''' </summary>
    Public Sub Dispose()

        Try
            'Save registry items
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LatestPopup", intLatestPopup)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "PopupExceptions", strPopupExceptions)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "UserId", strUserId)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "UserPassword", strUserPassword)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MSAccessPath", strMSAccessPath)
            ' This must stay the same name the constructor reads, or the saved path would not be
            ' found at the next start.
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "OBDCPath", strODBCPath)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "SavePassword", booSavePassword)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowID", booShowID)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowSyslogTime", booShowSyslogTime)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowHostTime", booShowHostTime)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowFacility", booShowFacility)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowSeverity", booShowSeverity)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowSyslogHost", booShowSyslogHost)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowHost", booShowHost)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowProcess", booShowProcess)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowMessage", booShowMessage)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthID", intColumnWidthID)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthSyslogTime", intColumnWidthSyslogTime)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthHostTime", intColumnWidthHostTime)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthFacility", intColumnWidthFacility)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthSeverity", intColumnWidthSeverity)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthSyslogHost", intColumnWidthSyslogHost)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthHost", intColumnWidthHost)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthProcess", intColumnWidthProcess)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ColumnWidthMessage", intColumnWidthMessage)
            ' Colors are stored as ToArgb integers, the form the constructor turns back into
            ' colors with Color.FromArgb.
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "DebugForeColor", colDebugForeColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "InformationForeColor", colInformationForeColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "NoticeForeColor", colNoticeForeColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "WarningForeColor", colWarningForeColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ErrorForeColor", colErrorForeColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "CriticalForeColor", colCriticalForeColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "EmergencyForeColor", colEmergencyForeColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "DebugBackColor", colDebugBackColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "InformationBackColor", colInformationBackColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "NoticeBackColor", colNoticeBackColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "WarningBackColor", colWarningBackColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ErrorBackColor", colErrorBackColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "CriticalBackColor", colCriticalBackColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "EmergencyBackColor", colEmergencyBackColor.ToArgb)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "ShowIcons", booShowIcons)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "SetAutoColumnWidth", booSetAutoColumnWidth)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "FormEventPropertiesLeftPos", intFormEventPropertiesLeftPos)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "FormEventPropertiesTopPos", intFormEventPropertiesTopPos)
            ' strColor starts as Nothing, and VB's & treats Nothing as empty text, so the joined
            ' string begins with the first number.
            Dim strColor As String
            If Not colCustomColors Is Nothing Then
                Dim intArray As Int32
                For intArray = 0 To colCustomColors.Length - 1
                    ' Appends a colon after every entry, e.g. {16777215, 255} builds
                    ' "16777215:255:", and TrimEnd then gives "16777215:255", the form the
                    ' constructor splits.
                    strColor = strColor & colCustomColors(intArray).ToString() & ":"
                Next
                strColor = strColor.TrimEnd(":"c)
            End If
            ' When colCustomColors is Nothing, the loop never runs and strColor is still Nothing
            ' when it is handed to WriteRegistry.
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "CustomColors", strColor)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LoadTotalAmountofRecords", booLoadTotalAmountofRecords)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LoadAmountofRecordsPerSecond", booLoadAmountofRecordsPerSecond)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "LoadHostProcessAtStartup", booLoadHostProcessAtStartup)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MaxDataLoad", intMaxDataLoad)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MaxSQLQuery", intMaxSQLQuery)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowHorSize", intMainWindowHorSize)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowVerSize", intMainWindowVerSize)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowHorPosition", intMainWindowHorPosition)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowVerPosition", intMainWindowVerPosition)
            WriteRegistry(Registry.LocalMachine, "Software\Corvane\SyslogView", "MainWindowMaximized", booMainWindowMaximized)

        Catch ex As Exception
            ' A failed write stops all writes after it, while earlier writes remain, so the stored
            ' settings can be a mix of this run's values and older ones. Nothing is rethrown to
            ' the caller.
            Exception_Procedure(New Exception("An error occurred while reading registry entries for the SyslogView program. Please delete the registry key HKEY_LOCAL_MACHINE\Software\Corvane\SyslogView and try again!"))

        End Try

    End Sub

#End Region

End Class
