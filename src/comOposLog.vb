Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService
''' <summary>
''' Members of this module are shared across the whole program. The log file slots keep their values
''' for the life of the process.
''' </summary>
Module comOposLog

    Public Outlog_1 As String
    Public Outlog_2 As String
    Public ex_code As Integer

    '========================================
    ' comLogFile
    ' ( for OutputLog )
    Public comLogFile(10) As String
    '========================================
    ' comSetLogFile
    ' ログファイル定義
    Public Sub comSetLogFile(ByRef FileName As String, ByRef LogNumber As Integer)

        ' LogNumber is 1-based: 1 to 10 maps onto comLogFile(0) to comLogFile(9). The array is
        ' declared with 11 entries, but index 10 is never reached through these subs. Any other
        ' number shows a message box and leaves every slot unchanged.
        If LogNumber > 10 Or LogNumber < 1 Then
            ' The message carries the rejected value between brackets, so a call with 0 shows
            ' "comSetLogFile LogNumber ERROR [0]". MsgBox is modal, so the calling thread waits
            ' here until the box is closed, and only then does the sub return.
            MsgBox("comSetLogFile LogNumber ERROR [" & LogNumber & "]")
            ' Returning here raises no exception and sets no flag, so the message box is the only
            ' trace of a rejected number. The caller carries on as if the name had been stored.
            Exit Sub
        End If

        ' An empty name clears the slot, which makes comOutLogFile write nothing for this number
        ' until a name is set again.
        If FileName = "" Then
            ' Storing "" is what comOutLogFile tests for later. Clearing a slot is therefore
            ' enough to stop output for that log number, and the file already on disk is left as
            ' it is.
            comLogFile(LogNumber - 1) = ""
        Else
            ' The name is kept exactly as passed, with no check that the path is valid or
            ' writable. A bad path only shows up as an exception at the next comOutLogFile call
            ' for this number. A relative name is resolved against the current directory at each
            ' write, not here, so changing the current directory between writes changes where the
            ' text goes.
            comLogFile(LogNumber - 1) = FileName
        End If


    End Sub

    '========================================
    ' comOutLogFile
    'ログファイル出力
    Public Sub comOutLogFile(ByRef LogNumber As Integer, ByRef OutData As String)

        ' Appends OutData to the file registered for LogNumber through comSetLogFile. Neither
        ' argument is changed, even though both are passed ByRef.
        Dim LogFileName As String

        ' Same 1 to 10 range as comSetLogFile. A number outside it shows a message box and writes
        ' nothing.
        If LogNumber > 10 Or LogNumber < 1 Then
            ' The text names comOutLogFile, so the box tells which of the two subs rejected the
            ' number. As in comSetLogFile, nothing is raised and the call simply ends.
            MsgBox("comOutLogFile LogNumber ERROR [" & LogNumber & "]")
            Exit Sub
        End If

        ' An unset or cleared slot, or empty text, returns before any file or directory is
        ' touched.
        If comLogFile(LogNumber - 1) = "" Or OutData = "" Then
            ' An array slot that was never assigned holds Nothing, and VB string comparison treats
            ' Nothing as equal to "", so unset slots return here just like cleared ones. A Nothing
            ' OutData is handled the same way. Or evaluates both sides, but neither comparison can
            ' fail at this point because LogNumber is already known to be in range.
            Exit Sub
        End If

        ' The slot is read once into a local, so the directory step and FileOpen both work with
        ' the same name within this call.
        LogFileName = comLogFile(LogNumber - 1)

        Dim dirpath As String
        ' For C:\logs\app.log this yields C:\logs, and for app.log alone it yields an empty
        ' string. For a root such as C:\ it yields Nothing, which the test below also treats as
        ' empty, because Nothing compares equal to "".
        dirpath = System.IO.Path.GetDirectoryName(LogFileName)

        ' GetDirectoryName returns an empty string for a bare file name. In that case nothing is
        ' created and the file is written relative to the current directory. CreateDirectory
        ' builds every missing folder along the path, not only the last one.
        If dirpath <> "" AndAlso Not System.IO.Directory.Exists(dirpath) Then
            ' Another process may create the folder between the Exists test and this call.
            ' CreateDirectory still succeeds in that case, because it does nothing for a folder
            ' that already exists.
            System.IO.Directory.CreateDirectory(dirpath)
        End If

        ' The log number itself serves as the file number for FileOpen, Print and FileClose, so
        ' numbers 1 to 10 must not be held open elsewhere through FileOpen while this runs, or the
        ' open fails. The file is opened for append and closed again within the same call, also
        ' when the write fails, so earlier contents are kept and nothing stays open between writes. Print adds no line
        ' break, so OutData has to carry its own. There is no handler here, so any file error
        ' reaches the caller.
        FileOpen(LogNumber, LogFileName, OpenMode.Append)
        ' The Try begins only after FileOpen has returned, so FileClose is reached only for a file
        ' that was actually opened. When FileOpen itself fails, there is no file number to
        ' release, and its exception goes straight to the caller.
        Try
            ' Print writes the characters of OutData without adding quotes around them. Several
            ' calls in a row therefore run together as one continuous text unless each OutData
            ' ends with its own vbNewLine.
            Print(LogNumber, OutData)
        Finally
            ' Releasing the number here lets the next call for the same LogNumber reopen the file
            ' under that number. While the number is still open, a FileOpen with it fails.
            FileClose(LogNumber)
        End Try

    End Sub

    '========================================
    '========================================
    ' comGetDisplayProperty
    ' line display 動的プロパティ値一括取得
    ' line display のプロパティ名を全取得する

    Public Sub comGetDisplayProperty(ByRef lnDisplay As LineDisplay, ByRef PropertyData As String)

        ' Builds a text of the line display's properties, one tab-indented "Name : value" line
        ' each, ending in CR LF, and returns it through PropertyData. When the display is closed
        ' nothing is read and PropertyData keeps whatever the caller passed in. No read here has
        ' its own handler, so an exception from any property leaves the method with PropertyData
        ' unchanged, because it is only assigned at the very end.
        Dim ResultData As String

        ' i receives each enum-typed property in turn and is reused by every Select Case below, so
        ' at any moment it holds only the value of the property being formatted.
        Dim i As Integer

        ' ResultData starts from "" because every later step appends to it. When the device is
        ' closed this text is never handed back, because PropertyData is only written inside the
        ' If.
        ResultData = ""

        ' This single State test is the only guard before the reads. A device that is open but
        ' neither claimed nor enabled still goes through every read below.
        If lnDisplay.State <> ControlState.Closed Then

            ' Unlike the drawer and printer dumps, this block has no leading empty line and no END
            ' marker line. The text ends with the State line.
            ResultData = ResultData & vbTab & "[ LINEDISPLAY PROPERTIES START]" & vbNewLine
            ' Side effect: stores the full device description, and its first 15 characters, in
            ' variables held outside this method. Left returns the whole string when it is shorter
            ' than 15 characters.
            oposDspDevDescriptionFullString = lnDisplay.DeviceDescription
            oposDspDevDescriptionMyString = Left(oposDspDevDescriptionFullString, 15)

            ' Str puts a leading space before a non-negative number, so numeric values written
            ' this way show two spaces after the colon. The Select Case lines use plain
            ' concatenation and show one.
            ResultData = ResultData & vbTab & "BlinkRate" & " : " & Str(lnDisplay.BlinkRate) & vbNewLine
            ' Every line follows one pattern: a tab, the property name, " : ", the value, then
            ' vbNewLine. For a BlinkRate of 500, the line just above becomes a tab, "BlinkRate :
            ' 500" and CR LF.
            ResultData = ResultData & vbTab & "CapBitmap" & " : " & Str(lnDisplay.CapBitmap) & vbNewLine
            ' Assigning the enum property to the Integer i turns it into its underlying number.
            ' The Case labels below are then matched numerically, and Case Else can print that
            ' number directly.
            i = lnDisplay.CapBlink
            ' i is an Integer compared against enum members, which Option Strict Off permits. A
            ' value not listed falls to Case Else and is printed as the raw number, so new or
            ' vendor-specific values still appear in the dump.
            Select Case i
                Case DisplayBlink.None
                    ResultData = ResultData & vbTab & "CapBlink : DisplayBlink.None" & vbNewLine
                Case DisplayBlink.All
                    ResultData = ResultData & vbTab & "CapBlink : DisplayBlink.All" & vbNewLine
                Case DisplayBlink.Each
                    ResultData = ResultData & vbTab & "CapBlink : DisplayBlink.Each" & vbNewLine
                Case Else
                    ' Joining an Integer with & gives its digits without the leading space that
                    ' Str adds, so an unlisted value 7 appears as "CapBlink : 7".
                    ResultData = ResultData & vbTab & "CapBlink : " & i & vbNewLine
            End Select

            ResultData = ResultData & vbTab & "CapBlinkRate" & " : " & Str(lnDisplay.CapBlinkRate) & vbNewLine
            ' CapBrightness, like CapBlinkRate above it, is passed to Str as returned, with no
            ' range check. Whatever the device reports appears in the dump.
            ResultData = ResultData & vbTab & "CapBrightness" & " : " & Str(lnDisplay.CapBrightness) & vbNewLine
            ' CapCharacterSet gets its own Select Case over five members. A value that matches
            ' none of them is shown as its number by Case Else.
            i = lnDisplay.CapCharacterSet
            Select Case i
                ' The text after the colon is a fixed string literal, not built from the enum, so
                ' it reads the same however the member is named. Changing a literal here changes
                ' what anyone searching the dump must look for.
                Case CharacterSetCapability.Numeric
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Numeric" & vbNewLine
                Case CharacterSetCapability.Alpha
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Alpha" & vbNewLine
                Case CharacterSetCapability.Ascii
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Ascii" & vbNewLine
                Case CharacterSetCapability.Kana
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Kana" & vbNewLine
                Case CharacterSetCapability.Kanji
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Kanji" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapCharacterSet : " & i & vbNewLine
            End Select

            ' This list includes DisplayCursors.Fixed. The CursorType list further down is kept
            ' separately and does not include it.
            i = lnDisplay.CapCursorType
            Select Case i
                Case DisplayCursors.None
                    ResultData = ResultData & vbTab & "CapCursorType : DisplayCursors.None" & vbNewLine
                Case DisplayCursors.Fixed
                    ResultData = ResultData & vbTab & "CapCursorType : DisplayCursors.Fixed" & vbNewLine
                Case DisplayCursors.Block
                    ResultData = ResultData & vbTab & "CapCursorType : DisplayCursors.Block" & vbNewLine
                Case DisplayCursors.HalfBlock
                    ResultData = ResultData & vbTab & "CapCursorType : DisplayCursors.HalfBlock" & vbNewLine
                Case DisplayCursors.Underline
                    ResultData = ResultData & vbTab & "CapCursorType : DisplayCursors.Underline" & vbNewLine
                Case DisplayCursors.Reverse
                    ResultData = ResultData & vbTab & "CapCursorType : DisplayCursors.Reverse" & vbNewLine
                Case DisplayCursors.Other
                    ResultData = ResultData & vbTab & "CapCursorType : DisplayCursors.Other" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapCursorType : " & i & vbNewLine
            End Select

            ' From CapCustomGlyph to CapMapCharacterSet, each value goes straight through Str.
            ' None of these reads has its own handler, so one that throws ends the whole method.
            ResultData = ResultData & vbTab & "CapCustomGlyph" & " : " & Str(lnDisplay.CapCustomGlyph) & vbNewLine
            ResultData = ResultData & vbTab & "CapDescriptors" & " : " & Str(lnDisplay.CapDescriptors) & vbNewLine
            ResultData = ResultData & vbTab & "CapHMarquee" & " : " & Str(lnDisplay.CapHMarquee) & vbNewLine
            ResultData = ResultData & vbTab & "CapICharWait" & " : " & Str(lnDisplay.CapICharWait) & vbNewLine
            ResultData = ResultData & vbTab & "CapMapCharacterSet" & " : " & Str(lnDisplay.CapMapCharacterSet) & vbNewLine
            ' CapPowerReporting is decoded with the same three PowerReporting cases that the
            ' drawer and printer dumps use, so this property reads alike in all three outputs.
            i = lnDisplay.CapPowerReporting
            Select Case i
                Case PowerReporting.None
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.None" & vbNewLine
                Case PowerReporting.Standard
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.Standard" & vbNewLine
                Case PowerReporting.Advanced
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.Advanced" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapPowerReporting : " & i & vbNewLine
            End Select
            i = lnDisplay.CapReadBack
            ' Only None and Single are listed, so any other CapReadBack value is printed as a
            ' number.
            Select Case i
                Case DisplayReadBack.None
                    ResultData = ResultData & vbTab & "CapReadBack : DisplayReadBack.None" & vbNewLine
                Case DisplayReadBack.Single
                    ' The label written for DisplayReadBack.Single is
                    ' "DisplayReadBack.DispCrbSingle", which differs from the member name. A text
                    ' search of the dump has to use the label as written.
                    ResultData = ResultData & vbTab & "CapReadBack : DisplayReadBack.DispCrbSingle" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapReadBack : " & i & vbNewLine
            End Select
            ' CapReverse uses the same None, All and Each layout as CapBlink, each case with its
            ' own literal label.
            i = lnDisplay.CapReverse
            Select Case i
                Case DisplayReverse.None
                    ResultData = ResultData & vbTab & "CapReverse : DisplayReverse.None" & vbNewLine
                Case DisplayReverse.All
                    ResultData = ResultData & vbTab & "CapReverse : DisplayReverse.All" & vbNewLine
                Case DisplayReverse.Each
                    ResultData = ResultData & vbTab & "CapReverse : DisplayReverse.Each" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapReverse : " & i & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "CapScreenMode" & " : " & Str(lnDisplay.CapScreenMode) & vbNewLine
            ' The statistics capability lines are read only when the service object reports
            ' version 1.12 or later. For older service objects the lines are left out entirely
            ' rather than printed with an empty value.
            If lnDisplay.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "CapStatisticsReporting" & " : " & Str(lnDisplay.CapStatisticsReporting) & vbNewLine
            End If
            ' Each guarded line has its own comparison against the same 1.12 threshold. A version
            ' of 1.11 leaves out both statistics lines, and 1.12.0 includes them. New Version(1,
            ' 12) has an undefined build part, which ranks below 0, so 1.12.0 compares greater.
            If lnDisplay.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "CapUpdateStatistics" & " : " & Str(lnDisplay.CapUpdateStatistics) & vbNewLine
            End If
            ' CapVMarquee is read whatever the version. The order of lines in the dump follows the
            ' order of these statements, so the version only decides whether the two lines above
            ' are present.
            ResultData = ResultData & vbTab & "CapVMarquee" & " : " & Str(lnDisplay.CapVMarquee) & vbNewLine
            ' CharacterSet is matched against constants exposed on LineDisplay rather than against
            ' an enum type. Any value outside those three appears as its number.
            i = lnDisplay.CharacterSet
            Select Case i
                Case LineDisplay.CharacterSetUnicode
                    ResultData = ResultData & vbTab & "CharacterSet : LineDisplay.CharacterSetUnicode" & vbNewLine
                Case LineDisplay.CharacterSetAscii
                    ResultData = ResultData & vbTab & "CharacterSet : LineDisplay.CharacterSetAscii" & vbNewLine
                Case LineDisplay.CharacterSetAnsi
                    ResultData = ResultData & vbTab & "CharacterSet : LineDisplay.CharacterSetAnsi" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CharacterSet : " & i & vbNewLine
            End Select
            ' The list text is whatever OposProperty.ConvListProperty returns for
            ' CharacterSetList, placed after the colon unchanged and with no handler around the
            ' call.
            ResultData = ResultData & vbTab & "CharacterSetList" & " : " & OposProperty.ConvListProperty(lnDisplay.CharacterSetList) & vbNewLine
            ' Text properties such as CheckHealthText are appended without Str, so there is one
            ' space after the colon. An empty text leaves nothing after it.
            ResultData = ResultData & vbTab & "CheckHealthText" & " : " & lnDisplay.CheckHealthText & vbNewLine
            ResultData = ResultData & vbTab & "Claimed" & " : " & Str(lnDisplay.Claimed) & vbNewLine
            ' Columns, CurrentWindow, CursorColumn and CursorRow are read as they stand at this
            ' moment. The dump is a snapshot taken while it is being built, not a cached set of
            ' values.
            ResultData = ResultData & vbTab & "Columns" & " : " & Str(lnDisplay.Columns) & vbNewLine
            ResultData = ResultData & vbTab & "CurrentWindow" & " : " & Str(lnDisplay.CurrentWindow) & vbNewLine
            ResultData = ResultData & vbTab & "CursorColumn" & " : " & Str(lnDisplay.CursorColumn) & vbNewLine
            ResultData = ResultData & vbTab & "CursorRow" & " : " & Str(lnDisplay.CursorRow) & vbNewLine
            i = lnDisplay.CursorType
            ' This list has no DisplayCursors.Fixed case, so a CursorType with that value reaches
            ' Case Else and is printed as its number.
            Select Case i
                Case DisplayCursors.None
                    ResultData = ResultData & vbTab & "CursorType : DisplayCursors.None" & vbNewLine
                Case DisplayCursors.Block
                    ResultData = ResultData & vbTab & "CursorType : DisplayCursors.Block" & vbNewLine
                Case DisplayCursors.HalfBlock
                    ResultData = ResultData & vbTab & "CursorType : DisplayCursors.HalfBlock" & vbNewLine
                Case DisplayCursors.Underline
                    ResultData = ResultData & vbTab & "CursorType : DisplayCursors.Underline" & vbNewLine
                Case DisplayCursors.Reverse
                    ResultData = ResultData & vbTab & "CursorType : DisplayCursors.Reverse" & vbNewLine
                Case DisplayCursors.Other
                    ResultData = ResultData & vbTab & "CursorType : DisplayCursors.Other" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CursorType : " & i & vbNewLine
            End Select
            ' CursorUpdate goes through Str like the other plain values, so its text depends only
            ' on what the property returns.
            ResultData = ResultData & vbTab & "CursorUpdate" & " : " & Str(lnDisplay.CursorUpdate) & vbNewLine
            ' CustomGlyphList is converted by the same OposProperty.ConvListProperty call as
            ' CharacterSetList above, so both lists share one text format.
            ResultData = ResultData & vbTab & "CustomGlyphList" & " : " & OposProperty.ConvListProperty(lnDisplay.CustomGlyphList) & vbNewLine
            ResultData = ResultData & vbTab & "DeviceBrightness" & " : " & Str(lnDisplay.DeviceBrightness) & vbNewLine
            ResultData = ResultData & vbTab & "DeviceColumns" & " : " & Str(lnDisplay.DeviceColumns) & vbNewLine
            ' DeviceDescription is read a second time here for the dump itself, separately from
            ' the read at the start that fills the two outside variables.
            ResultData = ResultData & vbTab & "DeviceDescription" & " : " & lnDisplay.DeviceDescription & vbNewLine
            ResultData = ResultData & vbTab & "DeviceDescriptors" & " : " & Str(lnDisplay.DeviceDescriptors) & vbNewLine
            ResultData = ResultData & vbTab & "DeviceEnabled" & " : " & Str(lnDisplay.DeviceEnabled) & vbNewLine
            ResultData = ResultData & vbTab & "DeviceName" & " : " & lnDisplay.DeviceName & vbNewLine
            ResultData = ResultData & vbTab & "DeviceRows" & " : " & Str(lnDisplay.DeviceRows) & vbNewLine
            ResultData = ResultData & vbTab & "DeviceWindows" & " : " & Str(lnDisplay.DeviceWindows) & vbNewLine
            ' The error codes are taken from fMainForm.dicErrCode, not read from the device. Entry
            ' 2 is used for the display, entry 1 for the drawer and entry 0 for the printer, so
            ' these indexes must stay matched to the order in which that collection is filled.
            ResultData = ResultData & vbTab & "ErrorCode" & " : " & fMainForm.dicErrCode(2).ResultCode.ToString() & vbNewLine
            ' Both error values are turned into text with ToString rather than Str. Their text
            ' therefore follows the ToString of the stored result values and carries no leading
            ' space.
            ResultData = ResultData & vbTab & "ErrorCodeExtended" & " : " & fMainForm.dicErrCode(2).ResultCodeExtended.ToString() & vbNewLine
            ResultData = ResultData & vbTab & "FreezeEvents" & " : " & Str(lnDisplay.FreezeEvents) & vbNewLine
            ResultData = ResultData & vbTab & "GlyphHeight" & " : " & Str(lnDisplay.GlyphHeight) & vbNewLine
            ResultData = ResultData & vbTab & "GlyphWidth" & " : " & Str(lnDisplay.GlyphWidth) & vbNewLine
            ResultData = ResultData & vbTab & "InterCharacterWait" & " : " & Str(lnDisplay.InterCharacterWait) & vbNewLine
            ResultData = ResultData & vbTab & "MapCharacterSet" & " : " & Str(lnDisplay.MapCharacterSet) & vbNewLine
            ' Walk is labelled "DisplayMarqueeFormat.DispMfWalk", while Place uses its plain
            ' member name. These two are the only values named.
            i = lnDisplay.MarqueeFormat
            Select Case i
                Case DisplayMarqueeFormat.Walk
                    ResultData = ResultData & vbTab & "MarqueeFormat : DisplayMarqueeFormat.DispMfWalk" & vbNewLine
                Case DisplayMarqueeFormat.Place
                    ResultData = ResultData & vbTab & "MarqueeFormat : DisplayMarqueeFormat.Place" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "MarqueeFormat : " & i & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "MarqueeRepeatWait" & " : " & Str(lnDisplay.MarqueeRepeatWait) & vbNewLine
            ' MarqueeType names six members. Any other value is printed as its number.
            i = lnDisplay.MarqueeType
            Select Case i
                Case DisplayMarqueeType.None
                    ResultData = ResultData & vbTab & "MarqueeType : DisplayMarqueeType.None" & vbNewLine
                Case DisplayMarqueeType.Init
                    ResultData = ResultData & vbTab & "MarqueeType : DisplayMarqueeType.Init" & vbNewLine
                Case DisplayMarqueeType.Up
                    ResultData = ResultData & vbTab & "MarqueeType : DisplayMarqueeType.Up" & vbNewLine
                Case DisplayMarqueeType.Down
                    ResultData = ResultData & vbTab & "MarqueeType : DisplayMarqueeType.Down" & vbNewLine
                Case DisplayMarqueeType.Left
                    ResultData = ResultData & vbTab & "MarqueeType : DisplayMarqueeType.Left" & vbNewLine
                Case DisplayMarqueeType.Right
                    ResultData = ResultData & vbTab & "MarqueeType : DisplayMarqueeType.Right" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "MarqueeType : " & i & vbNewLine
            End Select
            ' MarqueeUnitWait, MaximumX and MaximumY each go through Str. None of them is guarded,
            ' so a failing read ends the method.
            ResultData = ResultData & vbTab & "MarqueeUnitWait" & " : " & Str(lnDisplay.MarqueeUnitWait) & vbNewLine
            ResultData = ResultData & vbTab & "MaximumX" & " : " & Str(lnDisplay.MaximumX) & vbNewLine
            ResultData = ResultData & vbTab & "MaximumY" & " : " & Str(lnDisplay.MaximumY) & vbNewLine
            ' PowerNotify is decoded with only Disabled and Enabled. Any other value falls to Case
            ' Else.
            i = lnDisplay.PowerNotify
            Select Case i
                Case PowerNotification.Disabled
                    ResultData = ResultData & vbTab & "PowerNotify : PowerNotification.Disabled" & vbNewLine
                Case PowerNotification.Enabled
                    ResultData = ResultData & vbTab & "PowerNotify : PowerNotification.Enabled" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PowerNotify : " & i & vbNewLine
            End Select
            ' The empty parentheses after PowerState make no difference, because a VB property is
            ' read the same way with or without them.
            i = lnDisplay.PowerState()
            Select Case i
                Case PowerState.Unknown
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Unknown" & vbNewLine
                Case PowerState.Online
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Online" & vbNewLine
                Case PowerState.Off
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Off" & vbNewLine
                Case PowerState.Offline
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Offline" & vbNewLine
                Case PowerState.OffOffline
                    ResultData = ResultData & vbTab & "PowerState : PowerState.OffOffline" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PowerState : " & i & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "Rows" & " : " & Str(lnDisplay.Rows) & vbNewLine
            ' ScreenMode is printed as a number only. The list of modes follows on the next line
            ' through ConvListProperty.
            ResultData = ResultData & vbTab & "ScreenMode" & " : " & Str(lnDisplay.ScreenMode) & vbNewLine
            ResultData = ResultData & vbTab & "ScreenModeList" & " : " & OposProperty.ConvListProperty(lnDisplay.ScreenModeList) & vbNewLine
            ResultData = ResultData & vbTab & "ServiceObjectDescription" & " : " & lnDisplay.ServiceObjectDescription & vbNewLine
            ' Version.ToString joins the defined parts with dots, so a service object at 1.14.0
            ' appears as "ServiceObjectVersion : 1.14.0".
            ResultData = ResultData & vbTab & "ServiceObjectVersion" & " : " & lnDisplay.ServiceObjectVersion.ToString() & vbNewLine
            ' State is read again here. The Closed branch can only appear if the device was closed
            ' after the check at the top of the method.
            i = lnDisplay.State
            Select Case i
                Case ControlState.Closed
                    ResultData = ResultData & vbTab & "State : ControlState.Closed" & vbNewLine
                Case ControlState.Idle
                    ResultData = ResultData & vbTab & "State : ControlState.Idle" & vbNewLine
                Case ControlState.Busy
                    ResultData = ResultData & vbTab & "State : ControlState.Busy" & vbNewLine
                Case ControlState.Error
                    ResultData = ResultData & vbTab & "State : ControlState.Error" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "State : " & i & vbNewLine
            End Select

            ' The caller's string is replaced, not appended to. A caller that wants the display,
            ' drawer and printer text together has to join the separate results itself.
            PropertyData = ResultData

        End If

    End Sub


    '========================================
    '========================================
    ' comGetDrawerProperty
    ' cash drawer 動的プロパティ値一括取得
    ' cash drawer のプロパティ名を全取得する

    Public Sub comGetDrawerProperty(ByRef csdrawer As CashDrawer, ByRef PropertyData As String)

        ' Same layout for the cash drawer, starting with an empty line and enclosed in START and
        ' END marker lines. A closed drawer, or an exception from any property read, leaves
        ' PropertyData as the caller passed it.
        Dim ResultData As String

        Dim i As Integer

        ' ResultData starts empty and is only handed back when the drawer is not closed.
        ResultData = ""

        ' As in the display dump, this State test is the only guard, and none of the reads below
        ' has a handler of its own.
        If csdrawer.State <> ControlState.Closed Then

            ' The empty first line sets this block apart from any text placed in front of it when
            ' dumps are joined.
            ResultData = ResultData & vbNewLine
            ' The marker is written with exactly the spelling shown here. Anything that looks for
            ' this block must match that text.
            ResultData = ResultData & vbTab & "[ CHASHDRAWER PROPERTIES START]" & vbNewLine

            ' The parentheses after CapPowerReporting do not change the read.
            i = csdrawer.CapPowerReporting()
            Select Case i
                Case PowerReporting.None
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.None" & vbNewLine
                Case PowerReporting.Standard
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.Standard" & vbNewLine
                Case PowerReporting.Advanced
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.Advanced" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapPowerReporting : " & i & vbNewLine
            End Select
            ' Statistics lines appear only when the service object reports version 1.12 or later.
            If csdrawer.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "CapStatisticsReporting" & " : " & Str(csdrawer.CapStatisticsReporting) & vbNewLine
            End If
            ' CapStatus and CapStatusMultiDrawerDetect have no version check, so they appear for
            ' every open drawer, between the two version-guarded lines.
            ResultData = ResultData & vbTab & "CapStatus" & " : " & Str(csdrawer.CapStatus) & vbNewLine
            ResultData = ResultData & vbTab & "CapStatusMultiDrawerDetect" & " : " & Str(csdrawer.CapStatusMultiDrawerDetect) & vbNewLine
            If csdrawer.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "CapUpdateStatistics" & " : " & Str(csdrawer.CapUpdateStatistics) & vbNewLine
            End If
            ' CheckHealthText and DeviceDescription are appended as text without Str, so an empty
            ' value leaves nothing after the colon.
            ResultData = ResultData & vbTab & "CheckHealthText" & " : " & csdrawer.CheckHealthText & vbNewLine
            ResultData = ResultData & vbTab & "Claimed" & " : " & Str(csdrawer.Claimed) & vbNewLine
            ResultData = ResultData & vbTab & "DeviceDescription" & " : " & csdrawer.DeviceDescription & vbNewLine
            ResultData = ResultData & vbTab & "DeviceEnabled" & " : " & Str(csdrawer.DeviceEnabled) & vbNewLine
            ResultData = ResultData & vbTab & "DeviceName" & " : " & csdrawer.DeviceName & vbNewLine
            ' DrawerOpened is read while the dump is being built, so the line shows the drawer as
            ' it is at that moment.
            ResultData = ResultData & vbTab & "DrawerOpened" & " : " & Str(csdrawer.DrawerOpened) & vbNewLine
            ' Entry 1 of dicErrCode belongs to the drawer.
            ResultData = ResultData & vbTab & "ErrorCode" & " : " & fMainForm.dicErrCode(1).ResultCode.ToString() & vbNewLine
            ' ErrorCodeExtended comes from the same stored entry as the ErrorCode line above it,
            ' so the two lines always describe one recorded result.
            ResultData = ResultData & vbTab & "ErrorCodeExtended" & " : " & fMainForm.dicErrCode(1).ResultCodeExtended.ToString() & vbNewLine
            ResultData = ResultData & vbTab & "FreezeEvents" & " : " & Str(csdrawer.FreezeEvents) & vbNewLine
            ' PowerNotify and PowerState use the same case lists as in the display dump, so equal
            ' values produce identical lines.
            i = csdrawer.PowerNotify
            Select Case i
                Case PowerNotification.Disabled
                    ResultData = ResultData & vbTab & "PowerNotify : PowerNotification.Disabled" & vbNewLine
                Case PowerNotification.Enabled
                    ResultData = ResultData & vbTab & "PowerNotify : PowerNotification.Enabled" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PowerNotify : " & i & vbNewLine
            End Select
            i = csdrawer.PowerState
            Select Case i
                Case PowerState.Unknown
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Unknown" & vbNewLine
                Case PowerState.Online
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Online" & vbNewLine
                Case PowerState.Off
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Off" & vbNewLine
                Case PowerState.Offline
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Offline" & vbNewLine
                Case PowerState.OffOffline
                    ResultData = ResultData & vbTab & "PowerState : PowerState.OffOffline" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PowerState : " & i & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "ServiceObjectDescription" & " : " & csdrawer.ServiceObjectDescription & vbNewLine
            ' The version is printed with Version.ToString, so a service object at 1.14.0 shows as
            ' "1.14.0".
            ResultData = ResultData & vbTab & "ServiceObjectVersion" & " : " & csdrawer.ServiceObjectVersion.ToString() & vbNewLine
            ' State is read once more here. Closed can only appear if the drawer was closed after
            ' the check at the top.
            i = csdrawer.State
            Select Case i
                Case ControlState.Closed
                    ResultData = ResultData & vbTab & "State : ControlState.Closed" & vbNewLine
                Case ControlState.Idle
                    ResultData = ResultData & vbTab & "State : ControlState.Idle" & vbNewLine
                Case ControlState.Busy
                    ResultData = ResultData & vbTab & "State : ControlState.Busy" & vbNewLine
                Case ControlState.Error
                    ResultData = ResultData & vbTab & "State : ControlState.Error" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "State : " & i & vbNewLine
            End Select

            ' The END marker closes the block, which lets a reader of joined dumps tell where the
            ' drawer lines stop.
            ResultData = ResultData & vbTab & "[ CHASHDRAWER PROPERTIES END]" & vbNewLine

            ' As with the display, the caller's value is replaced by this block rather than
            ' extended.
            PropertyData = ResultData

        End If

    End Sub


    ''' <summary>
    ''' Builds the same "Name : value" dump for the POS printer, starting with an empty line and
    ''' enclosed in START and END marker lines. Unlike the display and drawer dumps, many reads here
    ''' sit in their own Try block: a failing read writes the name with an empty value and the dump
    ''' carries on, so the set of names in the output stays the same. Reads outside a Try, including
    ''' the ServiceObjectVersion comparisons, still abort the whole method. In that case
    ''' PropertyData is left as the caller passed it. The same happens when the printer is closed.
    ''' </summary>
    Public Sub comGetPrinterProperty(ByRef psprinter As PosPrinter, ByRef PropertyData As String)

        Dim ResultData As String

        Dim i As Integer
        ' ResultData is emptied before the State check, so a closed printer leaves it unused and
        ' PropertyData untouched.
        ResultData = ""

        ' Only this test guards the reads that sit outside a Try. A printer that is open but not
        ' enabled still goes through all of them.
        If psprinter.State <> ControlState.Closed Then

            ResultData = ResultData & vbNewLine
            ResultData = ResultData & vbTab & "[ POSPRINTER PROPERTIES START]" & vbNewLine

            ' AsyncMode is the first value after the START marker. Like every Str line without a
            ' Try, a failure here ends the method.
            ResultData = ResultData & vbTab & "AsyncMode" & " : " & Str(psprinter.AsyncMode) & vbNewLine
            i = psprinter.CapCharacterSet
            ' This list has Unicode but no Numeric case, unlike the display's CapCharacterSet
            ' list. A printer reporting Numeric is therefore shown as its number.
            Select Case i
                Case CharacterSetCapability.Alpha
                    ' The numbers in parentheses are fixed text in the label, not read from the
                    ' enum.
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Alpha (1)" & vbNewLine
                Case CharacterSetCapability.Ascii
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Ascii (998)" & vbNewLine
                Case CharacterSetCapability.Kana
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Kana (10)" & vbNewLine
                Case CharacterSetCapability.Kanji
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Kanji (11)" & vbNewLine
                Case CharacterSetCapability.Unicode
                    ResultData = ResultData & vbTab & "CapCharacterSet : CharacterSetCapability.Unicode (997)" & vbNewLine
                Case Else

                    ' CStr(i) gives the digits without a leading space, the same text that & gives
                    ' for an Integer in the display dump.
                    ResultData = ResultData & vbTab & "CapCharacterSet : " & CStr(i) & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "CapConcurrentJrnRec" & " : " & Str(psprinter.CapConcurrentJrnRec) & vbNewLine
            ResultData = ResultData & vbTab & "CapConcurrentJrnSlp" & " : " & Str(psprinter.CapConcurrentJrnSlp) & vbNewLine
            ResultData = ResultData & vbTab & "CapConcurrentPageMode" & " : " & Str(psprinter.CapConcurrentPageMode) & vbNewLine
            ResultData = ResultData & vbTab & "CapConcurrentRecSlp" & " : " & Str(psprinter.CapConcurrentRecSlp) & vbNewLine
            ' The parentheses after CapCoverSensor do not change the read.
            ResultData = ResultData & vbTab & "CapCoverSensor" & " : " & Str(psprinter.CapCoverSensor()) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrn2Color" & " : " & Str(psprinter.CapJrn2Color) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrnBold" & " : " & Str(psprinter.CapJrnBold) & vbNewLine
            ' A value that combines several sensor members matches none of the single cases and
            ' reaches Case Else as one number.
            i = psprinter.CapJrnCartridgeSensor
            Select Case i
                Case PrinterCartridgeSensors.None
                    ResultData = ResultData & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.None" & vbNewLine
                Case PrinterCartridgeSensors.Removed
                    ResultData = ResultData & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.Removed" & vbNewLine
                Case PrinterCartridgeSensors.Empty
                    ResultData = ResultData & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.Empty" & vbNewLine
                Case PrinterCartridgeSensors.NearEnd
                    ResultData = ResultData & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.NearEnd" & vbNewLine
                Case PrinterCartridgeSensors.Cleaning
                    ResultData = ResultData & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.Cleaning" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapJrnCartridgeSensor : " & CStr(i) & vbNewLine
            End Select
            ' Each colour case matches exactly one member. A value that combines colours is
            ' printed as its number.
            i = psprinter.CapJrnColor
            Select Case i
                Case PrinterColors.None
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.None" & vbNewLine
                Case PrinterColors.Primary
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Primary" & vbNewLine
                Case PrinterColors.Custom1
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Custom1" & vbNewLine
                Case PrinterColors.Custom2
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Custom2" & vbNewLine
                Case PrinterColors.Custom3
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Custom3" & vbNewLine
                Case PrinterColors.Custom4
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Custom4" & vbNewLine
                Case PrinterColors.Custom5
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Custom5" & vbNewLine
                Case PrinterColors.Custom6
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Custom6" & vbNewLine
                Case PrinterColors.Cyan
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Cyan" & vbNewLine
                Case PrinterColors.Magenta
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Magenta" & vbNewLine
                Case PrinterColors.Yellow
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Yellow" & vbNewLine
                Case PrinterColors.Full
                    ResultData = ResultData & vbTab & "CapJrnColor : PrinterColors.Full" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapJrnColor : " & CStr(i) & vbNewLine
            End Select
            ' The written names use the spelling "Dhigh" and "Dwide", while the properties read
            ' are CapJrnDHigh and CapJrnDWide. The label text, not the property name, is what
            ' appears in the dump.
            ResultData = ResultData & vbTab & "CapJrnDhigh" & " : " & Str(psprinter.CapJrnDHigh) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrnDwide" & " : " & Str(psprinter.CapJrnDWide) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrnDwideDhigh" & " : " & Str(psprinter.CapJrnDWideDHigh) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrnEmptySensor" & " : " & Str(psprinter.CapJrnEmptySensor) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrnItalic" & " : " & Str(psprinter.CapJrnItalic) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrnNearEndSensor" & " : " & Str(psprinter.CapJrnNearEndSensor) & vbNewLine
            ResultData = ResultData & vbTab & "CapJrnPresent" & " : " & Str(psprinter.CapJrnPresent) & vbNewLine
            ' The journal capability lines end here. The version-guarded CapMapCharacterSet and
            ' the power reporting line come before the receipt block starts.
            ResultData = ResultData & vbTab & "CapJrnUnderline" & " : " & Str(psprinter.CapJrnUnderline) & vbNewLine
            ' Read only when the service object reports version 1.12 or later. Otherwise the line
            ' is omitted.
            If psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "CapMapCharacterSet" & " : " & Str(psprinter.CapMapCharacterSet) & vbNewLine
            End If
            i = psprinter.CapPowerReporting
            Select Case i
                Case PowerReporting.None
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.None" & vbNewLine
                Case PowerReporting.Standard
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.Standard" & vbNewLine
                Case PowerReporting.Advanced
                    ResultData = ResultData & vbTab & "CapPowerReporting : PowerReporting.Advanced" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapPowerReporting : " & CStr(i) & vbNewLine
            End Select
            ' The receipt capability lines run in the same order as the journal lines above, with
            ' receipt-only entries such as BarCode and Bitmap added in between.
            ResultData = ResultData & vbTab & "CapRec2Color" & " : " & Str(psprinter.CapRec2Color) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecBarCode" & " : " & Str(psprinter.CapRecBarCode) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecBitmap" & " : " & Str(psprinter.CapRecBitmap) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecBold" & " : " & Str(psprinter.CapRecBold) & vbNewLine
            i = psprinter.CapRecCartridgeSensor
            Select Case i
                Case PrinterCartridgeSensors.None
                    ResultData = ResultData & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.None" & vbNewLine
                Case PrinterCartridgeSensors.Removed
                    ResultData = ResultData & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.Removed" & vbNewLine
                Case PrinterCartridgeSensors.Empty
                    ResultData = ResultData & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.Empty" & vbNewLine
                Case PrinterCartridgeSensors.NearEnd
                    ResultData = ResultData & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.NearEnd" & vbNewLine
                Case PrinterCartridgeSensors.Cleaning
                    ResultData = ResultData & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.Cleaning" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapRecCartridgeSensor : " & CStr(i) & vbNewLine
            End Select
            i = psprinter.CapRecColor
            Select Case i
                Case PrinterColors.None
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.None" & vbNewLine
                Case PrinterColors.Primary
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Primary" & vbNewLine
                Case PrinterColors.Custom1
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Custom1" & vbNewLine
                Case PrinterColors.Custom2
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Custom2" & vbNewLine
                Case PrinterColors.Custom3
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Custom3" & vbNewLine
                Case PrinterColors.Custom4
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Custom4" & vbNewLine
                Case PrinterColors.Custom5
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Custom5" & vbNewLine
                Case PrinterColors.Custom6
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Custom6" & vbNewLine
                Case PrinterColors.Cyan
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Cyan" & vbNewLine
                Case PrinterColors.Magenta
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Magenta" & vbNewLine
                Case PrinterColors.Yellow
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Yellow" & vbNewLine
                Case PrinterColors.Full
                    ResultData = ResultData & vbTab & "CapRecColor : PrinterColors.Full" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapRecColor : " & CStr(i) & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "CapRecDhigh" & " : " & Str(psprinter.CapRecDHigh) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecDwide" & " : " & Str(psprinter.CapRecDWide) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecDwideDhigh" & " : " & Str(psprinter.CapRecDWideDHigh) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecEmptySensor" & " : " & Str(psprinter.CapRecEmptySensor) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecItalic" & " : " & Str(psprinter.CapRecItalic) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecLeft90" & " : " & Str(psprinter.CapRecLeft90) & vbNewLine
            ' These labels drop the "To" of the member names, so PrinterMarkFeeds.ToTakeup appears
            ' as "PrinterMarkFeeds.Takeup" and ToCutter appears as "PrinterMarkFeeds.Cutter".
            i = psprinter.CapRecMarkFeed
            Select Case i
                Case PrinterMarkFeeds.None
                    ResultData = ResultData & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.None" & vbNewLine
                Case PrinterMarkFeeds.ToTakeup
                    ResultData = ResultData & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.Takeup" & vbNewLine
                Case PrinterMarkFeeds.ToCutter
                    ResultData = ResultData & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.Cutter" & vbNewLine
                Case PrinterMarkFeeds.ToCurrentTopOfForm
                    ResultData = ResultData & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.CurrentTopOfForm" & vbNewLine
                Case PrinterMarkFeeds.ToNextTopOfForm
                    ResultData = ResultData & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.NextTopOfForm" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapRecMarkFeed : " & CStr(i) & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "CapRecNearEndSensor" & " : " & Str(psprinter.CapRecNearEndSensor) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecPageMode" & " : " & Str(psprinter.CapRecPageMode) & vbNewLine
            ' The label "CapRecPapercut" keeps its own capitalisation, independent of the
            ' CapRecPaperCut property it reads.
            ResultData = ResultData & vbTab & "CapRecPapercut" & " : " & Str(psprinter.CapRecPaperCut) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecPresent" & " : " & Str(psprinter.CapRecPresent) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecRight90" & " : " & Str(psprinter.CapRecRight90) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecRotate180" & " : " & Str(psprinter.CapRecRotate180) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecStamp" & " : " & Str(psprinter.CapRecStamp) & vbNewLine
            ResultData = ResultData & vbTab & "CapRecUnderline" & " : " & Str(psprinter.CapRecUnderline) & vbNewLine
            ' The slip capability lines follow the receipt block with the same pattern, and
            ' slip-only entries such as BothSidesPrint and FullSlip are added in between.
            ResultData = ResultData & vbTab & "CapSlp2Color" & " : " & Str(psprinter.CapSlp2Color) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpBarCode" & " : " & Str(psprinter.CapSlpBarCode) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpBitmap" & " : " & Str(psprinter.CapSlpBitmap) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpBold" & " : " & Str(psprinter.CapSlpBold) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpBothSidesPrint" & " : " & Str(psprinter.CapSlpBothSidesPrint) & vbNewLine
            ' This case list is the same as for the journal and receipt sensors, and only single
            ' members are named.
            i = psprinter.CapSlpCartridgeSensor
            Select Case i
                Case PrinterCartridgeSensors.None
                    ResultData = ResultData & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.None" & vbNewLine
                Case PrinterCartridgeSensors.Removed
                    ResultData = ResultData & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.Removed" & vbNewLine
                Case PrinterCartridgeSensors.Empty
                    ResultData = ResultData & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.Empty" & vbNewLine
                Case PrinterCartridgeSensors.NearEnd
                    ResultData = ResultData & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.NearEnd" & vbNewLine
                Case PrinterCartridgeSensors.Cleaning
                    ResultData = ResultData & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.Cleaning" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapSlpCartridgeSensor : " & CStr(i) & vbNewLine
            End Select
            i = psprinter.CapSlpColor
            Select Case i
                Case PrinterColors.None
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.None" & vbNewLine
                Case PrinterColors.Primary
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Primary" & vbNewLine
                Case PrinterColors.Custom1
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Custom1" & vbNewLine
                Case PrinterColors.Custom2
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Custom2" & vbNewLine
                Case PrinterColors.Custom3
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Custom3" & vbNewLine
                Case PrinterColors.Custom4
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Custom4" & vbNewLine
                Case PrinterColors.Custom5
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Custom5" & vbNewLine
                Case PrinterColors.Custom6
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Custom6" & vbNewLine
                Case PrinterColors.Cyan
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Cyan" & vbNewLine
                Case PrinterColors.Magenta
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Magenta" & vbNewLine
                Case PrinterColors.Yellow
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Yellow" & vbNewLine
                Case PrinterColors.Full
                    ResultData = ResultData & vbTab & "CapSlpColor : PrinterColors.Full" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CapSlpColor : " & CStr(i) & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "CapSlpDhigh" & " : " & Str(psprinter.CapSlpDHigh) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpDwide" & " : " & Str(psprinter.CapSlpDWide) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpDwideDhigh" & " : " & Str(psprinter.CapSlpDWideDHigh) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpEmptySensor" & " : " & Str(psprinter.CapSlpEmptySensor) & vbNewLine
            ' The label is written as "CapSlpFullslip", although the property read is
            ' CapSlpFullSlip.
            ResultData = ResultData & vbTab & "CapSlpFullslip" & " : " & Str(psprinter.CapSlpFullSlip) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpItalic" & " : " & Str(psprinter.CapSlpItalic) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpLeft90" & " : " & Str(psprinter.CapSlpLeft90) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpNearEndSensor" & " : " & Str(psprinter.CapSlpNearEndSensor) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpPageMode" & " : " & Str(psprinter.CapSlpPageMode) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpPresent" & " : " & Str(psprinter.CapSlpPresent) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpRight90" & " : " & Str(psprinter.CapSlpRight90) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpRotate180" & " : " & Str(psprinter.CapSlpRotate180) & vbNewLine
            ResultData = ResultData & vbTab & "CapSlpUnderline" & " : " & Str(psprinter.CapSlpUnderline) & vbNewLine
            If psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "CapStatisticsReporting" & " : " & Str(psprinter.CapStatisticsReporting) & vbNewLine
            End If
            ' CapTransaction sits between two version-guarded lines but is read whatever the
            ' version.
            ResultData = ResultData & vbTab & "CapTransaction" & " : " & Str(psprinter.CapTransaction) & vbNewLine
            If psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "CapUpdateStatistics" & " : " & Str(psprinter.CapUpdateStatistics) & vbNewLine
            End If
            ' CartridgeNotify names only Disabled and Enabled. Any other value is printed as its
            ' number.
            i = psprinter.CartridgeNotify
            Select Case i
                Case PrinterCartridgeNotify.Disabled
                    ResultData = ResultData & vbTab & "CartridgeNotify : PrinterCartridgeNotify.Disabled" & vbNewLine
                Case PrinterCartridgeNotify.Enabled
                    ResultData = ResultData & vbTab & "CartridgeNotify : PrinterCartridgeNotify.Enabled" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "CartridgeNotify : " & CStr(i) & vbNewLine
            End Select
            ' CharacterSet is read inside its own Try. If the read fails, the line is written with
            ' an empty value instead of ending the dump.
            Try
                i = psprinter.CharacterSet()
                Select Case i
                    Case PosPrinter.CharacterSetUnicode
                        ResultData = ResultData & vbTab & "CharacterSet : PosPrinter.CharacterSetUnicode (997)" & vbNewLine
                    Case PosPrinter.CharacterSetAscii
                        ResultData = ResultData & vbTab & "CharacterSet : PosPrinter.CharacterSetAscii (998)" & vbNewLine
                    Case PosPrinter.CharacterSetAnsi
                        ResultData = ResultData & vbTab & "CharacterSet : PosPrinter.CharacterSetAnsi (999)" & vbNewLine
                    Case Else
                        ResultData = ResultData & vbTab & "CharacterSet : " & CStr(i) & vbNewLine
                End Select
            Catch excep As Exception
                ' The caught exception is discarded. Only the empty value after the colon shows
                ' that the read failed, and nothing records why.
                ResultData = ResultData & vbTab & "CharacterSet : " & vbNewLine
            End Try
            ' CharacterSetList has no Try, even though CharacterSet just above has one. An
            ' exception from it ends the method and leaves PropertyData unchanged.
            ResultData = ResultData & vbTab & "CharacterSetList" & " : " & OposProperty.ConvListProperty(psprinter.CharacterSetList()) & vbNewLine
            ResultData = ResultData & vbTab & "CheckHealthText" & " : " & psprinter.CheckHealthText & vbNewLine
            ' CheckHealthText and Claimed are unguarded reads, like most of the lines between the
            ' handled blocks.
            ResultData = ResultData & vbTab & "Claimed" & " : " & Str(psprinter.Claimed) & vbNewLine

            ' プリンタによってはOPOSエラーなる
            Try

                ResultData = ResultData & vbTab & "CoverOpen" & " : " & Str(psprinter.CoverOpen) & vbNewLine
            Catch excep As Exception
                ' A failing CoverOpen read leaves the name with nothing after the colon, the same
                ' form as every other caught read.
                ResultData = ResultData & vbTab & "CoverOpen : " & vbNewLine
            End Try
            ResultData = ResultData & vbTab & "DeviceDescription" & " : " & psprinter.DeviceDescription & vbNewLine
            ResultData = ResultData & vbTab & "DeviceEnabled" & " : " & Str(psprinter.DeviceEnabled) & vbNewLine
            ' DeviceName is appended as text, so there is one space after the colon.
            ResultData = ResultData & vbTab & "DeviceName" & " : " & psprinter.DeviceName & vbNewLine
            ' Entry 0 of dicErrCode belongs to the printer.
            ResultData = ResultData & vbTab & "ErrorCode" & " : " & fMainForm.dicErrCode(0).ResultCode.ToString() & vbNewLine
            ' ErrorCodeExtended comes from the same stored entry 0 as ErrorCode above it,
            ' converted with ToString.
            ResultData = ResultData & vbTab & "ErrorCodeExtended" & " : " & fMainForm.dicErrCode(0).ResultCodeExtended.ToString() & vbNewLine
            ' ErrorLevel is read outside any Try, so a failure here ends the dump.
            i = psprinter.ErrorLevel
            Select Case i
                Case PrinterErrorLevel.None
                    ResultData = ResultData & vbTab & "ErrorLevel : PrinterErrorLevel.None" & vbNewLine
                Case PrinterErrorLevel.Recoverable
                    ResultData = ResultData & vbTab & "ErrorLevel : PrinterErrorLevel.Recoverable" & vbNewLine
                Case PrinterErrorLevel.Fatal
                    ResultData = ResultData & vbTab & "ErrorLevel : PrinterErrorLevel.Fatal" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "ErrorLevel : " & CStr(i) & vbNewLine
            End Select
            ' ErrorStation has no None case. A value of PrinterStation.None therefore reaches Case
            ' Else and is printed as its number.
            i = psprinter.ErrorStation
            Select Case i
                Case PrinterStation.Journal
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.Journal" & vbNewLine
                Case PrinterStation.Receipt
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.Receipt" & vbNewLine
                Case PrinterStation.Slip
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.Slip" & vbNewLine
                ' Or combines two station flags into one value. These cases match only when the
                ' error is reported on exactly those two stations. Any other combination falls to
                ' Case Else and is printed as a number.
                Case PrinterStation.Journal Or PrinterStation.Receipt
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.Journal Or PrinterStation.Receipt" & vbNewLine
                Case PrinterStation.Journal Or PrinterStation.Slip
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.Journal Or PrinterStation.Slip" & vbNewLine
                Case PrinterStation.Receipt Or PrinterStation.Slip
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.Receipt Or PrinterStation.Slip" & vbNewLine
                ' Select Case takes the first matching Case. If one of these named members equals
                ' one of the Or combinations above, the earlier label is the one written.
                Case PrinterStation.TwoReceiptJournal
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.TwoReceiptJournal" & vbNewLine
                Case PrinterStation.TwoSlipJournal
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.TwoSlipJournal" & vbNewLine
                Case PrinterStation.TwoSlipReceipt
                    ResultData = ResultData & vbTab & "ErrorStation : PrinterStation.TwoSlipReceipt" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "ErrorStation : " & CStr(i) & vbNewLine
            End Select
            ' ErrorString is appended as text, so an empty string leaves nothing after the colon.
            ResultData = ResultData & vbTab & "ErrorString" & " : " & psprinter.ErrorString & vbNewLine
            ' FlagWhenIdle is read without a handler, unlike the journal reads that follow.
            ResultData = ResultData & vbTab & "FlagWhenIdle" & " : " & Str(psprinter.FlagWhenIdle) & vbNewLine
            ' String.Join separates the typeface names with commas. An empty list gives an empty
            ' value after the colon.
            ResultData = ResultData & vbTab & "FontTypefaceList" & " : " & String.Join(",", psprinter.FontTypefaceList) & vbNewLine
            ResultData = ResultData & vbTab & "FreezeEvents" & " : " & Str(psprinter.FreezeEvents) & vbNewLine
            ' From here on, each journal station property is read in its own Try. One failing read
            ' then leaves an empty value without stopping the later ones.
            Try
                i = psprinter.JrnCartridgeState
                Select Case i
                    Case PrinterCartridgeStates.Unknown : ResultData = ResultData & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Unknown" & vbNewLine
                    ' The label spells the member "OK", while the Case tests
                    ' PrinterCartridgeStates.Ok.
                    Case PrinterCartridgeStates.Ok : ResultData = ResultData & vbTab & "JrnCartridgeState : PrinterCartridgeStates.OK" & vbNewLine
                    Case PrinterCartridgeStates.Removed : ResultData = ResultData & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Removed" & vbNewLine
                    Case PrinterCartridgeStates.Empty : ResultData = ResultData & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Empty" & vbNewLine
                    Case PrinterCartridgeStates.NearEnd : ResultData = ResultData & vbTab & "JrnCartridgeState : PrinterCartridgeStates.NearEnd" & vbNewLine
                    Case PrinterCartridgeStates.Cleaning : ResultData = ResultData & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Cleaning" & vbNewLine
                    Case Else : ResultData = ResultData & vbTab & "JrnCartridgeState : " & CStr(i) & vbNewLine
                End Select
            Catch excep As Exception
                ' The whole Select Case sits inside the Try, and a branch appends only after the
                ' read has succeeded. A failing read therefore adds just this empty line and no
                ' partial one.
                ResultData = ResultData & vbTab & "JrnCartridgeState : " & vbNewLine
            End Try
            Try
                ' The property is read while the right side is evaluated, before the assignment. A
                ' throwing read leaves ResultData as it was, and the Catch adds the empty line, so
                ' no half-built line remains in the text.
                ResultData = ResultData & vbTab & "JrnCurrentCartridge" & " : " & Str(psprinter.JrnCurrentCartridge) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnCurrentCartridge : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "JrnEmpty" & " : " & Str(psprinter.JrnEmpty) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnEmpty : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "JrnLetterQuality" & " : " & Str(psprinter.JrnLetterQuality) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnLetterQuality : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "JrnLineChars" & " : " & Str(psprinter.JrnLineChars) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnLineChars : " & vbNewLine
            End Try
            Try
                ' Here the list conversion sits inside a Try, so an exception from either the read
                ' or ConvListProperty gives an empty value.
                ResultData = ResultData & vbTab & "JrnLineCharsList" & " : " & OposProperty.ConvListProperty(psprinter.JrnLineCharsList()) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnLineCharsList : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "JrnLineHeight" & " : " & Str(psprinter.JrnLineHeight) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnLineHeight : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "JrnLineSpacing" & " : " & Str(psprinter.JrnLineSpacing) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnLineSpacing : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "JrnLineWidth" & " : " & Str(psprinter.JrnLineWidth) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnLineWidth : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "JrnNearEnd" & " : " & Str(psprinter.JrnNearEnd) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "JrnNearEnd : " & vbNewLine
            End Try
            ' Read only when the service object reports version 1.12 or later. Otherwise the line
            ' is omitted.
            If psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "MapCharacterSet" & " : " & Str(psprinter.MapCharacterSet) & vbNewLine
            End If
            ' MapMode is decoded against four members and is outside any Try.
            i = psprinter.MapMode()
            Select Case i
                Case MapMode.Dots
                    ResultData = ResultData & vbTab & "MapMode : MapMode.Dots" & vbNewLine
                Case MapMode.Twips
                    ResultData = ResultData & vbTab & "MapMode : MapMode.Twips" & vbNewLine
                Case MapMode.English
                    ResultData = ResultData & vbTab & "MapMode : MapMode.English" & vbNewLine
                Case MapMode.Metric
                    ResultData = ResultData & vbTab & "MapMode : MapMode.Metric" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "MapMode : " & CStr(i) & vbNewLine
            End Select
            ' The label reads "OutputID" while the property is OutputId, and the value goes
            ' through Str.
            ResultData = ResultData & vbTab & "OutputID" & " : " & Str(psprinter.OutputId) & vbNewLine
            ' PageModeArea's text is whatever ToString of the returned value gives. It is not
            ' passed through Str and has no handler.
            ResultData = ResultData & vbTab & "PageModeArea" & " : " & psprinter.PageModeArea.ToString() & vbNewLine
            i = psprinter.PageModeDescriptor()
            Dim intLabelLength As Integer
            ' Only the label is appended here. The value and the line break come from the branches
            ' below.
            ResultData = ResultData & vbTab & "PageModeDescriptor : "
            ' The recorded length marks where the value starts. Each later flag compares against
            ' it to decide whether a separator is needed.
            intLabelLength = ResultData.Length
            ' PageModeDescriptor is a bit set, so each flag is tested on its own and every match
            ' is appended. intLabelLength holds the text length just after the label, and once
            ' the text has grown past it a " | " goes before the next name. Example: with Barcode
            ' and Bitmap set the line reads
            ' "PageModeDescriptors.Barcode | PageModeDescriptors.Bitmap". Bits other than these
            ' five are not shown, and if only such bits are set the value after the colon stays
            ' empty.
            If (i = PageModes.None) Then
                ' The None branch writes its own line break, because the vbNewLine below is only
                ' reached in the Else branch.
                ResultData = ResultData & "PageModeDescriptors.None" & vbNewLine
            Else
                ' Barcode is tested first, so it never needs a separator in front of it.
                If (i And PageModes.Barcode) = PageModes.Barcode Then
                    ResultData = ResultData & "PageModeDescriptors.Barcode"
                End If
                If (i And PageModes.BarcodeRotate) = PageModes.BarcodeRotate Then
                    ' Equal lengths mean nothing has been written after the label yet, and a
                    ' longer text means at least one name is already there.
                    If ResultData.Length > intLabelLength Then
                        ResultData = ResultData & " | "
                    End If
                    ResultData = ResultData & "PageModeDescriptors.BarcodeRotate"
                End If
                If (i And PageModes.Bitmap) = PageModes.Bitmap Then
                    ' Example: with BarcodeRotate and Bitmap set, BarcodeRotate is written with no
                    ' separator and the length grows past intLabelLength. Bitmap then gets " | "
                    ' in front, giving "PageModeDescriptors.BarcodeRotate |
                    ' PageModeDescriptors.Bitmap".
                    If ResultData.Length > intLabelLength Then
                        ResultData = ResultData & " | "
                    End If
                    ResultData = ResultData & "PageModeDescriptors.Bitmap"
                End If
                If (i And PageModes.BitmapRotate) = PageModes.BitmapRotate Then
                    If ResultData.Length > intLabelLength Then
                        ResultData = ResultData & " | "
                    End If
                    ResultData = ResultData & "PageModeDescriptors.BitmapRotate"
                End If
                If (i And PageModes.Opaque) = PageModes.Opaque Then
                    If ResultData.Length > intLabelLength Then
                        ResultData = ResultData & " | "
                    End If
                    ResultData = ResultData & "PageModeDescriptors.Opaque"
                End If
                ' This ends the line in every Else case, including when none of the five listed
                ' bits was set and nothing follows the colon.
                ResultData = ResultData & vbNewLine
            End If
            ' PageModeHorizontalPosition and PageModeVerticalPosition go through Str.
            ' PageModePrintArea, between them, uses ToString.
            ResultData = ResultData & vbTab & "PageModeHorizontalPosition" & " : " & Str(psprinter.PageModeHorizontalPosition) & vbNewLine
            ResultData = ResultData & vbTab & "PageModePrintArea" & " : " & psprinter.PageModePrintArea.ToString() & vbNewLine
            ' PageModePrintDirection names five members, None among them. Any other value is
            ' printed as its number.
            i = psprinter.PageModePrintDirection()
            Select Case i
                Case PageModePrintDirection.BottomToTop
                    ResultData = ResultData & vbTab & "PageModePrintDirection : PageModePrintDirection.BottomToTop" & vbNewLine
                Case PageModePrintDirection.LeftToRight
                    ResultData = ResultData & vbTab & "PageModePrintDirection : PageModePrintDirection.LeftToRight" & vbNewLine
                Case PageModePrintDirection.None
                    ResultData = ResultData & vbTab & "PageModePrintDirection : PageModePrintDirection.None" & vbNewLine
                Case PageModePrintDirection.RightToLeft
                    ResultData = ResultData & vbTab & "PageModePrintDirection : PageModePrintDirection.RightToLeft" & vbNewLine
                Case PageModePrintDirection.TopToBottom
                    ResultData = ResultData & vbTab & "PageModePrintDirection : PageModePrintDirection.TopToBottom" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PageModePrintDirection : " & CStr(i) & vbNewLine
            End Select
            ' PageModeStation has a None case of its own, which the ErrorStation list above lacks.
            ' The paired-station labels use only the Two members.
            i = psprinter.PageModeStation()
            Select Case i
                Case PrinterStation.Journal
                    ResultData = ResultData & vbTab & "PageModeStation : PrinterStation.Journal" & vbNewLine
                Case PrinterStation.None
                    ResultData = ResultData & vbTab & "PageModeStation : PrinterStation.None" & vbNewLine
                Case PrinterStation.Receipt
                    ResultData = ResultData & vbTab & "PageModeStation : PrinterStation.Receipt" & vbNewLine
                Case PrinterStation.Slip
                    ResultData = ResultData & vbTab & "PageModeStation : PrinterStation.Slip" & vbNewLine
                Case PrinterStation.TwoReceiptJournal
                    ResultData = ResultData & vbTab & "PageModeStation : PrinterStation.TwoReceiptJournal" & vbNewLine
                Case PrinterStation.TwoSlipJournal
                    ResultData = ResultData & vbTab & "PageModeStation : PrinterStation.TwoSlipJournal" & vbNewLine
                Case PrinterStation.TwoSlipReceipt
                    ResultData = ResultData & vbTab & "PageModeStation : PrinterStation.TwoSlipReceipt" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PageModeStation : " & CStr(i) & vbNewLine
            End Select
            ResultData = ResultData & vbTab & "PageModeVerticalPosition" & " : " & Str(psprinter.PageModeVerticalPosition) & vbNewLine
            ' PowerNotify and PowerState use the same case lists as in the display and drawer
            ' dumps, with CStr in the Else branch.
            i = psprinter.PowerNotify
            Select Case i
                Case PowerNotification.Disabled
                    ResultData = ResultData & vbTab & "PowerNotify : PowerNotification.Disabled" & vbNewLine
                Case PowerNotification.Enabled
                    ResultData = ResultData & vbTab & "PowerNotify : PowerNotification.Enabled" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PowerNotify : " & CStr(i) & vbNewLine
            End Select
            i = psprinter.PowerState
            Select Case i
                Case PowerState.Unknown
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Unknown" & vbNewLine
                Case PowerState.Online
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Online" & vbNewLine
                Case PowerState.Off
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Off" & vbNewLine
                Case PowerState.Offline
                    ResultData = ResultData & vbTab & "PowerState : PowerState.Offline" & vbNewLine
                Case PowerState.OffOffline
                    ResultData = ResultData & vbTab & "PowerState : PowerState.OffOffline" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "PowerState : " & CStr(i) & vbNewLine
            End Select
            ' RecBarCodeRotationList has no Try, while the slip counterpart further down has one.
            ' A failure here ends the method.
            ResultData = ResultData & vbTab & "RecBarCodeRotationList" & " : " & OposProperty.ConvListProperty(psprinter.RecBarCodeRotationList()) & vbNewLine
            ' Read only when the service object reports version 1.12 or later. Otherwise the line
            ' is omitted.
            If psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "RecBitmapRotationList" & " : " & OposProperty.ConvListProperty(psprinter.RecBitmapRotationList()) & vbNewLine
            End If
            ' The receipt state reads follow the same one-Try-per-read layout as the journal
            ' block, so one failing read blanks only its own line.
            Try
                i = psprinter.RecCartridgeState
                Select Case i
                    Case PrinterCartridgeStates.Unknown : ResultData = ResultData & vbTab & "RecCartridgeState : PrinterCartridgeStates.Unknown" & vbNewLine
                    Case PrinterCartridgeStates.Ok : ResultData = ResultData & vbTab & "RecCartridgeState : PrinterCartridgeStates.OK" & vbNewLine
                    Case PrinterCartridgeStates.Removed : ResultData = ResultData & vbTab & "RecCartridgeState : PrinterCartridgeStates.Removed" & vbNewLine
                    Case PrinterCartridgeStates.Empty : ResultData = ResultData & vbTab & "RecCartridgeState : PrinterCartridgeStates.Empty" & vbNewLine
                    Case PrinterCartridgeStates.NearEnd : ResultData = ResultData & vbTab & "RecCartridgeState : PrinterCartridgeStates.NearEnd" & vbNewLine
                    Case PrinterCartridgeStates.Cleaning : ResultData = ResultData & vbTab & "RecCartridgeState : PrinterCartridgeStates.Cleaning" & vbNewLine
                    Case Else : ResultData = ResultData & vbTab & "RecCartridgeState : " & CStr(i) & vbNewLine
                End Select
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecCartridgeState : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecCurrentCartridge" & " : " & Str(psprinter.RecCurrentCartridge) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecCurrentCartridge : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecEmpty" & " : " & Str(psprinter.RecEmpty) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecEmpty : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecLetterQuality" & " : " & Str(psprinter.RecLetterQuality) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecLetterQuality : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecLineChars" & " : " & Str(psprinter.RecLineChars) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecLineChars : " & vbNewLine
            End Try
            ' RecLineCharsList sits between guarded reads but has no Try of its own, so it is one
            ' of the reads that can still end the method.
            ResultData = ResultData & vbTab & "RecLineCharsList" & " : " & OposProperty.ConvListProperty(psprinter.RecLineCharsList()) & vbNewLine
            Try
                ResultData = ResultData & vbTab & "RecLineHeight" & " : " & Str(psprinter.RecLineHeight) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecLineHeight : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecLineSpacing" & " : " & Str(psprinter.RecLineSpacing) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecLineSpacing : " & vbNewLine
            End Try
            Try
                ' RecLinesToPaperCut is a receipt-only value with no journal counterpart in the
                ' block above.
                ResultData = ResultData & vbTab & "RecLinesToPaperCut" & " : " & Str(psprinter.RecLinesToPaperCut) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecLinesToPaperCut : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecLineWidth" & " : " & Str(psprinter.RecLineWidth) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecLineWidth : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecNearEnd" & " : " & Str(psprinter.RecNearEnd) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecNearEnd : " & vbNewLine
            End Try
            Try
                ' The sideways limits are read in separate Try blocks, so a printer that fails on
                ' one can still report the other.
                ResultData = ResultData & vbTab & "RecSidewaysMaxChars" & " : " & Str(psprinter.RecSidewaysMaxChars) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecSidewaysMaxChars : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "RecSidewaysMaxLines" & " : " & Str(psprinter.RecSidewaysMaxLines) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "RecSidewaysMaxLines : " & vbNewLine
            End Try
            ' RotateSpecial and ServiceObjectDescription are unguarded reads placed between the
            ' handled receipt and slip blocks.
            ResultData = ResultData & vbTab & "RotateSpecial" & " : " & Str(psprinter.RotateSpecial) & vbNewLine
            ResultData = ResultData & vbTab & "ServiceObjectDescription" & " : " & psprinter.ServiceObjectDescription & vbNewLine
            Try
                ' Version.ToString joins the defined parts with dots. If the read or conversion
                ' fails, the Catch writes the name with an empty value.
                ResultData = ResultData & vbTab & "ServiceObjectVersion" & " : " & psprinter.ServiceObjectVersion.ToString() & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "ServiceObjectVersion : " & vbNewLine
            End Try
            Try
                ' Unlike RecBarCodeRotationList, the slip rotation list is guarded, so a failure
                ' here leaves an empty value and the dump goes on.
                ResultData = ResultData & vbTab & "SlpBarCodeRotationList" & " : " & OposProperty.ConvListProperty(psprinter.SlpBarCodeRotationList()) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpBarCodeRotationList : " & vbNewLine
            End Try
            ' Read only when the service object reports version 1.12 or later. Otherwise the line
            ' is omitted.
            If psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                ResultData = ResultData & vbTab & "SlpBitmapRotationList" & " : " & OposProperty.ConvListProperty(psprinter.SlpBitmapRotationList()) & vbNewLine
            End If
            ' The slip state reads repeat the receipt layout. Each read, including the list
            ' conversion at SlpLineCharsList, has its own Try.
            Try
                i = psprinter.SlpCartridgeState
                Select Case i
                    Case PrinterCartridgeStates.Unknown : ResultData = ResultData & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Unknown" & vbNewLine
                    Case PrinterCartridgeStates.Ok : ResultData = ResultData & vbTab & "SlpCartridgeState : PrinterCartridgeStates.OK" & vbNewLine
                    Case PrinterCartridgeStates.Removed : ResultData = ResultData & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Removed" & vbNewLine
                    Case PrinterCartridgeStates.Empty : ResultData = ResultData & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Empty" & vbNewLine
                    Case PrinterCartridgeStates.NearEnd : ResultData = ResultData & vbTab & "SlpCartridgeState : PrinterCartridgeStates.NearEnd" & vbNewLine
                    Case PrinterCartridgeStates.Cleaning : ResultData = ResultData & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Cleaning" & vbNewLine
                    Case Else : ResultData = ResultData & vbTab & "SlpCartridgeState : " & CStr(i) & vbNewLine
                End Select
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpCartridgeState : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpCurrentCartridge" & " : " & Str(psprinter.SlpCurrentCartridge) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpCurrentCartridge : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpEmpty" & " : " & Str(psprinter.SlpEmpty) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpEmpty : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpLetterQuality" & " : " & Str(psprinter.SlpLetterQuality) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpLetterQuality : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpLineChars" & " : " & Str(psprinter.SlpLineChars) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpLineChars : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpLineCharsList" & " : " & OposProperty.ConvListProperty(psprinter.SlpLineCharsList()) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpLineCharsList : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpLineHeight" & " : " & Str(psprinter.SlpLineHeight) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpLineHeight : " & vbNewLine
            End Try
            Try
                ' SlpLinesNearEndToEnd is a slip-only value. Like the others in this block, a
                ' failing read gives an empty value after the colon.
                ResultData = ResultData & vbTab & "SlpLinesNearEndToEnd" & " : " & Str(psprinter.SlpLinesNearEndToEnd) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpLinesNearEndToEnd : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpLineSpacing" & " : " & Str(psprinter.SlpLineSpacing) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpLineSpacing : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpLineWidth" & " : " & Str(psprinter.SlpLineWidth) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpLineWidth : " & vbNewLine
            End Try
            Try
                ' SlpMaxLines goes through Str inside its own Try, so a failure blanks only this
                ' line.
                ResultData = ResultData & vbTab & "SlpMaxLines" & " : " & Str(psprinter.SlpMaxLines) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpMaxLines : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpNearEnd" & " : " & Str(psprinter.SlpNearEnd) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpNearEnd : " & vbNewLine
            End Try
            Try
                ' SlpPrintSide is printed as a number through Str. Its values are not decoded into
                ' member names.
                ResultData = ResultData & vbTab & "SlpPrintSide" & " : " & Str(psprinter.SlpPrintSide) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpPrintSide : " & vbNewLine
            End Try
            Try
                ResultData = ResultData & vbTab & "SlpSidewaysMaxChars" & " : " & Str(psprinter.SlpSidewaysMaxChars) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpSidewaysMaxChars : " & vbNewLine
            End Try
            Try
                ' This is the last guarded read. Everything up to the State line below has been
                ' attempted once it finishes.
                ResultData = ResultData & vbTab & "SlpSidewaysMaxLines" & " : " & Str(psprinter.SlpSidewaysMaxLines) & vbNewLine
            Catch excep As Exception
                ResultData = ResultData & vbTab & "SlpSidewaysMaxLines : " & vbNewLine
            End Try
            ' State is read again here. Closed can only appear if the printer was closed after the
            ' check at the top of the method.
            i = psprinter.State()
            Select Case i
                Case ControlState.Closed
                    ResultData = ResultData & vbTab & "State : ControlState.Closed" & vbNewLine
                Case ControlState.Idle
                    ResultData = ResultData & vbTab & "State : ControlState.Idle" & vbNewLine
                Case ControlState.Busy
                    ResultData = ResultData & vbTab & "State : ControlState.Busy" & vbNewLine
                Case ControlState.Error
                    ResultData = ResultData & vbTab & "State : ControlState.Error" & vbNewLine
                Case Else
                    ResultData = ResultData & vbTab & "State : " & CStr(i) & vbNewLine
            End Select
            ' The END marker is appended only when every unguarded read above has succeeded, so
            ' its presence shows the dump ran through to the end.
            ResultData = ResultData & vbTab & "[ POSPRINTER PROPERTIES END]" & vbNewLine
            ' PropertyData is assigned only after every read has finished. Any unhandled failure
            ' above therefore leaves the caller's value untouched.
            PropertyData = ResultData

        End If

    End Sub
End Module
