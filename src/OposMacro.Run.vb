' Runs a macro file of point-of-service device commands and logs what happens. Mac_MacroStart has
' Mac_FileRead load the file into the shared MacroData array, then walks the entries in the order
' they were read. Each entry's ProcessName string selects one Mac_ handler, which receives the
' entry's ObjectType and either its first argument or its whole argument array. LogDisp builds two
' forms of each result line. The timestamped form is added to LogBuff and shown in the macro log
' window, and the untimed form goes through comOutLogFile on channel 2, whose target file
' Mac_LogFile sets.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Partial Module OposMacro

    ''' <summary>
    ''' Runs every loaded entry once, in file order. The loop never checks what a handler did, so a
    ''' failing command does not stop or skip the commands after it.
    ''' </summary>
    Sub Mac_MacroStart(ByRef MacroPath As String)


        Dim MacroIndex As Short
        Dim LoopEndCnt As Short

        ' The value from Mac_FileRead is used as an inclusive upper index, not a count. A return
        ' of 2 runs entries 0, 1 and 2, and a return of -1 makes the For loop run zero times.
        LoopEndCnt = Mac_FileRead(MacroPath)

        ' MacroIndex and LoopEndCnt are Short, so the loop range is limited to what Short can
        ' hold.
        For MacroIndex = 0 To LoopEndCnt
            ' Each command name is matched as an exact string against this chain of branches,
            ' tested from top to bottom. A name that matches no branch falls through to End If, so
            ' that entry is skipped without any message.
            If MacroData(MacroIndex).ProcessName = "Open" Then
                ' Commands that take one value read aData(0), so the entry needs at least one
                ' argument slot or the indexing throws before the handler is called.
                Mac_Open(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "Claim" Then
                Mac_Claim(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "Release" Then
                Mac_Release(MacroData(MacroIndex).ObjectType)
            ElseIf MacroData(MacroIndex).ProcessName = "Close" Then
                Mac_Close(MacroData(MacroIndex).ObjectType)
            ElseIf MacroData(MacroIndex).ProcessName = "CheckHealth" Then
                ' The device commands in this first group pass ObjectType, so the macro entry
                ' picks which opened device the command acts on.
                Mac_CheckHealth(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "ClearOutput" Then
                Mac_ClearOutput(MacroData(MacroIndex).ObjectType)
            ElseIf MacroData(MacroIndex).ProcessName = "DeviceEnabled" Then
                Mac_DeviceEnabled(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "BinaryConversion" Then
                Mac_BinaryConversion(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "FreezeEvents" Then
                Mac_FreezeEvents(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "PowerNotify" Then
                Mac_PowerNotify(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))


            ElseIf MacroData(MacroIndex).ProcessName = "CharacterSet" Then
                Mac_CharacterSet(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))


            ElseIf MacroData(MacroIndex).ProcessName = "ResetStatistic" Then
                Mac_ResetStatistic(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "ResetStatistics" Then
                ' The plural statistics commands pass the whole argument array, and each handler
                ' reads its own positions from it. The singular commands pass only the first
                ' value.
                Mac_ResetStatistics(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "RetrieveStatistic" Then
                Mac_RetrieveStatistic(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "RetrieveStatistics" Then
                Mac_RetrieveStatistics(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "UpdateStatistic" Then
                Mac_UpdateStatistic(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "UpdateStatistics" Then
                Mac_UpdateStatistics(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData)

            ElseIf MacroData(MacroIndex).ProcessName = "BeginInsertion" Then
                ' Like the other commands in this group, BeginInsertion passes no ObjectType. The
                ' macro entry therefore cannot choose the target device, and any ObjectType in the
                ' entry is ignored here.
                Mac_BeginInsertion(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "BeginRemoval" Then
                Mac_BeginRemoval(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "ChangePrintSide" Then
                Mac_ChangePrintSide(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "CutPaper" Then
                Mac_CutPaper(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "EndInsertion" Then
                ' EndInsertion calls its handler with no arguments, so any arguments on the macro
                ' line are not passed on.
                Mac_EndInsertion()
            ElseIf MacroData(MacroIndex).ProcessName = "EndRemoval" Then
                Mac_EndRemoval()
            ElseIf MacroData(MacroIndex).ProcessName = "MarkFeed" Then
                Mac_MarkFeed(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "PrintBarCode" Then
                Mac_PrintBarCode(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "PrintBitmap" Then
                Mac_PrintBitmap(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "PrintImmediate" Then
                Mac_PrintImmediate(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "PrintNormal" Then
                Mac_PrintNormal(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "PrintTwoNormal" Then
                Mac_PrintTwoNormal(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "RotatePrint" Then
                Mac_RotatePrint(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "SetBitmap" Then
                ' SetBitmap is the only command in this output group that also passes ObjectType
                ' along with the argument array.
                Mac_SetBitmap(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "SetLogo" Then
                Mac_SetLogo(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "TransactionPrint" Then
                Mac_TransactionPrint(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "ValidateData" Then
                Mac_ValidateData(MacroData(MacroIndex).aData)

            ElseIf MacroData(MacroIndex).ProcessName = "AsyncMode" Then
                ' AsyncMode passes ObjectType like the common device commands, while the cartridge
                ' and station settings that follow pass only their single value.
                Mac_AsyncMode(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "CartridgeNotify" Then
                Mac_CartridgeNotify(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "FlagWhenIdle" Then
                Mac_FlagWhenIdle(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "JrnCurrentCartridge" Then
                Mac_JrnCurrentCartridge(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "JrnLetterQuality" Then
                Mac_JrnLetterQuality(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "JrnLineChars" Then
                Mac_JrnLineChars(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "JrnLineHeight" Then
                Mac_JrnLineHeight(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "JrnLineSpacing" Then
                Mac_JrnLineSpacing(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "MapMode" Then
                Mac_MapMode(MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "RecCurrentCartridge" Then
                Mac_RecCurrentCartridge(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "RecLetterQuality" Then
                Mac_RecLetterQuality(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "RecLineChars" Then
                Mac_RecLineChars(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "RecLineHeight" Then
                Mac_RecLineHeight(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "RecLineSpacing" Then
                Mac_RecLineSpacing(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "RotateSpecial" Then
                Mac_RotateSpecial(MacroData(MacroIndex).aData(0))


            ElseIf MacroData(MacroIndex).ProcessName = "SlpCurrentCartridge" Then
                Mac_SlpCurrentCartridge(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "SlpLetterQuality" Then
                Mac_SlpLetterQuality(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "SlpLineChars" Then
                Mac_SlpLineChars(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "SlpLineHeight" Then
                Mac_SlpLineHeight(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "SlpLineSpacing" Then
                Mac_SlpLineSpacing(MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "PrintMemoryBitmap" Then
                Mac_PrintMemoryBitmap(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "ClearPrintArea" Then
                Mac_ClearPrintArea()
            ElseIf MacroData(MacroIndex).ProcessName = "PageModePrint" Then
                Mac_PageModePrint(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "PageModeHorizontalPosition" Then
                Mac_PageModeHorizontalPosition(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "PageModePrintArea" Then
                Mac_PageModePrintArea(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "PageModePrintDirection" Then
                Mac_PageModePrintDirection(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "PageModeStation" Then
                Mac_PageModeStation(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "PageModeVerticalPosition" Then
                Mac_PageModeVerticalPosition(MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "OpenDrawer" Then
                ' OpenDrawer passes nothing from the entry. WaitForDrawerClose gets the full
                ' array, so its handler can read more than one value.
                Mac_OpenDrawer()
            ElseIf MacroData(MacroIndex).ProcessName = "WaitForDrawerClose" Then
                Mac_WaitForDrawerClose(MacroData(MacroIndex).aData)

            ElseIf MacroData(MacroIndex).ProcessName = "BlinkRate" Then
                Mac_BlinkRate(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "CurrentWindow" Then
                Mac_CurrentWindow(MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "CursorColumn" Then
                Mac_CursorColumn(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "CursorRow" Then
                Mac_CursorRow(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "CursorType" Then
                Mac_CursorType(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "CursorUpdate" Then
                Mac_CursorUpdate(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "DeviceBrightness" Then
                Mac_DeviceBrightness(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "InterCharacterWait" Then
                Mac_InterCharacterWait(MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "MapCharacterSet" Then
                ' MapCharacterSet is the one display-group setting that also passes ObjectType.
                Mac_MapCharacterSet(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "MarqueeFormat" Then
                Mac_MarqueeFormat(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "MarqueeRepeatWait" Then
                Mac_MarqueeRepeatWait(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "MarqueeType" Then
                Mac_MarqueeType(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "MarqueeUnitWait" Then
                Mac_MarqueeUnitWait(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "ScreenMode" Then
                Mac_ScreenMode(MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "ClearDescriptors" Then
                Mac_ClearDescriptors()
            ElseIf MacroData(MacroIndex).ProcessName = "ClearText" Then
                Mac_ClearText()
            ElseIf MacroData(MacroIndex).ProcessName = "CreateWindow" Then
                Mac_CreateWindow(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "DefineGlyph" Then
                Mac_DefineGlyph(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "DestroyWindow" Then
                Mac_DestroyWindow()
            ElseIf MacroData(MacroIndex).ProcessName = "DisplayBitmap" Then
                Mac_DisplayBitmap(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "DisplayText" Then
                Mac_DisplayText(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "DisplayTextAt" Then
                Mac_DisplayTextAt(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "ReadCharacterAtCursor" Then
                Mac_ReadCharacterAtCursor()
            ElseIf MacroData(MacroIndex).ProcessName = "RefreshWindow" Then
                Mac_RefreshWindow(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "ScrollText" Then
                Mac_ScrollText(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "SetDescriptor" Then
                Mac_SetDescriptor(MacroData(MacroIndex).aData)
            ElseIf MacroData(MacroIndex).ProcessName = "LookUpProperty" Then
                ' LookUpProperty passes ObjectType plus one value.
                Mac_LookUpProperty(MacroData(MacroIndex).ObjectType, MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "PrintMessage" Then
                Mac_PrintMessage(MacroData(MacroIndex).aData(0))

            ElseIf MacroData(MacroIndex).ProcessName = "Pause" Then
                ' Pause hands over the full argument array, and its handler interprets it.
                Mac_Pause(MacroData(MacroIndex).aData)

            ElseIf MacroData(MacroIndex).ProcessName = "LogFile" Then
                Mac_LogFile(MacroData(MacroIndex).aData(0))
            ElseIf MacroData(MacroIndex).ProcessName = "LOGProperty" Then
                ' The macro keyword here is spelled "LOGProperty" with capitals. A macro line must
                ' use that exact spelling to reach Mac_LogProperty.
                Mac_LogProperty(MacroData(MacroIndex).ObjectType)
            ElseIf MacroData(MacroIndex).ProcessName = "OutLog" Then
                Mac_OutLog(MacroData(MacroIndex).aData(0))

            End If
        Next
    End Sub

    ''' <summary>
    ''' Formats one result line. The parameters are the operation name, the return value, the error
    ''' code and an extended code. Any of the last three that is an empty string leaves its segment
    ''' out of both outputs.
    ''' </summary>
    Sub LogDisp(ByRef logstr_name As String, ByRef logstr_ret As String, ByRef logstr_Res As String, ByRef ex_code As String)
        Dim logstr As String

        ' ToLongTimeString follows the current culture, so the timestamp layout changes with the
        ' machine's regional settings.
        logstr = Date.Now.ToLongTimeString & " "

        logstr = logstr & logstr_name & ":"
        ' Outlog_2 is assigned here rather than appended to, so each call starts a new file line.
        ' The file line has no timestamp, unlike the window line.
        Outlog_2 = logstr_name & ":"

        ' The two strings use different labels for the same value, "Result->" in the window and
        ' "Return Code->" in the file.
        If logstr_ret <> "" Then
            logstr = logstr & " Result-> " & logstr_ret
            Outlog_2 = Outlog_2 & " Return Code->" & logstr_ret
        End If

        If logstr_Res <> "" Then
            ' Val reads the leading number of the text and CInt turns it into an integer key for
            ' OposErrorContents. For example, "106" becomes 106, while text with no leading digits
            ' becomes 0.
            logstr = logstr & " ErrorCode-> " & OposErrorContents(CInt(Val(logstr_Res)))
            Outlog_2 = Outlog_2 & " ErrorCode-> " & OposErrorContents(CInt(Val(logstr_Res)))
        End If

        If ex_code <> "" Then
            logstr = logstr & " Ex->" & ex_code
            Outlog_2 = Outlog_2 & " Ex->" & ex_code
        End If

        logstr = logstr & vbCrLf
        Outlog_2 = Outlog_2 & vbCrLf

        ' LogBuff keeps every line since it was last cleared elsewhere, and nothing here trims it.
        LogBuff = LogBuff & logstr

        ' The text box is rewritten with the entire buffer on every call, so each update copies
        ' more text as a long macro runs.
        fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff
        ' Channel 2 is the same channel number that Mac_LogFile configures, so these lines go to
        ' whichever file was set last.
        comOutLogFile(2, Outlog_2)
    End Sub

    ''' <summary>
    ''' Sets the file that channel 2 writes to. A relative name is placed under the application's
    ''' folder.
    ''' </summary>
    Sub Mac_LogFile(ByRef Fname As String)
        Dim LogFilePath As String

        If Fname = "" Then
            ' An empty name is passed to comSetLogFile unchanged, without the folder prefix, and
            ' comSetLogFile decides what an empty path means.
            comSetLogFile(Fname, 2)
        Else
            ' The name is appended to the application folder, with a separator put before it
            ' when it has none, so "\macro.log" and "macro.log" both name the same file.
            LogFilePath = My.Application.Info.DirectoryPath & IIf(Left(Fname, 1) = "\", "", "\") & Fname
            ' A name with subfolders, such as "logs\run.log", is joined the same way and ends up
            ' in that subfolder of the application folder. A name that is already a full path
            ' would also get the folder prefix.
            comSetLogFile(LogFilePath, 2)
        End If
    End Sub

End Module
