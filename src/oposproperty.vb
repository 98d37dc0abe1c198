Imports Microsoft.PointOfService

''' <summary>
''' These module-level routines read and write the properties of the printer, cash drawer and line
''' display held by the forms on fMainForm. The device objects and their error-code entries belong
''' to those forms; this module only looks them up by the selected combo index.
''' </summary>
Module OposProperty
    ''' <summary>
    ''' This routine rebuilds lstProperties for the printer, drawer and display chosen on their
    ''' forms, always in that order. A section is added only when its combo has a selection and the
    ''' key is found in that form's device dictionary. A Closed device gets its property names with
    ''' empty values plus a State row; any other state gets values read from the device.
    ''' </summary>
    Public Sub RENEW_OPOS_PROPERTY()
        ' The three device variables are filled only inside their own section, after the key has
        ' been found in that form's dictionary. Every later read in a section therefore works on
        ' the device the combo box currently selects. Each refresh fetches them again from the
        ' dictionaries, so no device object is carried over from an earlier call of this routine.
        Dim objPrinter As PosPrinter
        ' DrawerKey and LDisplayKey live for the whole routine, while the printer's key is
        ' declared where it is used inside the printer section. Each key is set from the combo
        ' index just before its dictionary lookup and is read nowhere else, so a key from one
        ' section never reaches another.
        Dim DrawerKey As String
        ' This local has the same name as its type. From here on, expressions such as
        ' CashDrawer.State and CashDrawer.CapStatus read the instance taken from the drawer
        ' dictionary, not anything shared by all drawers. Renaming the variable means changing
        ' every such expression in the drawer section.
        Dim CashDrawer As CashDrawer
        ' intDeviceNumber is reused for the three combos in turn: the printer's cmbDeviceName(0),
        ' then the drawer's cmbDeviceName(1), then the display's cmbDeviceName(2). Each section
        ' overwrites it before testing it. A value left by the previous section therefore never
        ' decides whether the next section appears.
        Dim intDeviceNumber As Integer
        Dim LDisplay As LineDisplay
        Dim LDisplayKey As String

        '初回起動時、0をセット。
        Dim intSelectedIndex As Short = CType(fMainForm.frmOposProp.lstProperties.SelectedIndex, Short)

        ' SelectedIndex is -1 when no row is selected. Falling back to 0 selects the first row
        ' once the list is refilled, as long as the list is not left empty. The narrowing CType to
        ' Short would raise OverflowException only above 32767 rows, far more than the three fixed
        ' sections can add.
        If intSelectedIndex = -1 Then
            ' From here on intSelectedIndex is never negative. This is why the restore test at the
            ' end compares it only with Items.Count and needs no lower bound. Removing this
            ' fallback would let -1 reach that test, where it would always pass and then be
            ' assigned as the selected index.
            intSelectedIndex = 0
        End If

        ' The list is cleared before any device is read. If a read outside a Try raises later on,
        ' the list keeps only the rows added up to that point, and the selection restore at the
        ' end is never reached.
        fMainForm.frmOposProp.lstProperties.Items.Clear()
        ' SelectedIndex is -1 when the printer combo has nothing chosen, and the test below then
        ' skips the whole printer section. Slot 0 of cmbDeviceName is the printer's. The drawer
        ' and display forms use slots 1 and 2, and WRITE_OPOS_PROPERTY reads the same three slots,
        ' so both routines always work on the same selected device.
        intDeviceNumber = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' When the printer section is skipped, the first row comes from the next section that is
        ' present, and that section begins with an empty separator row. The fallback selection of
        ' row 0 then lands on that blank row, not on a header.
        If intDeviceNumber >= 0 Then
            ' dicPrinterlist turns the combo position into the key under which dicPrinter stores
            ' the device object. The test that follows joins its three conditions with And, not
            ' AndAlso. All three are therefore evaluated every time, so Count and ContainsKey run
            ' even when the key is already known to be empty.
            Dim PrinterKey As String = fMainForm.frmOposPrinter.dicPrinterlist(intDeviceNumber)
            ' In VB, comparing with vbNullString treats Nothing and an empty string as equal.
            ' Either kind of key therefore skips the printer section.
            If PrinterKey <> vbNullString And fMainForm.frmOposPrinter.dicPrinter.Count > 0 And fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterKey) Then
                ' The same dictionary entry is looked up again on the next line for its State.
                ' objPrinter is what the rest of the section reads, including the State row that
                ' ends the section in both branches.
                objPrinter = fMainForm.frmOposPrinter.dicPrinter(PrinterKey)
                ' For a Closed device, only State is read. Every other row is the property name
                ' with nothing after the colon. The row count and order here are fixed, while the
                ' open branch drops its version-gated rows for older service objects, so the same
                ' index can point at different properties before and after opening.
                If fMainForm.frmOposPrinter.dicPrinter(PrinterKey).State = Microsoft.PointOfService.ControlState.Closed Then
                    ' The header is the first row of the printer section in both branches. The
                    ' section therefore starts at the same index whether the printer is Closed or
                    ' open, and only rows further down can move.
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ POSPRINTER PROPERTIES ]")
                    ' The names from here to SlpSidewaysMaxLines follow the same order as the rows
                    ' the open branch adds. For a service object at 1.12 or later, no
                    ' version-gated row is dropped. Each property then keeps its index when the
                    ' printer is opened or closed, and a selected row stays on the same property.
                    fMainForm.frmOposProp.lstProperties.Items.Add("AsyncMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnRec : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnSlp : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentPageMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentRecSlp : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCoverSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrn2Color : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnBold : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwideDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnEmptySensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnItalic : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnNearEndSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnPresent : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnUnderline : ")
                    ' CapStatisticsReporting is listed here and again after CapSlpUnderline. The
                    ' open branch adds the same property at both positions, so the closed list
                    ' keeps both entries to stay aligned with it row for row.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRec2Color : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBarCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBitmap : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBold : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwideDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecEmptySensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecItalic : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecLeft90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecNearEndSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPageMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPapercut : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPresent : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRight90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRotate180 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecStamp : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecUnderline : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlp2Color : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBarCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBitmap : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBold : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBothSidesPrint : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwideDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpEmptySensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpFullslip : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpItalic : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpLeft90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpNearEndSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpPageMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpPresent : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRight90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRotate180 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpUnderline : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapTransaction : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CoverOpen : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : ")
                    ' ErrorCode and ErrorCodeExtended stay blank here, even though the open branch
                    ' takes them from dicErrCode and not from the device. A Closed printer
                    ' therefore never shows a code left behind by an earlier write, even though
                    ' the dicErrCode entry itself still holds that code.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorString : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FlagWhenIdle : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FontTypefaceList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnCurrentCartridge : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnEmpty : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLetterQuality : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineCharsList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineSpacing : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnNearEnd : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("OutputID : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeArea : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeDescriptor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeHorizontalPosition : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModePrintArea : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModePrintDirection : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeVerticalPosition : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecBarCodeRotationList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecBitmapRotationList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecCurrentCartridge : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecEmpty : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLetterQuality : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineCharsList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineSpacing : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLinesToPaperCut : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecNearEnd : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxLines : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : ")
                    ' ServiceObjectVersion stays blank while the printer is Closed, because only
                    ' the open branch reads it. In the open branch, that same value decides which
                    ' version-gated rows appear.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpBarCodeRotationList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpBitmapRotationList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpCurrentCartridge : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpEmpty : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLetterQuality : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineCharsList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLinesNearEndToEnd : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineSpacing : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpMaxLines : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpNearEnd : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpPrintSide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxLines : ")
                    ' This branch is entered only after State compared equal to Closed, so this
                    ' Select normally takes its first Case. The other Cases produce the same row
                    ' text the open branch writes for those states, so the State row has one
                    ' format everywhere.
                    Select Case objPrinter.State
                        Case Microsoft.PointOfService.ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case Microsoft.PointOfService.ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case Microsoft.PointOfService.ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case Microsoft.PointOfService.ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            ' CStr on an enum value gives its underlying number. A state outside
                            ' the four Cases therefore shows as plain digits after the colon, with
                            ' no leading space.
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & CStr(objPrinter.State))
                    End Select
                Else
                    ' From here on, any read not wrapped in Try propagates out of this routine.
                    ' The list stays half filled and the earlier selection is not restored. The
                    ' Try blocks turn a failing read into an empty value so that the remaining
                    ' rows still appear.
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ POSPRINTER PROPERTIES ]")
                    ' Left keeps the first 15 characters of the description, or all of it when the
                    ' description is shorter. The full and the shortened text are both assigned,
                    ' outside this routine's scope, each time an open printer is listed.
                    oposPrnDevDescriptionFullString = objPrinter.DeviceDescription
                    ' Left returns an empty string when given Nothing, so a service object that
                    ' reports no description gives an empty shortened field here instead of
                    ' raising.
                    oposPrnDevDescriptionMyString = Left(oposPrnDevDescriptionFullString, 15)

                    ' Str gives "True" or "False" for Booleans, but puts a leading space before a
                    ' non-negative number. Numeric rows therefore read with two spaces after the
                    ' colon, as in "RecLineChars :  42", while a negative number has its minus
                    ' sign in that position instead.
                    fMainForm.frmOposProp.lstProperties.Items.Add("AsyncMode : " & Str(objPrinter.AsyncMode))

                    ' intValue holds each enum as an Integer, so every Select compares numbers. The
                    ' figures in parentheses are part of the literal text, not read from the enum.
                    ' A value matching no Case is shown as its bare number.
                    Dim intValue As Integer = objPrinter.CapCharacterSet
                    ' The Ascii and Unicode labels here carry the same figures in parentheses as
                    ' the CharacterSetAscii and CharacterSetUnicode labels of the CharacterSet row
                    ' further down. Both are literal text, so the two rows stay consistent only as
                    ' long as both sets of labels are edited together.
                    Select Case intValue
                        Case CharacterSetCapability.Alpha
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Alpha (1)")

                        Case CharacterSetCapability.Ascii
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Ascii (998)")

                        Case CharacterSetCapability.Kana
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kana (10)")

                        Case CharacterSetCapability.Kanji
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kanji (11)")

                        Case CharacterSetCapability.Unicode
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Unicode (997)")

                        Case Else
                            ' Case Else uses CStr on the Integer, so no leading space is added,
                            ' unlike the Str rows around it. An unlisted value of 5, for example,
                            ' shows as "CapCharacterSet : 5".
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : " & CStr(intValue))
                    End Select

                    ' These capability reads, like every row before CharacterSet, have no Try
                    ' around them. Further down, Try is used only for CharacterSet, CoverOpen,
                    ' some list reads, and the journal, receipt and slip status and line settings.
                    ' A capability that raises here therefore ends the refresh at this point.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnRec : " & Str(objPrinter.CapConcurrentJrnRec))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnSlp : " & Str(objPrinter.CapConcurrentJrnSlp))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentPageMode : " & Str(objPrinter.CapConcurrentPageMode))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentRecSlp : " & Str(objPrinter.CapConcurrentRecSlp))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCoverSensor : " & Str(objPrinter.CapCoverSensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrn2Color : " & Str(objPrinter.CapJrn2Color))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnBold : " & Str(objPrinter.CapJrnBold))

                    ' Each Case is an equality test, unlike the bit tests used later for
                    ' PageModeDescriptor. Any value that is not exactly one of these five members
                    ' is shown as its number, never as a list of member names.
                    intValue = objPrinter.CapJrnCartridgeSensor
                    Select Case intValue
                        Case PrinterCartridgeSensors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.None")
                        Case PrinterCartridgeSensors.Removed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.Removed")
                        Case PrinterCartridgeSensors.Empty
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.Empty")
                        Case PrinterCartridgeSensors.NearEnd
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.NearEnd")
                        Case PrinterCartridgeSensors.Cleaning
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.Cleaning")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : " & CStr(intValue))
                    End Select

                    ' The same twelve PrinterColors Cases and label texts are repeated for
                    ' CapRecColor and CapSlpColor. A change to how colors are named in this list
                    ' has to be made in all three places, or the three rows will format the same
                    ' value differently.
                    intValue = objPrinter.CapJrnColor
                    Select Case intValue
                        Case PrinterColors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.None")
                        Case PrinterColors.Primary
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Primary")
                        Case PrinterColors.Custom1
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom1")
                        Case PrinterColors.Custom2
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom2")
                        Case PrinterColors.Custom3
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom3")
                        Case PrinterColors.Custom4
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom4")
                        Case PrinterColors.Custom5
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom5")
                        Case PrinterColors.Custom6
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom6")
                        Case PrinterColors.Cyan
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Cyan")
                        Case PrinterColors.Magenta
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Magenta")
                        Case PrinterColors.Yellow
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Yellow")
                        Case PrinterColors.Full
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Full")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : " & CStr(intValue))
                    End Select

                    ' Row labels are literal text and need not match the property's spelling. This
                    ' row says CapJrnDhigh while the property read is CapJrnDHigh. The closed
                    ' branch lists the same literal, so both branches show the same name at the
                    ' same position.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDhigh : " & Str(objPrinter.CapJrnDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwide : " & Str(objPrinter.CapJrnDWide))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwideDhigh : " & Str(objPrinter.CapJrnDWideDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnEmptySensor : " & Str(objPrinter.CapJrnEmptySensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnItalic : " & Str(objPrinter.CapJrnItalic))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnNearEndSensor : " & Str(objPrinter.CapJrnNearEndSensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnPresent : " & Str(objPrinter.CapJrnPresent))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnUnderline : " & Str(objPrinter.CapJrnUnderline))

                    ' The version test is true for 1.12.0 and 1.14.1 and false for 1.11.5. New
                    ' Version(1, 12) has no build part, and Version ranks a missing part below 0,
                    ' so 1.12.0 compares greater and passes. When the test fails, the row is left
                    ' out entirely rather than shown blank, which moves every later row up by one.
                    If objPrinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then _
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : " & Str(objPrinter.CapStatisticsReporting))

                    ' Only the three PowerReporting members get a name. The drawer and display
                    ' sections test the same three, although the drawer formats its fallback
                    ' differently.
                    intValue = objPrinter.CapPowerReporting
                    Select Case intValue
                        Case PowerReporting.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.None")
                        Case PowerReporting.Standard
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Standard")
                        Case PowerReporting.Advanced
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Advanced")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRec2Color : " & Str(objPrinter.CapRec2Color))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBarCode : " & Str(objPrinter.CapRecBarCode))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBitmap : " & Str(objPrinter.CapRecBitmap))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBold : " & Str(objPrinter.CapRecBold))

                    ' The receipt cartridge sensor uses the same five equality Cases as the
                    ' journal sensor above. A value that combines several members again falls to
                    ' Case Else and prints as a number.
                    intValue = objPrinter.CapRecCartridgeSensor
                    Select Case intValue
                        Case PrinterCartridgeSensors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.None")
                        Case PrinterCartridgeSensors.Removed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.Removed")
                        Case PrinterCartridgeSensors.Empty
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.Empty")
                        Case PrinterCartridgeSensors.NearEnd
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.NearEnd")
                        Case PrinterCartridgeSensors.Cleaning
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.Cleaning")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : " & CStr(intValue))
                    End Select

                    ' The receipt color row repeats the journal's twelve Cases, with only the
                    ' label prefix changed from CapJrnColor to CapRecColor.
                    intValue = objPrinter.CapRecColor
                    Select Case intValue
                        Case PrinterColors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.None")
                        Case PrinterColors.Primary
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Primary")
                        Case PrinterColors.Custom1
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom1")
                        Case PrinterColors.Custom2
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom2")
                        Case PrinterColors.Custom3
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom3")
                        Case PrinterColors.Custom4
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom4")
                        Case PrinterColors.Custom5
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom5")
                        Case PrinterColors.Custom6
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom6")
                        Case PrinterColors.Cyan
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Cyan")
                        Case PrinterColors.Magenta
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Magenta")
                        Case PrinterColors.Yellow
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Yellow")
                        Case PrinterColors.Full
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Full")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDhigh : " & Str(objPrinter.CapRecDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwide : " & Str(objPrinter.CapRecDWide))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwideDhigh : " & Str(objPrinter.CapRecDWideDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecEmptySensor : " & Str(objPrinter.CapRecEmptySensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecItalic : " & Str(objPrinter.CapRecItalic))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecLeft90 : " & Str(objPrinter.CapRecLeft90))

                    ' The labels drop the "To" of the member names, so PrinterMarkFeeds.ToTakeup
                    ' is shown as PrinterMarkFeeds.Takeup. The text is fixed in each Add and is
                    ' not produced from the enum. A search of the list for the exact member name
                    ' will therefore not find these rows.
                    intValue = objPrinter.CapRecMarkFeed
                    Select Case intValue
                        Case PrinterMarkFeeds.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.None")
                        Case PrinterMarkFeeds.ToTakeup
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.Takeup")
                        Case PrinterMarkFeeds.ToCutter
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.Cutter")
                        Case PrinterMarkFeeds.ToCurrentTopOfForm
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.CurrentTopOfForm")
                        Case PrinterMarkFeeds.ToNextTopOfForm
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.NextTopOfForm")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecNearEndSensor : " & Str(objPrinter.CapRecNearEndSensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPageMode : " & Str(objPrinter.CapRecPageMode))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPapercut : " & Str(objPrinter.CapRecPaperCut))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPresent : " & Str(objPrinter.CapRecPresent))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRight90 : " & Str(objPrinter.CapRecRight90))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRotate180 : " & Str(objPrinter.CapRecRotate180))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecStamp : " & Str(objPrinter.CapRecStamp))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecUnderline : " & Str(objPrinter.CapRecUnderline))
                    ' The slip capability rows start here. The slip has CapSlpBothSidesPrint and
                    ' CapSlpFullslip, which have no receipt counterpart. The receipt's mark feed,
                    ' paper cut and stamp rows have no slip counterpart, so the receipt and slip
                    ' blocks are not the same length.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlp2Color : " & Str(objPrinter.CapSlp2Color))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBarCode : " & Str(objPrinter.CapSlpBarCode))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBitmap : " & Str(objPrinter.CapSlpBitmap))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBold : " & Str(objPrinter.CapSlpBold))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBothSidesPrint : " & Str(objPrinter.CapSlpBothSidesPrint))

                    ' The same five sensor Cases are used again, now for the slip station's
                    ' cartridge sensor.
                    intValue = objPrinter.CapSlpCartridgeSensor
                    Select Case intValue
                        Case PrinterCartridgeSensors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.None")
                        Case PrinterCartridgeSensors.Removed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.Removed")
                        Case PrinterCartridgeSensors.Empty
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.Empty")
                        Case PrinterCartridgeSensors.NearEnd
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.NearEnd")
                        Case PrinterCartridgeSensors.Cleaning
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.Cleaning")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : " & CStr(intValue))
                    End Select

                    ' This is the third copy of the twelve-way color Select, for the slip station.
                    intValue = objPrinter.CapSlpColor
                    Select Case intValue
                        Case PrinterColors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.None")
                        Case PrinterColors.Primary
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Primary")
                        Case PrinterColors.Custom1
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom1")
                        Case PrinterColors.Custom2
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom2")
                        Case PrinterColors.Custom3
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom3")
                        Case PrinterColors.Custom4
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom4")
                        Case PrinterColors.Custom5
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom5")
                        Case PrinterColors.Custom6
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom6")
                        Case PrinterColors.Cyan
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Cyan")
                        Case PrinterColors.Magenta
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Magenta")
                        Case PrinterColors.Yellow
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Yellow")
                        Case PrinterColors.Full
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Full")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : " & CStr(intValue))
                    End Select


                    ' From here to CapSlpUnderline the slip rows are plain Str reads with no Try.
                    ' They appear in the same order as in the closed branch.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDhigh : " & Str(objPrinter.CapSlpDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwide : " & Str(objPrinter.CapSlpDWide))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwideDhigh : " & Str(objPrinter.CapSlpDWideDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpEmptySensor : " & Str(objPrinter.CapSlpEmptySensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpFullslip : " & Str(objPrinter.CapSlpFullSlip))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpItalic : " & Str(objPrinter.CapSlpItalic))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpLeft90 : " & Str(objPrinter.CapSlpLeft90))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpNearEndSensor : " & Str(objPrinter.CapSlpNearEndSensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpPageMode : " & Str(objPrinter.CapSlpPageMode))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpPresent : " & Str(objPrinter.CapSlpPresent))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRight90 : " & Str(objPrinter.CapSlpRight90))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRotate180 : " & Str(objPrinter.CapSlpRotate180))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpUnderline : " & Str(objPrinter.CapSlpUnderline))

                    ' This is the second CapStatisticsReporting row of the open branch. It reads
                    ' the same property and passes or fails the same version test as the first, so
                    ' the two rows are either both present or both left out.
                    If objPrinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then _
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : " & Str(objPrinter.CapStatisticsReporting))

                    ' CapTransaction has no version test and always appears for an open printer.
                    ' It keeps its position relative to the rows just before it.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapTransaction : " & Str(objPrinter.CapTransaction))

                    ' With this third gated row, a service object older than 1.12 has every later
                    ' row three places higher than for a Closed printer. The gated MapCharacterSet
                    ' row and the two bitmap rotation lists raise that offset to six by the State
                    ' row, which is why an index selected before opening can move far down the
                    ' section.
                    If objPrinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then _
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : " & Str(objPrinter.CapUpdateStatistics))

                    ' CartridgeNotify gets a name only for Disabled and Enabled, and any other
                    ' value prints as a number. WRITE_OPOS_PROPERTY passes any parsed integer
                    ' through to this property, so an unnamed number can show up here after such a
                    ' write.
                    intValue = objPrinter.CartridgeNotify
                    Select Case intValue
                        Case PrinterCartridgeNotify.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : PrinterCartridgeNotify.Disabled")
                        Case PrinterCartridgeNotify.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : PrinterCartridgeNotify.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : " & CStr(intValue))
                    End Select

                    ' The Catch swallows any exception from the read and writes the name with an
                    ' empty value, so the rows after it still appear.
                    Try
                        intValue = objPrinter.CharacterSet
                        Select Case intValue
                            ' These three are the PosPrinter character set constants.
                            ' Each label names the constant and repeats its number.
                            Case PosPrinter.CharacterSetUnicode
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : CharacterSetUnicode (997)")
                            Case PosPrinter.CharacterSetAscii
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : CharacterSetAscii (998)")
                            Case PosPrinter.CharacterSetAnsi
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : CharacterSetAnsi (999)")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : " & CStr(intValue))
                        End Select
                    Catch ex As Exception
                        ' The Catch adds the row with an empty value instead of leaving it out.
                        ' The rows after CharacterSet therefore keep their usual indexes whether
                        ' or not the read failed, and the selection restored at the end still
                        ' points at the same property.
                        fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : ")
                    End Try

                    ' CharacterSetList is read outside a Try, so an exception here ends the whole
                    ' refresh. An empty array shows as an empty value.
                    Dim intProp() As Integer = _
                    objPrinter.CharacterSetList
                    ' intProp is reused below for the bar code and bitmap rotation lists. Each use
                    ' assigns it before reading it, so an earlier list is never shown under a
                    ' later name.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : " & ConvListProperty(intProp))

                    ' CheckHealthText is joined with &, which treats Nothing as an empty string. A
                    ' device with no health text yet gives just the label and colon.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : " & objPrinter.CheckHealthText)
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : " & Str(objPrinter.Claimed))

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("CoverOpen : " & Str(objPrinter.CoverOpen))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("CoverOpen : ")
                    End Try

                    ' DeviceDescription is read again for its own row. The 15-character copy made
                    ' at the top of this branch is not used anywhere in the list, and this row
                    ' shows the full text.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : " & objPrinter.DeviceDescription)
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : " & Str(objPrinter.DeviceEnabled))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : " & objPrinter.DeviceName)
                    ' ErrorCode and ErrorCodeExtended are not read from the device. They come from
                    ' the printer's entry in fMainForm.dicErrCode, which WRITE_OPOS_PROPERTY
                    ' resets to Success and 0 before each write. Casting ResultCode to ErrorCode
                    ' lets ToString print the member name, or the bare number for a code outside
                    ' the enum.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : " & CType(fMainForm.dicErrCode(ErrDevice.ePOSPrinter).ResultCode, Microsoft.PointOfService.ErrorCode).ToString())
                    ' ResultCodeExtended prints through its own ToString, with no leading space.
                    ' Right after a write has reset it, the row reads "ErrorCodeExtended : 0".
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : " & fMainForm.dicErrCode(ErrDevice.ePOSPrinter).ResultCodeExtended.ToString())

                    ' ErrorLevel has three named values. Any other value prints as its number
                    ' through CStr.
                    intValue = objPrinter.ErrorLevel
                    Select Case intValue
                        Case PrinterErrorLevel.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : PrinterErrorLevel.None")
                        Case PrinterErrorLevel.Recoverable
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : PrinterErrorLevel.Recoverable")
                        Case PrinterErrorLevel.Fatal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : PrinterErrorLevel.Fatal")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : " & CStr(intValue))
                    End Select

                    ' Cases are tried from the top, and the first equal one supplies the label.
                    ' The single stations come first, then the Or pairs, then the Two... members.
                    intValue = objPrinter.ErrorStation
                    Select Case intValue
                        Case PrinterStation.Journal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Journal")
                        Case PrinterStation.Receipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Receipt")
                        Case PrinterStation.Slip
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Slip")
                        ' Or here computes a bitwise combination when the Case is tested. A value
                        ' matches only when it equals exactly that pair of stations; any other
                        ' combination falls to Case Else and is printed as a number.
                        Case PrinterStation.Journal Or PrinterStation.Receipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Journal Or PrinterStation.Receipt")
                        Case PrinterStation.Journal Or PrinterStation.Slip
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Journal Or PrinterStation.Slip")
                        Case PrinterStation.Receipt Or PrinterStation.Slip
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Receipt Or PrinterStation.Slip")
                        Case PrinterStation.TwoReceiptJournal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.TwoReceiptJournal")
                        Case PrinterStation.TwoSlipJournal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.TwoSlipJournal")
                        Case PrinterStation.TwoSlipReceipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.TwoSlipReceipt")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : " & CStr(intValue))
                    End Select

                    ' ErrorString is joined as text, like CheckHealthText. An empty or Nothing
                    ' string leaves the label alone on the row.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorString : " & objPrinter.ErrorString)
                    fMainForm.frmOposProp.lstProperties.Items.Add("FlagWhenIdle : " & Str(objPrinter.FlagWhenIdle))
                    ' String.Join lists the typefaces separated by commas with no spaces. An empty
                    ' array gives an empty value.
                    fMainForm.frmOposProp.lstProperties.Items.Add("FontTypefaceList : " & String.Join(",", objPrinter.FontTypefaceList))
                    ' FreezeEvents is one of the properties WRITE_OPOS_PROPERTY can change for
                    ' every device. After such a write, the refresh at the end of that routine
                    ' shows here the value read back from the printer.
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : " & Str(objPrinter.FreezeEvents))

                    Try
                        ' The same six PrinterCartridgeStates Cases are used for the receipt and
                        ' slip states below. If the read raises, no Case runs, and the Catch adds
                        ' the only row for this property.
                        intValue = objPrinter.JrnCartridgeState
                        Select Case intValue
                            Case PrinterCartridgeStates.Unknown
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Unknown")
                            Case PrinterCartridgeStates.OK
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.OK")
                            Case PrinterCartridgeStates.Removed
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Removed")
                            Case PrinterCartridgeStates.Empty
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Empty")
                            Case PrinterCartridgeStates.NearEnd
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.NearEnd")
                            Case PrinterCartridgeStates.Cleaning
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Cleaning")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : " & CStr(intValue))
                        End Select
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : ")
                    End Try

                    Try
                        ' Each journal status read has its own Try. One read that raises blanks
                        ' only its own row, and the reads after it are still attempted.
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnCurrentCartridge : " & Str(objPrinter.JrnCurrentCartridge))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnCurrentCartridge : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnEmpty : " & Str(objPrinter.JrnEmpty))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnEmpty : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLetterQuality : " & Str(objPrinter.JrnLetterQuality))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLetterQuality : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineChars : " & Str(objPrinter.JrnLineChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineChars : ")
                    End Try

                    Try
                        ' JrnLineCharsList is inside a Try, as is the slip's list. The receipt's
                        ' RecLineCharsList further down is read without one.
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineCharsList : " & ConvListProperty( _
                    objPrinter.JrnLineCharsList))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineCharsList : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineHeight : " & Str(objPrinter.JrnLineHeight))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineHeight : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineSpacing : " & Str(objPrinter.JrnLineSpacing))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineSpacing : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineWidth : " & Str(objPrinter.JrnLineWidth))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineWidth : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnNearEnd : " & Str(objPrinter.JrnNearEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnNearEnd : ")
                    End Try

                    ' MapCharacterSet is gated by the same 1.12 test here. The display section
                    ' lists its own MapCharacterSet without any version test, so the two sections
                    ' differ on this row.
                    If objPrinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then _
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : " & Str(objPrinter.MapCharacterSet))

                    ' Four MapMode members get a name, and any other value prints as its number.
                    ' WRITE_OPOS_PROPERTY can write any integer to MapMode, so an unnamed value
                    ' can appear here after a write.
                    intValue = objPrinter.MapMode
                    Select Case intValue
                        Case Microsoft.PointOfService.MapMode.Dots
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.Dots")
                        Case Microsoft.PointOfService.MapMode.Twips
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.Twips")
                        Case Microsoft.PointOfService.MapMode.English
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.English")
                        Case Microsoft.PointOfService.MapMode.Metric
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.Metric")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : " & CStr(intValue))
                    End Select

                    ' The label says OutputID while the property is OutputId. The closed branch
                    ' uses the same label, so both branches agree.
                    fMainForm.frmOposProp.lstProperties.Items.Add("OutputID : " & Str(objPrinter.OutputId))
                    ' PageModeArea is shown through its ToString text, not through Str, so this
                    ' row has no leading space before the value.
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeArea : " & objPrinter.PageModeArea.ToString())
                    Dim strPageModeDescriptor As String
                    Dim intDescriptor As Integer
                    ' strPageModeDescriptor starts as the bare label. Each bit that is set appends
                    ' a name to it. A single Add after the bit tests, or the None Add just below,
                    ' puts the finished row into the list, so the descriptor always occupies
                    ' exactly one row.
                    intDescriptor = objPrinter.PageModeDescriptor
                    strPageModeDescriptor = "PageModeDescriptor : "

                    ' PageModeDescriptor is read as a bit set. Zero is written as None, and GoTo
                    ' Label3 skips the generic Add below, so the row still appears only once.
                    If intDescriptor = PageModes.None Then
                        fMainForm.frmOposProp.lstProperties.Items.Add(strPageModeDescriptor & "PageModeDescriptors.None")
                        GoTo Label3
                    End If

                    ' Bits are tested in the order Barcode, BarcodeRotate, Bitmap, BitmapRotate,
                    ' Opaque, and that order sets the order of the names in the row. For example,
                    ' a descriptor with Barcode and BarcodeRotate set
                    ' gives "PageModeDescriptor : PageModeDescriptors.Barcode |
                    ' PageModeDescriptors.BarcodeRotate".
                    If (intDescriptor And PageModes.Barcode) = PageModes.Barcode Then _
                    strPageModeDescriptor = strPageModeDescriptor & "PageModeDescriptors.Barcode"

                    If (intDescriptor And PageModes.BarcodeRotate) = PageModes.BarcodeRotate Then
                        ' The prefix "PageModeDescriptor : " is exactly 21 characters long. A
                        ' longer string therefore means a name has already been appended, and " |
                        ' " is added before the next one. If the prefix text ever changes, this 21
                        ' has to change with it in all four places.
                        If strPageModeDescriptor.Length > 21 Then _
                        strPageModeDescriptor = strPageModeDescriptor & " | "

                        strPageModeDescriptor = strPageModeDescriptor & "PageModeDescriptors.BarcodeRotate"
                    End If

                    ' Take a descriptor with only Bitmap and Opaque set. Barcode and BarcodeRotate
                    ' add nothing, so the string is still 21 characters long when Bitmap is
                    ' appended without a separator. Opaque then finds a longer string and gets " |
                    ' " first. The row becomes "PageModeDescriptor : PageModeDescriptors.Bitmap |
                    ' PageModeDescriptors.Opaque".
                    If (intDescriptor And PageModes.Bitmap) = PageModes.Bitmap Then
                        If strPageModeDescriptor.Length > 21 Then _
                        strPageModeDescriptor = strPageModeDescriptor & " | "

                        strPageModeDescriptor = strPageModeDescriptor & "PageModeDescriptors.Bitmap"
                    End If

                    If (intDescriptor And PageModes.BitmapRotate) = PageModes.BitmapRotate Then
                        If strPageModeDescriptor.Length > 21 Then _
                        strPageModeDescriptor = strPageModeDescriptor & " | "

                        strPageModeDescriptor = strPageModeDescriptor & "PageModeDescriptors.BitmapRotate"
                    End If

                    If (intDescriptor And PageModes.Opaque) = PageModes.Opaque Then
                        If strPageModeDescriptor.Length > 21 Then _
                        strPageModeDescriptor = strPageModeDescriptor & " | "

                        strPageModeDescriptor = strPageModeDescriptor & "PageModeDescriptors.Opaque"
                    End If

                    ' Only these five bits get a name. A nonzero value that carries only
                    ' other bits, 32 for example, gives a row with the prefix and nothing after
                    ' it.
                    fMainForm.frmOposProp.lstProperties.Items.Add(strPageModeDescriptor)
' This label is the jump target for the zero-descriptor case only. Every other descriptor value
' reaches it by falling through after its own Add.
Label3:
                    ' PageModeHorizontalPosition is a plain Str read. It is the first row after
                    ' the descriptor row, whichever of the two paths reached this point.
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeHorizontalPosition : " & Str(objPrinter.PageModeHorizontalPosition))
                    ' PageModePrintArea shows its ToString text, the same text WRITE_OPOS_PROPERTY
                    ' logs after it sets the area. The logged result and this row can therefore be
                    ' compared directly.
                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModePrintArea : " & _
                    objPrinter.PageModePrintArea.ToString())

                    ' The Cases are listed alphabetically, not by value. Each one is an equality
                    ' test, and any value that matches none of them prints as its number.
                    intValue = objPrinter.PageModePrintDirection
                    Select Case intValue

                        Case PageModePrintDirection.BottomToTop
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModePrintDirection : PageModePrintDirection.BottomToTop")
                        Case PageModePrintDirection.LeftToRight
                            fMainForm.frmOposProp.lstProperties.Items.Add( _
                    "PageModePrintDirection : PageModePrintDirection.LeftToRight")
                        Case PageModePrintDirection.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModePrintDirection : PageModePrintDirection.None")
                        Case PageModePrintDirection.RightToLeft
                            fMainForm.frmOposProp.lstProperties.Items.Add( _
                    "PageModePrintDirection : PageModePrintDirection.RightToLeft")
                        Case PageModePrintDirection.TopToBottom
                            fMainForm.frmOposProp.lstProperties.Items.Add( _
                    "PageModePrintDirection : PageModePrintDirection.TopToBottom")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModePrintDirection : " & CStr(intValue))
                    End Select

                    ' This Select has a None Case and, unlike ErrorStation, no Or pairs. Any value
                    ' that matches none of its seven Cases prints as a number.
                    intValue = objPrinter.PageModeStation
                    Select Case intValue
                        Case PrinterStation.Journal
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : PrinterStation.Journal")
                        Case PrinterStation.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : PrinterStation.None")
                        Case PrinterStation.Receipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : PrinterStation.Receipt")
                        Case PrinterStation.Slip
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : PrinterStation.Slip")
                        Case PrinterStation.TwoReceiptJournal
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : PrinterStation.TwoReceiptJournal")
                        Case PrinterStation.TwoSlipJournal
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : PrinterStation.TwoSlipJournal")
                        Case PrinterStation.TwoSlipReceipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : PrinterStation.TwoSlipReceipt")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PageModeStation : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("PageModeVerticalPosition : " & Str(objPrinter.PageModeVerticalPosition))

                    ' PowerNotify has two named values. WRITE_OPOS_PROPERTY can set any integer,
                    ' and a value outside the two shows here as its number.
                    intValue = objPrinter.PowerNotify
                    Select Case intValue
                        Case PowerNotification.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Disabled")
                        Case PowerNotification.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : " & CStr(intValue))
                    End Select

                    ' These five PowerState Cases are repeated unchanged in the drawer and display
                    ' sections.
                    intValue = objPrinter.PowerState
                    Select Case intValue
                        Case PowerState.Unknown
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Unknown")
                        Case PowerState.Online
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Online")
                        Case PowerState.Off
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Off")
                        Case PowerState.Offline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Offline")
                        Case PowerState.OffOffline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.OffOffline")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : " & CStr(intValue))
                    End Select

                    ' RecBarCodeRotationList is read without a Try. A failure here ends the
                    ' refresh with the list cut off after the PowerState row.
                    intProp = objPrinter.RecBarCodeRotationList
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecBarCodeRotationList : " & ConvListProperty(intProp))

                    ' Bitmap rotation lists are read only from service objects at 1.12 or later,
                    ' and outside a Try. An older service object simply gets no row for them.
                    If objPrinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        intProp = objPrinter.RecBitmapRotationList
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecBitmapRotationList : " & ConvListProperty(intProp))
                    End If

                    Try
                        ' The receipt cartridge state uses the same six Cases as the journal's.
                        ' The Catch below again keeps a blank row in its place if the read raises.
                        intValue = objPrinter.RecCartridgeState

                        Select Case intValue
                            Case PrinterCartridgeStates.Unknown
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Unknown")
                            Case PrinterCartridgeStates.OK
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.OK")
                            Case PrinterCartridgeStates.Removed
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Removed")
                            Case PrinterCartridgeStates.Empty
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Empty")
                            Case PrinterCartridgeStates.NearEnd
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.NearEnd")
                            Case PrinterCartridgeStates.Cleaning
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Cleaning")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : " & CStr(intValue))
                        End Select

                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : ")
                    End Try

                    Try
                        ' Each receipt status read has its own Try, as on the journal side, so a
                        ' read that raises blanks only that one row.
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecCurrentCartridge : " & Str(objPrinter.RecCurrentCartridge))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecCurrentCartridge : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecEmpty : " & Str(objPrinter.RecEmpty))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecEmpty : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLetterQuality : " & Str(objPrinter.RecLetterQuality))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLetterQuality : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineChars : " & Str(objPrinter.RecLineChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineChars : ")
                    End Try

                    ' RecLineCharsList has no Try, unlike JrnLineCharsList and SlpLineCharsList. A
                    ' failure here ends the refresh instead of blanking the row.
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineCharsList : " & ConvListProperty( _
                    objPrinter.RecLineCharsList))

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineHeight : " & Str(objPrinter.RecLineHeight))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineHeight : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineSpacing : " & Str(objPrinter.RecLineSpacing))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineSpacing : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLinesToPaperCut : " & Str(objPrinter.RecLinesToPaperCut))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLinesToPaperCut : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineWidth : " & Str(objPrinter.RecLineWidth))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineWidth : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecNearEnd : " & Str(objPrinter.RecNearEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecNearEnd : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxChars : " & Str(objPrinter.RecSidewaysMaxChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxChars : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxLines : " & Str(objPrinter.RecSidewaysMaxLines))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxLines : ")
                    End Try

                    ' The four named Rotation values are the same four that WRITE_OPOS_PROPERTY
                    ' maps to radio buttons on the printer form. A number written through that
                    ' routine's Case Else prints here as digits.
                    intValue = objPrinter.RotateSpecial
                    Select Case intValue
                        Case Rotation.Normal
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Normal")
                        Case Rotation.Right90
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Right90")
                        Case Rotation.Left90
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Left90")
                        Case Rotation.Rotate180
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Rotate180")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : " & CStr(intValue))
                    End Select

                    ' ServiceObjectDescription is shown as plain text, in full, with no
                    ' shortening.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : " & _
                    objPrinter.ServiceObjectDescription)
                    ' Version.ToString prints only the parts the version has, for example
                    ' "1.14.1". This is the same value the 1.12 tests in this branch compare
                    ' against.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : " & _
                    objPrinter.ServiceObjectVersion.ToString())

                    ' SlpBarCodeRotationList is wrapped in Try, so a failing slip list blanks only
                    ' its own row instead of ending the refresh.
                    Try
                        intProp = objPrinter.SlpBarCodeRotationList
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpBarCodeRotationList : " & _
                        ConvListProperty(intProp))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpBarCodeRotationList : ")
                    End Try

                    If objPrinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then

                        ' This list is read without a Try, like the receipt's bitmap list. For a
                        ' service object at 1.12 or later, a failing read here ends the refresh.
                        intProp = objPrinter.SlpBitmapRotationList
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpBitmapRotationList : " & _
                        ConvListProperty(intProp))
                    End If

                    Try
                        ' The slip cartridge state uses the same six Cases as the journal and
                        ' receipt states, inside a Try.
                        intValue = objPrinter.SlpCartridgeState
                        Select Case intValue
                            Case PrinterCartridgeStates.Unknown
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Unknown")
                            Case PrinterCartridgeStates.OK
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.OK")
                            Case PrinterCartridgeStates.Removed
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Removed")
                            Case PrinterCartridgeStates.Empty
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Empty")
                            Case PrinterCartridgeStates.NearEnd
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.NearEnd")
                            Case PrinterCartridgeStates.Cleaning
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Cleaning")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : " & CStr(intValue))
                        End Select
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : ")
                    End Try

                    Try
                        ' Each slip status read has its own Try. The slip rows therefore run to
                        ' the end of the section even if some of them cannot be read, and the
                        ' State row is still reached.
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpCurrentCartridge : " & Str(objPrinter.SlpCurrentCartridge))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpCurrentCartridge : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpEmpty : " & Str(objPrinter.SlpEmpty))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpEmpty : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLetterQuality : " & Str(objPrinter.SlpLetterQuality))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLetterQuality : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineChars : " & Str(objPrinter.SlpLineChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineChars : ")
                    End Try

                    Try
                        ' ConvListProperty is called inside the Try here, so an exception from it
                        ' also blanks only this row.
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineCharsList : " & ConvListProperty(objPrinter.SlpLineCharsList))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineCharsList : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineHeight : " & Str(objPrinter.SlpLineHeight))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineHeight : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLinesNearEndToEnd : " & Str(objPrinter.SlpLinesNearEndToEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLinesNearEndToEnd : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineSpacing : " & Str(objPrinter.SlpLineSpacing))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineSpacing : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineWidth : " & Str(objPrinter.SlpLineWidth))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineWidth : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpMaxLines : " & Str(objPrinter.SlpMaxLines))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpMaxLines : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpNearEnd : " & Str(objPrinter.SlpNearEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpNearEnd : ")
                    End Try

                    Try
                        ' SlpPrintSide is shown through Str as a plain number, with no name
                        ' mapping.
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpPrintSide : " & Str(objPrinter.SlpPrintSide))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpPrintSide : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxChars : " & Str(objPrinter.SlpSidewaysMaxChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxChars : ")
                    End Try

                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxLines : " & Str(objPrinter.SlpSidewaysMaxLines))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxLines : ")
                    End Try

                    ' Every section, open or closed, ends with its State row. A value outside the
                    ' four listed states prints as a number.
                    intValue = objPrinter.State
                    Select Case intValue
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & CStr(intValue))
                    End Select
                End If
            End If
        End If

        'CASH DRAWER PROPERTIES
        intDeviceNumber = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        ' With no drawer chosen, this section is skipped. The display section, if present, then
        ' follows the printer rows directly.
        If intDeviceNumber >= 0 Then
            ' DrawerKey is not compared with vbNullString the way the printer's key is. Only Count
            ' and ContainsKey decide whether the drawer section appears.
            DrawerKey = fMainForm.frmOposDrawer.dicDrawerlist(intDeviceNumber)
            If fMainForm.frmOposDrawer.dicDrawer.Count > 0 And fMainForm.frmOposDrawer.dicDrawer.ContainsKey(DrawerKey) Then
                ' CashDrawer is taken from the dictionary here, and the State test on the next
                ' line looks the same entry up again. Every later read in the section goes through
                ' CashDrawer.
                CashDrawer = fMainForm.frmOposDrawer.dicDrawer(DrawerKey)
                If fMainForm.frmOposDrawer.dicDrawer(DrawerKey).State = Microsoft.PointOfService.ControlState.Closed Then
                    ' Every section after the printer starts with an empty row as a separator.
                    ' That row counts toward the index restored at the end.
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    ' The header text is the same in both branches, so the drawer's header sits at
                    ' the same offset from the section start whether the drawer is Closed or open.
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ CHASHDRAWER PROPERTIES ]")
                    ' These names follow the open branch's order. For a service object at 1.12 or
                    ' later the rows line up one for one. An older one has no
                    ' CapStatisticsReporting or CapUpdateStatistics row, so CapStatus and
                    ' CapStatusMultiDrawerDetect move up by one place and every row from
                    ' CheckHealthText on moves up by two.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatus : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatusMultiDrawerDetect : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DrawerOpened : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : ")

                    ' As in the printer section, this Select runs only for a Closed drawer and
                    ' normally takes its first Case.
                    Select Case CashDrawer.State
                        Case Microsoft.PointOfService.ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case Microsoft.PointOfService.ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case Microsoft.PointOfService.ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case Microsoft.PointOfService.ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            ' CStr on the enum gives its number, matching the fallback format used
                            ' in the other sections.
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & CStr(CashDrawer.State))
                    End Select
                Else
                    ' The open branch begins with the same separator and header rows as the closed
                    ' branch.
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ CHASHDRAWER PROPERTIES ]")
                    ' The drawer description is shortened to 15 characters the same way as the
                    ' printer's, and kept in its own pair of fields.
                    oposDrwDevDescriptionFullString = CashDrawer.DeviceDescription
                    oposDrwDevDescriptionMyString = Left(oposDrwDevDescriptionFullString, 15)
                    ' intValue is declared again here because the printer's intValue belongs to
                    ' the printer's open branch and is out of scope in this block.
                    Dim intValue As Integer

                    ' Only Case Else in this Select differs from the printer and display versions.
                    ' The three named Cases are the same.
                    intValue = CashDrawer.CapPowerReporting
                    Select Case intValue
                        Case PowerReporting.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.None")
                        Case PowerReporting.Standard
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Standard")
                        Case PowerReporting.Advanced
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Advanced")
                        Case Else
                            ' Case Else here formats through System.Enum.ToString, which prints
                            ' the member name if one exists and the number otherwise. The other
                            ' Case Else branches print with CStr instead.
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : " & CashDrawer.CapPowerReporting.ToString())
                    End Select

                    ' These drawer rows follow the same 1.12 test as the printer rows, and are
                    ' left out for older service objects.
                    If CashDrawer.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then _
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : " & Str(CashDrawer.CapStatisticsReporting))

                    ' CapStatus and CapStatusMultiDrawerDetect have no version test and always
                    ' appear for an open drawer.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatus : " & Str(CashDrawer.CapStatus))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatusMultiDrawerDetect : " & Str(CashDrawer.CapStatusMultiDrawerDetect))

                    If CashDrawer.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then _
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : " & Str(CashDrawer.CapUpdateStatistics))

                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : " & CashDrawer.CheckHealthText)
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : " & Str(CashDrawer.Claimed))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : " & CashDrawer.DeviceDescription)
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : " & Str(CashDrawer.DeviceEnabled))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : " & CashDrawer.DeviceName)
                    ' DrawerOpened is read from the device on each refresh. The row shows the
                    ' drawer as of this call only and is not updated until the next refresh.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DrawerOpened : " & Str(CashDrawer.DrawerOpened))
                    ' The drawer's error rows come from its own dicErrCode entry, not from the
                    ' device, with the same name-or-number formatting as the printer.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : " & CType(fMainForm.dicErrCode(ErrDevice.eCashDrawer).ResultCode, Microsoft.PointOfService.ErrorCode).ToString())
                    ' Like the printer's, this row shows the extended code as a plain number,
                    ' which is 0 right after a drawer write has reset it.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : " & fMainForm.dicErrCode(ErrDevice.eCashDrawer).ResultCodeExtended.ToString())
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : " & Str(CashDrawer.FreezeEvents))

                    ' PowerNotify is one of the three drawer properties WRITE_OPOS_PROPERTY can
                    ' set. Here it is shown through the same two-way Select as in the other
                    ' sections.
                    intValue = CashDrawer.PowerNotify
                    Select Case intValue
                        Case PowerNotification.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Disabled")
                        Case PowerNotification.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : " & CStr(intValue))
                    End Select

                    ' The drawer uses the same five PowerState Cases as the printer and display.
                    intValue = CashDrawer.PowerState
                    Select Case intValue
                        Case PowerState.Unknown
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Unknown")
                        Case PowerState.Online
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Online")
                        Case PowerState.Off
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Off")
                        Case PowerState.Offline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Offline")
                        Case PowerState.OffOffline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.OffOffline")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : " & _
                    CashDrawer.ServiceObjectDescription)
                    ' This is the same version value the two 1.12 tests above compared.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : " & _
                    CashDrawer.ServiceObjectVersion.ToString())

                    ' The drawer section ends with its State row in both branches, so State is
                    ' always the section's last row.
                    intValue = CashDrawer.State
                    Select Case intValue
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & CStr(intValue))
                    End Select
                End If
            End If
        End If

        'LINE DISPLAY PROPERTIES
        intDeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' An index of -1 skips the display section. The list then ends with the drawer section, or
        ' with the printer section if the drawer was also skipped.
        If intDeviceNumber >= 0 Then
            ' diclDisplaylist and diclDisplay play the same roles as the printer's pair: the first
            ' turns the combo position into a key, and the second turns the key into the device
            ' object.
            LDisplayKey = fMainForm.frmOposLDisplay.diclDisplaylist(intDeviceNumber)
            ' As for the drawer, the key is not compared with vbNullString. Count and ContainsKey
            ' alone decide whether the display section appears.
            If fMainForm.frmOposLDisplay.diclDisplay.Count > 0 And fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(LDisplayKey) Then
                LDisplay = fMainForm.frmOposLDisplay.diclDisplay(LDisplayKey)
                ' State is read through the dictionary here. The rest of the section reads it
                ' through LDisplay, which was taken from the same entry a line earlier.
                If fMainForm.frmOposLDisplay.diclDisplay(LDisplayKey).State = Microsoft.PointOfService.ControlState.Closed Then
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ LINEDISPLAY PROPERTIES ]")
                    ' These names follow the open branch's order. Only CapStatisticsReporting and
                    ' CapUpdateStatistics have a version test there. For an older service object,
                    ' every row from CapVMarquee on therefore sits two places higher than in this
                    ' closed list.
                    fMainForm.frmOposProp.lstProperties.Items.Add("BlinkRate : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBitmap : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBlinkRate : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBrightness : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCustomGlyph : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapDescriptors : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapHMarquee : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapICharWait : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapMapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapScreenMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapVMarquee : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Columns : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CurrentWindow : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorColumn : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorRow : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorUpdate : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CustomGlyphList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceBrightness : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceColumns : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescriptors : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceRows : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceWindows : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("InterCharacterWait : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeRepeatWait : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeUnitWait : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumX : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumY : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Rows : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenModeList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : ")

                    Select Case LDisplay.State
                        Case Microsoft.PointOfService.ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case Microsoft.PointOfService.ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case Microsoft.PointOfService.ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case Microsoft.PointOfService.ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            ' CStr on the enum gives its number for a state outside the four
                            ' Cases.
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & CStr(LDisplay.State))
                    End Select
                Else
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ LINEDISPLAY PROPERTIES ]")
                    ' The display description is shortened to 15 characters like the others, and
                    ' stored in the display's own fields.
                    oposDspDevDescriptionFullString = LDisplay.DeviceDescription
                    oposDspDevDescriptionMyString = Left(oposDspDevDescriptionFullString, 15)

                    ' No read in the display's open branch is wrapped in Try. Any read that raises
                    ' ends the refresh at that row, and the earlier selection is not restored.
                    fMainForm.frmOposProp.lstProperties.Items.Add("BlinkRate : " & Str(LDisplay.BlinkRate))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBitmap : " & Str(LDisplay.CapBitmap))
                    ' This block needs its own intValue, for the same scope reason as the drawer
                    ' section.
                    Dim intValue As Integer

                    ' CapBlink has three named values: None, All and Each. Any other value prints
                    ' as a number.
                    intValue = LDisplay.CapBlink
                    Select Case intValue
                        Case DisplayBlink.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : DisplayBlink.None")
                        Case DisplayBlink.All
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : DisplayBlink.All")
                        Case DisplayBlink.Each
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : DisplayBlink.Each")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBlinkRate : " & Str(LDisplay.CapBlinkRate))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBrightness : " & Str(LDisplay.CapBrightness))

                    ' Unlike the printer's CapCharacterSet, this Select has a Numeric Case and no
                    ' Unicode Case, and its labels carry no numbers in parentheses. A display
                    ' reporting CharacterSetCapability.Unicode therefore prints as a number here.
                    intValue = LDisplay.CapCharacterSet
                    Select Case intValue
                        Case CharacterSetCapability.Numeric
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Numeric")
                        Case CharacterSetCapability.Alpha
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Alpha")
                        Case CharacterSetCapability.Ascii
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Ascii")
                        Case CharacterSetCapability.Kana
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kana")
                        Case CharacterSetCapability.Kanji
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kanji")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : " & CStr(intValue))
                    End Select

                    ' CapCursorType has a Fixed Case, which the CursorType Select further down
                    ' does not have.
                    intValue = LDisplay.CapCursorType
                    Select Case intValue
                        Case DisplayCursors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.None")
                        Case DisplayCursors.Fixed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Fixed")
                        Case DisplayCursors.Block
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Block")
                        Case DisplayCursors.HalfBlock
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.HalfBlock")
                        Case DisplayCursors.Underline
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Underline")
                        Case DisplayCursors.Reverse
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Reverse")
                        Case DisplayCursors.Other
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Other")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCustomGlyph : " & Str(LDisplay.CapCustomGlyph))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapDescriptors : " & Str(LDisplay.CapDescriptors))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapHMarquee : " & Str(LDisplay.CapHMarquee))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapICharWait : " & Str(LDisplay.CapICharWait))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapMapCharacterSet : " & Str(LDisplay.CapMapCharacterSet))

                    intValue = LDisplay.CapPowerReporting
                    Select Case intValue
                        Case PowerReporting.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.None")
                        Case PowerReporting.Standard
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Standard")
                        Case PowerReporting.Advanced
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Advanced")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : " & CStr(intValue))
                    End Select

                    ' CapReadBack names only None and Single. Any other value prints as its
                    ' number.
                    intValue = LDisplay.CapReadBack
                    Select Case intValue
                        Case DisplayReadBack.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : DisplayReadBack.None")
                        Case DisplayReadBack.Single
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : DisplayReadBack.Single")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : " & CStr(intValue))
                    End Select

                    ' CapReverse names None, All and Each, the same shape as CapBlink above.
                    intValue = LDisplay.CapReverse
                    Select Case intValue
                        Case DisplayReverse.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : DisplayReverse.None")
                        Case DisplayReverse.All
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : DisplayReverse.All")
                        Case DisplayReverse.Each
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : DisplayReverse.Each")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapScreenMode : " & Str(LDisplay.CapScreenMode))

                    ' The display's statistics rows use the same version test as the other
                    ' sections. For service objects older than 1.12 they are left out, not shown
                    ' blank.
                    If LDisplay.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        ' Here + joins two Strings, so it concatenates exactly as & does in the
                        ' rows around it.
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : " + Str(LDisplay.CapStatisticsReporting))
                    End If

                    If LDisplay.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : " + Str(LDisplay.CapUpdateStatistics))
                    End If

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapVMarquee : " & Str(LDisplay.CapVMarquee))

                    ' The three CharacterSet Cases compare intValue with LineDisplay constants, in
                    ' the same way the printer's row compares with PosPrinter constants.
                    intValue = LDisplay.CharacterSet
                    Select Case intValue
                        ' These LineDisplay members are referenced through the class and compared
                        ' numerically against intValue, like the enum cases above.
                        Case LineDisplay.CharacterSetUnicode
                            ' These labels show only the constant name, without the numbers in
                            ' parentheses that the printer's CharacterSet row adds.
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : LineDisplay.CharacterSetUnicode")
                        Case LineDisplay.CharacterSetAscii
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : LineDisplay.CharacterSetAscii")
                        Case LineDisplay.CharacterSetAnsi
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : LineDisplay.CharacterSetAnsi")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : " & CStr(intValue))
                    End Select

                    ' The Integer overload of ConvListProperty is used for CharacterSetList. An
                    ' empty list shows as an empty value, while Nothing would raise, and no Try
                    ' catches it in this branch.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : " & ConvListProperty( _
                        LDisplay.CharacterSetList))

                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : " & LDisplay.CheckHealthText)
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : " & Str(LDisplay.Claimed))
                    ' Columns and Rows are read separately from DeviceColumns and DeviceRows. The
                    ' list shows both pairs, each under its own label.
                    fMainForm.frmOposProp.lstProperties.Items.Add("Columns : " & Str(LDisplay.Columns))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CurrentWindow : " & Str(LDisplay.CurrentWindow))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorColumn : " & Str(LDisplay.CursorColumn))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorRow : " & Str(LDisplay.CursorRow))

                    ' This Select has six Cases and no Fixed, unlike CapCursorType above, so a
                    ' CursorType equal to DisplayCursors.Fixed prints as its number.
                    ' WRITE_OPOS_PROPERTY writes only these same six members.
                    intValue = LDisplay.CursorType
                    Select Case intValue
                        Case DisplayCursors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.None")
                        Case DisplayCursors.Block
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Block")
                        Case DisplayCursors.HalfBlock
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.HalfBlock")
                        Case DisplayCursors.Underline
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Underline")
                        Case DisplayCursors.Reverse
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Reverse")
                        Case DisplayCursors.Other
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Other")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : " & CStr(intValue))
                    End Select

                    ' CursorUpdate is a Boolean shown through Str. It can be set through
                    ' WRITE_OPOS_PROPERTY with the same Boolean text rules as DeviceEnabled.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorUpdate : " & Str(LDisplay.CursorUpdate))
                    ' The overload is chosen at compile time from the element type of
                    ' CustomGlyphList. For RangeOfCharacters it writes each range as two hex
                    ' numbers joined by a dash.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CustomGlyphList : " & ConvListProperty(LDisplay.CustomGlyphList))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceBrightness : " & Str(LDisplay.DeviceBrightness))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceColumns : " & Str(LDisplay.DeviceColumns))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : " & LDisplay.DeviceDescription)
                    ' DeviceDescriptors is shown as a single number through Str, with no breakdown
                    ' into names.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescriptors : " & Str(LDisplay.DeviceDescriptors))

                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : " & Str(LDisplay.DeviceEnabled))

                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : " & LDisplay.DeviceName)

                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceRows : " & Str(LDisplay.DeviceRows))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceWindows : " & Str(LDisplay.DeviceWindows))
                    ' The display's error rows come from its own dicErrCode entry, which is reset
                    ' only by a write to the display.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : " & CType(fMainForm.dicErrCode(ErrDevice.eLineDisplay).ResultCode, Microsoft.PointOfService.ErrorCode).ToString())
                    ' As in the other sections, the extended code is shown as a plain number taken
                    ' from the display's dicErrCode entry.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : " & fMainForm.dicErrCode(ErrDevice.eLineDisplay).ResultCodeExtended.ToString())

                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : " & Str(LDisplay.FreezeEvents))
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphHeight : " & Str(LDisplay.GlyphHeight))
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphWidth : " & Str(LDisplay.GlyphWidth))
                    fMainForm.frmOposProp.lstProperties.Items.Add("InterCharacterWait : " & Str(LDisplay.InterCharacterWait))

                    ' MapCharacterSet is read here without the 1.12 test the printer applies to
                    ' its own MapCharacterSet row.
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : " & Str(LDisplay.MapCharacterSet))

                    ' MarqueeFormat names only Walk and Place, the same two values
                    ' WRITE_OPOS_PROPERTY accepts for it.
                    intValue = LDisplay.MarqueeFormat
                    Select Case intValue
                        Case DisplayMarqueeFormat.Walk
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : DisplayMarqueeFormat.Walk")
                        Case DisplayMarqueeFormat.Place
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : DisplayMarqueeFormat.Place")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeRepeatWait : " & Str(LDisplay.MarqueeRepeatWait))

                    ' The six MarqueeType Cases match the six values WRITE_OPOS_PROPERTY accepts.
                    ' Any other value prints as its number.
                    intValue = LDisplay.MarqueeType
                    Select Case intValue
                        Case DisplayMarqueeType.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.None")
                        Case DisplayMarqueeType.Init
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Init")
                        Case DisplayMarqueeType.Up
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Up")
                        Case DisplayMarqueeType.Down
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Down")
                        Case DisplayMarqueeType.Left
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Left")
                        Case DisplayMarqueeType.Right
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Right")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeUnitWait : " & Str(LDisplay.MarqueeUnitWait))
                    ' MaximumX and MaximumY are plain Str reads with no mapping.
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumX : " & Str(LDisplay.MaximumX))
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumY : " & Str(LDisplay.MaximumY))

                    intValue = LDisplay.PowerNotify
                    Select Case intValue
                        Case PowerNotification.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Disabled")
                        Case PowerNotification.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : " & CStr(intValue))
                    End Select


                    intValue = LDisplay.PowerState
                    Select Case intValue
                        Case PowerState.Unknown
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Unknown")
                        Case PowerState.Online
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Online")
                        Case PowerState.Off
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Off")
                        Case PowerState.Offline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Offline")
                        Case PowerState.OffOffline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.OffOffline")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : " & CStr(intValue))
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("Rows : " & Str(LDisplay.Rows))
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenMode : " & Str(LDisplay.ScreenMode))
                    ' The DisplayScreenMode overload writes each mode as rows, then "x", then
                    ' columns. For example, a mode with 4 rows and 20 columns shows as "4x20".
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenModeList : " & ConvListProperty(LDisplay.ScreenModeList))
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : " & _
                    LDisplay.ServiceObjectDescription)
                    ' This is the version value the two 1.12 tests above compared.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : " & _
                    LDisplay.ServiceObjectVersion.ToString())

                    ' State is again the last row of the section in both branches.
                    intValue = LDisplay.State
                    Select Case intValue
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & CStr(intValue))
                    End Select

                End If
            End If
        End If

        ' The old selection is restored by position, not by property name. Opening or closing a
        ' device, or a service object on the other side of the 1.12 version test, changes which
        ' property sits at a given row. The same index can therefore land on a different property,
        ' and if the list is now shorter than the index, nothing is selected.
        If intSelectedIndex < fMainForm.frmOposProp.lstProperties.Items.Count Then
            fMainForm.frmOposProp.lstProperties.SelectedIndex = intSelectedIndex
            ' SetSelected(intSelectedIndex, True) marks the same row selected as the SelectedIndex
            ' assignment just before it.
            fMainForm.frmOposProp.lstProperties.SetSelected(intSelectedIndex, True)
        End If
    End Sub

    ''' <summary>
    ''' This routine applies one edit from the operator. ObjectName must match a Case label exactly,
    ''' including letter case. SetValue is always a string, converted per property with CType, so
    ''' the same text can end up as a Boolean or an Integer depending on the target property.
    ''' </summary>
    Public Sub WRITE_OPOS_PROPERTY(ByRef DeviceName As String, ByRef ObjectName As String, ByRef SetValue As String)
        ' Any failure below jumps to EH. This covers a CType that cannot convert SetValue as well
        ' as a device that rejects the value. The log line and the refresh at the end are both
        ' skipped, so the list keeps showing the values from before the attempt.
        On Error GoTo EH

        ' intDeviceNumber holds the selected combo index of whichever device DeviceName names.
        ' Only one branch sets and uses it in each call.
        Dim intDeviceNumber As Integer

        ' The three branches share one shape. Each looks up the device by the selected combo
        ' index, acts only if the device exists and is not Closed, clears that device's error
        ' entry, writes, and logs. A DeviceName other than "PRN", "DRW" or "DSP" skips all three
        ' and only refreshes the list.
        If DeviceName = "PRN" Then
            'Set Printer
            intDeviceNumber = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            ' Here the combo index goes straight into dicPrinterlist. If that lookup raises, On
            ' Error sends control to EH, and nothing is written, logged or refreshed.
            Dim PrinterKey As String = fMainForm.frmOposPrinter.dicPrinterlist(intDeviceNumber)
            ' As in the refresh routine's drawer test, there is no vbNullString check on the key
            ' here, and And evaluates both conditions every time.
            If fMainForm.frmOposPrinter.dicPrinter.Count > 0 And fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterKey) Then
                ' A write is attempted only on a device that is not Closed. For a Closed device
                ' nothing is written or logged, yet the refresh at the end still runs.
                If fMainForm.frmOposPrinter.dicPrinter(PrinterKey).State <> Microsoft.PointOfService.ControlState.Closed Then
                    ' objPrinter is the same dictionary entry the refresh routine reads when it
                    ' runs at the end of this routine, so the list shows the state this write left
                    ' behind.
                    Dim objPrinter As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(PrinterKey)
                    ' chrResult starts empty. That empty text is what the log shows for a Case
                    ' that writes nothing, such as BinaryConversion.
                    Dim chrResult As String = ""

                    ' ErrorCode Clear
                    fMainForm.dicErrCode(ErrDevice.ePOSPrinter).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                    fMainForm.dicErrCode(ErrDevice.ePOSPrinter).ResultCodeExtended = 0

                    ' Every Case assigns the property and then reads it back, so the log records
                    ' what the device reports after the write rather than what was typed. The
                    ' read-back lands in a String through implicit conversion: Booleans become
                    ' "True" or "False", numbers stay numbers, and enum properties become their
                    ' number, e.g. "258" after RotateSpecial is set to Rotation.Left90. The log
                    ' line reads "<time> PrinterRecLineChars-> 42::EC=Success", with no space
                    ' between the device word and the property name.
                    Select Case ObjectName
                        ' AsyncMode, RecLineChars and RotateSpecial are the only printer Cases
                        ' that also update controls on the printer form.
                        Case "AsyncMode"
                            ' CType runs before the radio pair is touched. Text that does not
                            ' convert leaves both the device and the form as they were.
                            objPrinter.AsyncMode = CType(SetValue, Boolean)
                            ' The radio pair on the printer form is moved to match the new mode,
                            ' so that form agrees with the device without its own refresh. Both
                            ' CType calls parse the same string and give the same result.
                            If CType(SetValue, Boolean) Then
                                ' Index 1 of the Async radio array stands for True, and index 0
                                ' for False.
                                fMainForm.frmOposPrinter.Async(1).Checked = True 'True
                            Else
                                fMainForm.frmOposPrinter.Async(0).Checked = True 'False
                            End If
                            chrResult = objPrinter.AsyncMode

                        ' This name is accepted but no property is written. A log line with an
                        ' empty result is still added, and the list is still refreshed.
                        Case "BinaryConversion"

                        Case "CharacterSet"
                            ' CType from String to Integer accepts decimal text and rounds ties to
                            ' the even integer: "2.5" gives 2 and "3.5" gives 4. Text that is not
                            ' numeric at all raises InvalidCastException and ends in EH without
                            ' writing anything.
                            objPrinter.CharacterSet = CType(SetValue, Integer)
                            chrResult = objPrinter.CharacterSet

                        Case "DeviceEnabled"
                            ' CType from String to Boolean accepts "True" and "False" in any
                            ' letter case, and also numeric text, where "0" gives False and any
                            ' other number gives True. Any other text raises and goes to EH.
                            objPrinter.DeviceEnabled = CType(SetValue, Boolean)
                            ' DeviceEnabled is written like any other Boolean here. The routine
                            ' does not check whether the device is claimed; the service object
                            ' decides, and a rejection ends in EH.
                            chrResult = objPrinter.DeviceEnabled

                        ' FlagWhenIdle, FreezeEvents, MapCharacterSet and the three LetterQuality
                        ' properties all take the same Boolean conversion as DeviceEnabled.
                        Case "FlagWhenIdle"
                            objPrinter.FlagWhenIdle = CType(SetValue, Boolean)
                            chrResult = objPrinter.FlagWhenIdle

                        Case "FreezeEvents"
                            objPrinter.FreezeEvents = CType(SetValue, Boolean)
                            chrResult = objPrinter.FreezeEvents

                        ' Assigning the converted Integer to MapMode compiles only because
                        ' implicit narrowing to an enum is allowed in this project. Any number,
                        ' named or not, reaches the device.
                        Case "MapMode"
                            objPrinter.MapMode = CType(SetValue, Integer)
                            chrResult = objPrinter.MapMode

                        Case "MapCharacterSet"
                            objPrinter.MapCharacterSet = CType(SetValue, Boolean)
                            chrResult = objPrinter.MapCharacterSet

                        Case "PowerNotify"
                            ' PowerNotify receives the parsed integer through an implicit enum
                            ' conversion. A number outside PowerNotification still reaches the
                            ' device, which decides whether to accept it.
                            objPrinter.PowerNotify = CType(SetValue, Integer)
                            chrResult = objPrinter.PowerNotify

                        ' The three LetterQuality properties each take a Boolean and are written
                        ' one per call, one Case for each station.
                        Case "RecLetterQuality"
                            objPrinter.RecLetterQuality = CType(SetValue, Boolean)
                            chrResult = objPrinter.RecLetterQuality

                        Case "JrnLetterQuality"
                            objPrinter.JrnLetterQuality = CType(SetValue, Boolean)
                            chrResult = objPrinter.JrnLetterQuality

                        Case "SlpLetterQuality"
                            objPrinter.SlpLetterQuality = CType(SetValue, Boolean)
                            chrResult = objPrinter.SlpLetterQuality

                        Case "RecLineChars"
                            ' txtColumn is written before the property is set. If the assignment
                            ' raises, the text box keeps showing SetValue while the device keeps
                            ' its old RecLineChars.
                            fMainForm.frmOposPrinter.txtColumn.Text = SetValue
                            objPrinter.RecLineChars = CType(SetValue, Integer)
                            chrResult = objPrinter.RecLineChars

                        ' Only RecLineChars also writes txtColumn. The journal and slip line
                        ' widths change the device alone.
                        Case "JrnLineChars"
                            objPrinter.JrnLineChars = CType(SetValue, Integer)
                            chrResult = objPrinter.JrnLineChars

                        Case "SlpLineChars"
                            objPrinter.SlpLineChars = CType(SetValue, Integer)
                            chrResult = objPrinter.SlpLineChars

                        ' Line heights, spacings and current cartridges all go through CType to
                        ' Integer, with the rounding and failure rules described at CharacterSet.
                        Case "RecLineHeight"
                            objPrinter.RecLineHeight = CType(SetValue, Integer)
                            chrResult = objPrinter.RecLineHeight

                        Case "JrnLineHeight"
                            objPrinter.JrnLineHeight = CType(SetValue, Integer)
                            chrResult = objPrinter.JrnLineHeight

                        Case "SlpLineHeight"
                            objPrinter.SlpLineHeight = CType(SetValue, Integer)
                            chrResult = objPrinter.SlpLineHeight

                        Case "RecLineSpacing"
                            objPrinter.RecLineSpacing = CType(SetValue, Integer)
                            chrResult = objPrinter.RecLineSpacing

                        Case "JrnLineSpacing"
                            objPrinter.JrnLineSpacing = CType(SetValue, Integer)
                            chrResult = objPrinter.JrnLineSpacing

                        Case "SlpLineSpacing"
                            objPrinter.SlpLineSpacing = CType(SetValue, Integer)
                            chrResult = objPrinter.SlpLineSpacing

                        Case "RotateSpecial"
                            ' Only the four Rotation members move a radio button on the printer
                            ' form, each to the option matching the member it assigns. Any
                            ' other number goes straight to the property and leaves the radio
                            ' buttons as they were.
                            Select Case CType(SetValue, Integer)
                                ' For Rotation.Normal the member is assigned by name and
                                ' optRpNormal is checked, so the form and the device agree without
                                ' a form refresh.
                                Case Rotation.Normal
                                    objPrinter.RotateSpecial = Rotation.Normal
                                    fMainForm.frmOposPrinter.optRpNormal.Checked = True 'True
                                Case Rotation.Right90
                                    objPrinter.RotateSpecial = Rotation.Right90
                                    fMainForm.frmOposPrinter.optRpR90.Checked = True 'True
                                Case Rotation.Left90
                                    objPrinter.RotateSpecial = Rotation.Left90
                                    fMainForm.frmOposPrinter.optRpL90.Checked = True 'True
                                Case Rotation.Rotate180
                                    objPrinter.RotateSpecial = Rotation.Rotate180
                                    fMainForm.frmOposPrinter.optRp180.Checked = True 'True
                                Case Else
                                    ' An implicit Integer-to-Rotation conversion accepts any
                                    ' integer, so the number reaches the device as typed. Whether
                                    ' that number is valid is left to the service object, and a
                                    ' rejection ends in EH.
                                    objPrinter.RotateSpecial = CType(SetValue, Integer)
                            End Select
                            ' The read-back happens after whichever Case ran. For an unlisted
                            ' number the log therefore shows what the device keeps, which can
                            ' differ from the number typed.
                            chrResult = objPrinter.RotateSpecial

                        Case "RecCurrentCartridge"
                            objPrinter.RecCurrentCartridge = CType(SetValue, Integer)
                            chrResult = objPrinter.RecCurrentCartridge


                        Case "JrnCurrentCartridge"
                            objPrinter.JrnCurrentCartridge = CType(SetValue, Integer)
                            chrResult = objPrinter.JrnCurrentCartridge


                        Case "SlpCurrentCartridge"
                            objPrinter.SlpCurrentCartridge = CType(SetValue, Integer)
                            chrResult = objPrinter.SlpCurrentCartridge


                        ' CartridgeNotify receives the parsed integer through the same implicit
                        ' enum conversion as PowerNotify.
                        Case "CartridgeNotify"
                            objPrinter.CartridgeNotify = CType(SetValue, Integer)
                            chrResult = objPrinter.CartridgeNotify

                        ' PageModeHorizontalPosition and PageModeVerticalPosition are plain
                        ' Integer writes with no range check here. The device decides whether a
                        ' value is acceptable.
                        Case "PageModeHorizontalPosition"
                            objPrinter.PageModeHorizontalPosition = CType(SetValue, Integer)
                            chrResult = objPrinter.PageModeHorizontalPosition

                        Case "PageModePrintArea"

                            ' ary holds the parts of SetValue split at commas, before any
                            ' trimming.
                            Dim ary As String()
                            ' PageModePrintArea takes "x,y,width,height". For example, "0, 0, 576,
                            ' 400" becomes Rectangle(0, 0, 576, 400), because each part is trimmed
                            ' before parsing. Exactly four parts are required. Any other count
                            ' keeps the current area, and so does an empty SetValue, which Split
                            ' turns into a single empty part.
                            Dim intPPA As Integer() = New Integer(3) {0, 0, 0, 0} ' 初期値
                            ' Split keeps empty parts, so a trailing comma as in "10,20,30,40,"
                            ' gives five parts, and the current area is kept.
                            ary = Split(SetValue, ",")
                            ' The parts are parsed only when there are exactly four. The parse
                            ' results below then decide whether the new values or the current area
                            ' are written.
                            If ary.Length = 4 Then
                                ' Parts are parsed in the order X, Y, Width, Height, each straight
                                ' into its own slot of intPPA.
                                For cnt As Integer = 0 To ary.Length - 1
                                    ' One part that will not parse discards all four. The values
                                    ' already parsed into intPPA are replaced by the current area,
                                    ' so "10,20,abc,40" writes back the existing rectangle
                                    ' unchanged instead of mixing old and new values.
                                    If Int32.TryParse(ary(cnt).Trim, intPPA(cnt)) = False Then

                                        ' TryParse has already stored 0 in the failing slot. This
                                        ' does not matter, because the whole array is replaced
                                        ' with the current area.
                                        Dim intCurrentPPA As Integer() = {0, 0, 0, 0}
                                        ' PageModePrintArea is read once per field, so this
                                        ' fallback reads the property four times.
                                        intCurrentPPA(0) = objPrinter.PageModePrintArea.X
                                        intCurrentPPA(1) = objPrinter.PageModePrintArea.Y
                                        intCurrentPPA(2) = objPrinter.PageModePrintArea.Width
                                        intCurrentPPA(3) = objPrinter.PageModePrintArea.Height
                                        intPPA = intCurrentPPA
                                        ' Exit For stops parsing at the first failure, so later
                                        ' parts are never checked.
                                        Exit For
                                    End If
                                Next

                            Else
                                ' The wrong-count path copies the current area in the same way as
                                ' the parse-failure path. Both end by writing back the unchanged
                                ' rectangle.
                                Dim intCurrentPPA As Integer() = {0, 0, 0, 0}
                                intCurrentPPA(0) = objPrinter.PageModePrintArea.X
                                intCurrentPPA(1) = objPrinter.PageModePrintArea.Y
                                intCurrentPPA(2) = objPrinter.PageModePrintArea.Width
                                intCurrentPPA(3) = objPrinter.PageModePrintArea.Height
                                intPPA = intCurrentPPA
                            End If

                            ' Rectangle takes X, Y, Width, Height in that order. This matches both
                            ' the order in which the parts are parsed and the order in which the
                            ' fallback branches copy the current area into the array.
                            objPrinter.PageModePrintArea = New System.Drawing.Rectangle(intPPA(0), _
                                intPPA(1), _
                                intPPA(2), _
                                intPPA(3))
                            ' Rectangle.ToString gives a form like
                            ' "{X=0,Y=0,Width=576,Height=400}", so the log line shows all four
                            ' values the device reports back.
                            chrResult = objPrinter.PageModePrintArea.ToString()

                        Case "PageModePrintDirection"
                            ' Each value is assigned as one of the named PageModePrintDirection
                            ' members. Case Else passes any other number through the same implicit
                            ' conversion. The read-back logs the number, not the member name.
                            Select Case CType(SetValue, Integer)
                                Case PageModePrintDirection.BottomToTop
                                    objPrinter.PageModePrintDirection = PageModePrintDirection.BottomToTop
                                Case PageModePrintDirection.LeftToRight
                                    objPrinter.PageModePrintDirection = PageModePrintDirection.LeftToRight
                                Case PageModePrintDirection.None
                                    objPrinter.PageModePrintDirection = PageModePrintDirection.None
                                Case PageModePrintDirection.RightToLeft
                                    objPrinter.PageModePrintDirection = PageModePrintDirection.RightToLeft
                                Case PageModePrintDirection.TopToBottom
                                    objPrinter.PageModePrintDirection = PageModePrintDirection.TopToBottom
                                Case Else
                                    ' Case Else converts SetValue a second time. It parses the
                                    ' same string, so it yields the same number the Select tested.
                                    objPrinter.PageModePrintDirection = CType(SetValue, Integer)
                            End Select
                            ' The read-back is logged as a number, as for PageModeStation below.
                            chrResult = objPrinter.PageModePrintDirection

                        Case "PageModeStation"
                            ' Each Case assigns the member whose value it matched, and Case Else
                            ' assigns any other number unchanged. Every input therefore reaches
                            ' PageModeStation as the same number; combined station values take the
                            ' Case Else path.
                            Select Case CType(SetValue, Integer)
                                Case PrinterStation.Journal
                                    objPrinter.PageModeStation = PrinterStation.Journal
                                Case PrinterStation.None
                                    objPrinter.PageModeStation = PrinterStation.None
                                Case PrinterStation.Receipt
                                    objPrinter.PageModeStation = PrinterStation.Receipt
                                Case PrinterStation.Slip
                                    objPrinter.PageModeStation = PrinterStation.Slip
                                Case PrinterStation.TwoReceiptJournal
                                    objPrinter.PageModeStation = PrinterStation.TwoReceiptJournal
                                Case PrinterStation.TwoSlipJournal
                                    objPrinter.PageModeStation = PrinterStation.TwoSlipJournal
                                Case PrinterStation.TwoSlipReceipt
                                    objPrinter.PageModeStation = PrinterStation.TwoSlipReceipt
                                Case Else
                                    objPrinter.PageModeStation = CType(SetValue, Integer)
                            End Select
                            chrResult = objPrinter.PageModeStation

                        ' As with the horizontal position, the number is written unchanged and the
                        ' device decides whether it is acceptable.
                        Case "PageModeVerticalPosition"
                            objPrinter.PageModeVerticalPosition = CType(SetValue, Integer)
                            chrResult = objPrinter.PageModeVerticalPosition

                        ' A name not handled above shows an information message and leaves through
                        ' Exit Sub. This skips both the log line and the refresh at the end of the
                        ' routine.
                        Case Else
                            ' str2037 is the title of this box and of both boxes shown by EH, so
                            ' every message from this routine carries the same title.
                            MsgBox(My.Resources.str2038, MsgBoxStyle.Information, My.Resources.str2037)
                            Exit Sub
                    End Select

                    'Save event results
                    fMainForm.frmOposResults.Results.Items.Add((TimeOfDay & " Printer" & ObjectName & _
                    "-> " & chrResult & "::EC=" & CType(fMainForm.dicErrCode(ErrDevice.ePOSPrinter).ResultCode, Microsoft.PointOfService.ErrorCode).ToString()))

                End If
            End If
        ElseIf DeviceName = "DRW" Then
            'cash drawer
            intDeviceNumber = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            ' As in the printer branch, the drawer key comes straight from the combo index, here
            ' slot 1. A lookup that raises goes to EH.
            Dim DrawerKey As String = fMainForm.frmOposDrawer.dicDrawerlist(intDeviceNumber)
            ' The drawer follows the same order of steps as the printer: key from combo index 1,
            ' device present and not Closed, error entry cleared, then the write.
            If fMainForm.frmOposDrawer.dicDrawer.Count > 0 And fMainForm.frmOposDrawer.dicDrawer.ContainsKey(DrawerKey) Then
                ' As in the printer branch, a Closed drawer skips the write and the log, but the
                ' refresh at the end still runs.
                If fMainForm.frmOposDrawer.dicDrawer(DrawerKey).State <> Microsoft.PointOfService.ControlState.Closed Then
                    Dim CashDrawer As CashDrawer = fMainForm.frmOposDrawer.dicDrawer(DrawerKey)
                    Dim chrResult As String = ""

                    ' ErrorCode Clear
                    fMainForm.dicErrCode(ErrDevice.eCashDrawer).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                    ' The entry is cleared before the Select, so the Case Else exit below also
                    ' leaves the drawer's entry at Success.
                    fMainForm.dicErrCode(ErrDevice.eCashDrawer).ResultCodeExtended = 0

                    ' The drawer section writes only these three properties; every other name
                    ' falls to Case Else. Here the read-back is formatted with ToString, which
                    ' gives "True"/"False" for Booleans and the member name for PowerNotify, such
                    ' as "Enabled". The printer and display sections log the number for the same
                    ' property instead.
                    Select Case ObjectName

                        ' DeviceEnabled uses the same Boolean text rules as the printer's.
                        Case "DeviceEnabled"
                            CashDrawer.DeviceEnabled = CType(SetValue, Boolean)
                            chrResult = CashDrawer.DeviceEnabled.ToString()

                        Case "FreezeEvents"
                            CashDrawer.FreezeEvents = CType(SetValue, Boolean)
                            ' The empty parentheses after FreezeEvents are allowed on a property
                            ' read in VB and do not change the call.
                            chrResult = CashDrawer.FreezeEvents().ToString()

                        Case "PowerNotify"
                            CashDrawer.PowerNotify = CType(SetValue, Integer)
                            ' ToString on the enum gives the member name, such as "Enabled", and
                            ' the number for a value that is not a member.
                            chrResult = CashDrawer.PowerNotify.ToString()

                        Case Else
                            MsgBox(My.Resources.str2038, MsgBoxStyle.Information, My.Resources.str2037)
                            ' The drawer's Case Else also exits before logging and before the
                            ' refresh, as in the printer section.
                            Exit Sub

                    End Select

                    'Save event results
                    fMainForm.frmOposResults.Results.Items.Add((TimeOfDay & " Drawer" & ObjectName & _
                    "-> " & chrResult & "::EC=" & CType(fMainForm.dicErrCode(ErrDevice.eCashDrawer).ResultCode, Microsoft.PointOfService.ErrorCode).ToString()))
                End If
            End If
            'Line display
        ElseIf DeviceName = "DSP" Then
            ' Slot 2 of cmbDeviceName belongs to the display, as in the refresh routine.
            intDeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            Dim LDisplayKey As String = fMainForm.frmOposLDisplay.diclDisplaylist(intDeviceNumber)
            ' The display follows the same order of steps as the printer: key from combo index 2,
            ' device present and not Closed, error entry cleared, then the write.
            If fMainForm.frmOposLDisplay.diclDisplay.Count > 0 And fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(LDisplayKey) Then
                ' A Closed display skips the write and the log, but the refresh still follows.
                If fMainForm.frmOposLDisplay.diclDisplay(LDisplayKey).State <> Microsoft.PointOfService.ControlState.Closed Then
                    Dim LDisplay As LineDisplay = fMainForm.frmOposLDisplay.diclDisplay(LDisplayKey)
                    Dim chrResult As String = ""

                    ' ErrorCode Clear
                    fMainForm.dicErrCode(ErrDevice.eLineDisplay).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                    ' The entry is cleared before the Select, so an unhandled name still leaves it
                    ' at Success.
                    fMainForm.dicErrCode(ErrDevice.eLineDisplay).ResultCodeExtended = 0

                    Select Case ObjectName

                        ' As in the printer section, this name is accepted without writing
                        ' anything. An empty result is logged, and the list is refreshed.
                        Case "BinaryConversion"

                        Case "DeviceEnabled"
                            LDisplay.DeviceEnabled = CType(SetValue, Boolean)
                            ' As in the printer section, the read-back is converted implicitly. A
                            ' Boolean logs as "True" or "False", and an enum property as its
                            ' number.
                            chrResult = LDisplay.DeviceEnabled

                        Case "FreezeEvents"
                            LDisplay.FreezeEvents = CType(SetValue, Boolean)
                            chrResult = LDisplay.FreezeEvents

                        Case "PowerNotify"
                            LDisplay.PowerNotify = CType(SetValue, Integer)
                            chrResult = LDisplay.PowerNotify

                        ' BlinkRate, DeviceBrightness, the cursor position, the marquee waits,
                        ' InterCharacterWait and ScreenMode all take a plain Integer conversion,
                        ' with no checks of their own.
                        Case "BlinkRate"
                            LDisplay.BlinkRate = CType(SetValue, Integer)
                            chrResult = LDisplay.BlinkRate

                        Case "DeviceBrightness"
                            LDisplay.DeviceBrightness = CType(SetValue, Integer)
                            chrResult = LDisplay.DeviceBrightness

                        ' CharacterSet takes any integer. The refresh names only the three
                        ' LineDisplay constants and prints any other value as a number.
                        Case "CharacterSet"
                            LDisplay.CharacterSet = CType(SetValue, Integer)
                            chrResult = LDisplay.CharacterSet

                        Case "MapCharacterSet"
                            LDisplay.MapCharacterSet = CType(SetValue, Boolean)
                            chrResult = LDisplay.MapCharacterSet

                        ' CurrentWindow, CursorRow and CursorColumn are each written on their own,
                        ' one per call, and each call adds its own log line.
                        Case "CurrentWindow"
                            LDisplay.CurrentWindow = CType(SetValue, Integer)
                            chrResult = LDisplay.CurrentWindow

                        Case "CursorRow"
                            LDisplay.CursorRow = CType(SetValue, Integer)
                            chrResult = LDisplay.CursorRow

                        Case "CursorColumn"
                            LDisplay.CursorColumn = CType(SetValue, Integer)
                            chrResult = LDisplay.CursorColumn


                        Case "CursorType"

                            ' There is no Case Else here. A number that is not one of the six
                            ' listed DisplayCursors members leaves CursorType untouched without
                            ' any error. The line is still logged, showing the unchanged value and
                            ' a Success code.
                            Select Case CType(SetValue, Integer)
                                Case DisplayCursors.None
                                    LDisplay.CursorType = DisplayCursors.None
                                Case DisplayCursors.Block
                                    LDisplay.CursorType = DisplayCursors.Block
                                Case DisplayCursors.HalfBlock
                                    LDisplay.CursorType = DisplayCursors.HalfBlock
                                Case DisplayCursors.Underline
                                    LDisplay.CursorType = DisplayCursors.Underline
                                Case DisplayCursors.Reverse
                                    LDisplay.CursorType = DisplayCursors.Reverse
                                Case DisplayCursors.Other
                                    LDisplay.CursorType = DisplayCursors.Other
                            End Select
                            ' The read-back runs even when no Case matched, so the log then shows
                            ' the CursorType the display already had.
                            chrResult = LDisplay.CursorType


                        ' CursorUpdate uses the same Boolean text rules as DeviceEnabled.
                        Case "CursorUpdate"
                            LDisplay.CursorUpdate = CType(SetValue, Boolean)
                            chrResult = LDisplay.CursorUpdate

                        Case "MarqueeType"

                            ' As with CursorType, a number outside the listed DisplayMarqueeType
                            ' members is ignored without error. The current MarqueeType is then
                            ' logged as the result.
                            Select Case CType(SetValue, Integer)
                                Case DisplayMarqueeType.None
                                    LDisplay.MarqueeType = DisplayMarqueeType.None
                                Case DisplayMarqueeType.Init
                                    LDisplay.MarqueeType = DisplayMarqueeType.Init
                                Case DisplayMarqueeType.Up
                                    LDisplay.MarqueeType = DisplayMarqueeType.Up
                                Case DisplayMarqueeType.Down
                                    LDisplay.MarqueeType = DisplayMarqueeType.Down
                                Case DisplayMarqueeType.Left
                                    LDisplay.MarqueeType = DisplayMarqueeType.Left
                                Case DisplayMarqueeType.Right
                                    LDisplay.MarqueeType = DisplayMarqueeType.Right
                            End Select
                            chrResult = LDisplay.MarqueeType

                        Case "MarqueeFormat"

                            ' Only Walk and Place are ever written. Any other number leaves
                            ' MarqueeFormat as it was, and the current value is logged.
                            Select Case CType(SetValue, Integer)
                                Case DisplayMarqueeFormat.Walk
                                    LDisplay.MarqueeFormat = DisplayMarqueeFormat.Walk
                                Case DisplayMarqueeFormat.Place
                                    LDisplay.MarqueeFormat = DisplayMarqueeFormat.Place
                            End Select
                            chrResult = LDisplay.MarqueeFormat

                        Case "MarqueeUnitWait"
                            LDisplay.MarqueeUnitWait = CType(SetValue, Integer)
                            chrResult = LDisplay.MarqueeUnitWait

                        Case "MarqueeRepeatWait"
                            LDisplay.MarqueeRepeatWait = CType(SetValue, Integer)
                            chrResult = LDisplay.MarqueeRepeatWait

                        Case "InterCharacterWait"
                            LDisplay.InterCharacterWait = CType(SetValue, Integer)
                            chrResult = LDisplay.InterCharacterWait

                        ' ScreenMode is passed through unchanged. The refresh shows it as a
                        ' number, next to ScreenModeList, whose entries are written as rows x
                        ' columns.
                        Case "ScreenMode"
                            LDisplay.ScreenMode = CType(SetValue, Integer)
                            chrResult = LDisplay.ScreenMode

                        Case Else
                            ' This is the same message and exit as in the other two device
                            ' sections.
                            MsgBox(My.Resources.str2038, MsgBoxStyle.Information, My.Resources.str2037)
                            Exit Sub
                    End Select

                    'Save event results
                    fMainForm.frmOposResults.Results.Items.Add((TimeOfDay & " Display" & ObjectName & _
                    "-> " & chrResult & "::EC=" & CType(fMainForm.dicErrCode(ErrDevice.eLineDisplay).ResultCode, Microsoft.PointOfService.ErrorCode).ToString()))
                End If
            End If
        End If

        'Update Property values
        RENEW_OPOS_PROPERTY()
' This label is reached two ways: by falling through after a completed write and refresh, or
' through Resume from EH after a failure.
EXIT_PROC:
        ' This Exit Sub keeps a completed call from running on into the EH code below.
        Exit Sub
' EH is reached only through On Error GoTo EH, after the failing statement has stopped the Select.
' No log line is written for a failed attempt.
EH:
        ' posEx is Nothing unless the failure came from a PosControlException.
        Dim posEx As Microsoft.PointOfService.PosControlException
        ' Err.GetException returns the exception behind the current error. Only a
        ' PosControlException carries a device ErrorCode. Anything else, such as
        ' InvalidCastException from CType, is reported with Err.Description and Err.Number
        ' instead.
        posEx = TryCast(Err.GetException, Microsoft.PointOfService.PosControlException)
        ' Err.Number is the VB error number for the exception, for example 13 for the type
        ' mismatch a failed CType raises.
        If posEx Is Nothing Then
            ' Err.Description carries the exception's message text, which the box shows above the
            ' number.
            MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Resources.str2037)
        Else
            ' [Enum].GetName returns Nothing for a code that is not an ErrorCode member. Such a
            ' code appears only as the number in parentheses.
            MsgBox(posEx.Message & vbCrLf & "ErrCode: " & [Enum].GetName(GetType(ErrorCode), posEx.ErrorCode) & "(" & CInt(posEx.ErrorCode).ToString & ")", MsgBoxStyle.Critical, My.Resources.str2037)
        End If
        ' Resume clears the error state and continues at EXIT_PROC, which only exits. No refresh
        ' follows a failed write.
        Resume EXIT_PROC

    End Sub

    ''' <summary>
    ''' Joins the integers with commas and no spaces: {10, 20, 30} gives "10,20,30", and an empty
    ''' array gives "". prop must not be Nothing, because prop.Length would raise
    ''' NullReferenceException.
    ''' </summary>
    Public Function ConvListProperty(ByVal prop() As Integer) As String
        ' RetVal starts empty and grows by one item each time through the loop.
        Dim RetVal As String = ""

        ' The Length test only skips the loop for an empty array. For Each would add nothing in
        ' that case anyway, so the result is "" either way.
        If prop.Length <> 0 Then
            For Each Itm As Integer In prop
                ' Integer.ToString never returns an empty string, so an empty RetVal can only mean
                ' the first item is being added.
                If RetVal = "" Then
                    ' The first item goes in without a comma, so an array holding only 7 gives
                    ' "7".
                    RetVal = Itm.ToString
                Else
                    ' Every later item gets a comma before it. With {3, 4}, RetVal is "3" after
                    ' the first item and "3,4" after the second.
                    RetVal = RetVal & "," & Itm.ToString
                End If
            Next
        End If

        Return RetVal
    End Function

    ' Glyph code ranges in hex, e.g. "E0-EF,F0-F7"
    Public Function ConvListProperty(ByVal prop() As RangeOfCharacters) As String
        ' Hex gives uppercase digits with no leading zeros, so a range from 224 to 239 becomes
        ' "E0-EF", and one from 10 to 15 becomes "A-F". An empty array gives "", while Nothing
        ' makes Array.ConvertAll raise ArgumentNullException.
        Return String.Join(",", Array.ConvertAll(prop, Function(r) Hex(r.StartingCharacter) & "-" & Hex(r.EndingCharacter)))
    End Function

    ' Screen modes as rows x columns, e.g. "2x20,4x20"
    Public Function ConvListProperty(ByVal prop() As DisplayScreenMode) As String
        ' Rows and Columns are joined with &, so no padding or spaces are added. An empty array
        ' gives "", while Nothing makes Array.ConvertAll raise ArgumentNullException.
        Return String.Join(",", Array.ConvertAll(prop, Function(m) m.Rows & "x" & m.Columns))
    End Function

End Module
