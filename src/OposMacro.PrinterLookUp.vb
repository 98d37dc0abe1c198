Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService
Imports SamplePro.OposModule
Partial Module OposMacro

    ''' <summary>識別子変換処理(プロパティデータ)</summary>
    Public Sub GetPrinterPropertyData(ByRef name As String, ByRef PropertyData As PropertyDataType)

        ' Reads one property of the printer selected on frmOposPrinter and fills PropertyData.
        ' PropertyName gets a label, PropertyCont a Japanese description, PropertyValue the
        ' current value as text, and PropertyValueCont a Japanese reading of that value. Fields
        ' are written only by the branch that matches. A name with no Case, an inner value with no
        ' Case, or a branch that skips PropertyValueCont leaves the caller's earlier contents in
        ' place. A PropertyDataType reused across calls can therefore show text from a previous
        ' property. The device is chosen from the SelectedIndex of the first cmbDeviceName entry,
        ' narrowed into a Short.
        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        ' dName is the one key that links the combo box choice to dicPrinterlist, dicPrinter and
        ' the posPrinterDic call below, so the printer is fixed here, before the property name is
        ' looked at. Under Option Strict Off the assignment to Index narrows to Short implicitly,
        ' so an index above 32767 raises OverflowException instead of picking an entry. name is
        ' passed ByRef but only read here. PropertyData is also ByRef, so each write below reaches
        ' the caller's variable as soon as it runs.
        Dim dName As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)

        ' The block runs when no PosPrinter is stored under dName yet. With Or, both tests are
        ' evaluated, and either one being true is enough to enter the block.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
           fMainForm.frmOposPrinter.dicPrinter.ContainsKey(dName) = False Then
            ' posPrinterDic gets the same dName that then serves as the dicPrinter key, and it
            ' runs before errCodeDic. The objOpos lookup further down assumes dName is a key of
            ' dicPrinter once this block is done. On a later call with the same selection the
            ' block is skipped, and the object already stored is reused as it is.
            fMainForm.posPrinterDic(dName)
            ' errCodeDic is called only on this same first-use path. Cases 9 and 10 read
            ' fMainForm.dicErrCode.Item(0) rather than the printer object, so their values come
            ' from whatever is stored under key 0 there, not from objOpos.
            fMainForm.errCodeDic()
        End If

        ' Every case below reads live from this PosPrinter at the moment of the call. Most
        ' properties can only be read after the device has been opened. Reading one on a closed
        ' device raises PosControlException. Nothing in this method catches it, so it reaches the
        ' caller, and PropertyData may already hold a new name and description with an old value.
        Dim objOpos As PosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(dName)

        ' Each case accepts either the property name or its position number written as text, for
        ' example "CapRecColor" or "40". The number is compared as a string, so "040" or " 40"
        ' matches nothing. An unmatched name leaves PropertyData exactly as the caller passed it.
        Select Case name
            Case "BinaryConversion", "0"

            ' The value text uses the OPOS_PR_ spelling, not the PowerReporting member name. A
            ' caller that compares PropertyValue with the enum's ToString will not find a match.
            ' Standard is shown as two kinds of notice and Advanced as three.
            Case "CapPowerReporting", "1"
                PropertyData.PropertyName = "CapPowerReporting"
                PropertyData.PropertyCont = "電源通知能力の識別"
                ' Only 0, 1 and 2 are mapped. Any other reported value falls through the inner
                ' Select, so PropertyValue and PropertyValueCont keep the caller's earlier text
                ' while the name and description are already replaced.
                Select Case objOpos.CapPowerReporting
                    Case PowerReporting.None
                        PropertyData.PropertyValue = "OPOS_PR_NONE"
                        PropertyData.PropertyValueCont = "機能無し"
                    Case PowerReporting.Standard
                        PropertyData.PropertyValue = "OPOS_PR_STANDARD"
                        PropertyData.PropertyValueCont = "２種通知"
                    Case PowerReporting.Advanced
                        PropertyData.PropertyValue = "OPOS_PR_ADVANCED"
                        PropertyData.PropertyValueCont = "３種通知"
                End Select
            ' The label written to PropertyName is the upper-case, underscored form, not the key
            ' "CheckHealthText". Code that looks the entry up by PropertyName must use that
            ' spelling. This case reads the text the device already holds and does not run a
            ' health check itself.
            Case "CheckHealthText", "2"
                PropertyData.PropertyName = "CHECK_HEALTH_TEXT"
                PropertyData.PropertyCont = "セルフチェック"
                ' Only PropertyValue is set from the device text. PropertyValueCont is not
                ' assigned here and keeps the caller's value.
                PropertyData.PropertyValue = objOpos.CheckHealthText

            ' True is shown as 獲得 (access acquired) and False as 解放 (released). Reading Claimed
            ' does not claim or release the device, so the displayed state is the one that exists
            ' at the moment of the call.
            Case "Claimed", "3"
                PropertyData.PropertyName = "Claimed"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの排他アクセス権の状態"
                ' A Boolean Select that has both True and False covers every value. So this case
                ' and every True/False case below always overwrite both value fields.
                Select Case objOpos.Claimed
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "獲得"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "解放"
                End Select
            ' True is shown as イネーブル and False as ディセーブル. The read does not change the enabled
            ' state, so asking for this property has no side effect on later output calls.
            Case "DeviceEnabled", "4"
                PropertyData.PropertyName = "DeviceEnabled"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの動作状態"
                Select Case objOpos.DeviceEnabled
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "イネーブル"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "ディセーブル"
                End Select
            ' True is shown as 凍結, meaning event delivery is held back, and False as 凍結解除. The
            ' flag is only read here, so a frozen control stays frozen after the call.
            Case "FreezeEvents", "5"
                PropertyData.PropertyName = "FreezeEvents"
                PropertyData.PropertyCont = "コントロールの凍結/凍結解除"
                Select Case objOpos.FreezeEvents
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "凍結"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "凍結解除"
                End Select
            ' For example, an OutputID of 12 gives PropertyValue "12" and PropertyValueCont "ID".
            ' With only Case Else, this case replaces both value fields on every call, unlike the
            ' enum cases around it.
            Case "OutputID", "6"
                PropertyData.PropertyName = "OutputID"
                PropertyData.PropertyCont = "直前に開始した非同期出力の拡張子を保持"
                ' Only Case Else exists, so every OutputID takes it. The ID is shown in decimal
                ' via ToString, and PropertyValueCont is always "ID".
                Select Case objOpos.OutputID
                    Case Else
                        PropertyData.PropertyValue = objOpos.OutputID.ToString
                        PropertyData.PropertyValueCont = "ID"
                End Select

            ' Example: Enabled gives "OPOS_PN_ENABLED" with 通知. This is the notification setting
            ' chosen by the application, while PowerState under key "8" is what the device
            ' reports, so the two readings can differ.
            Case "PowerNotify", "7"
                PropertyData.PropertyName = "PowerNotify"
                PropertyData.PropertyCont = "アプリケーションから設定された電源通知機能"
                ' Only 0 and 1 are mapped. Any other reading leaves both value fields unchanged.
                Select Case objOpos.PowerNotify
                    Case PowerNotification.Disabled
                        PropertyData.PropertyValue = "OPOS_PN_DISABLED"
                        PropertyData.PropertyValueCont = "非通知"
                    Case PowerNotification.Enabled
                        PropertyData.PropertyValue = "OPOS_PN_ENABLED"
                        PropertyData.PropertyValueCont = "通知"
                End Select
            ' Example: a powered and ready printer reports Online and is shown as "OPOS_PS_ONLINE"
            ' with オンライン. OffOffline stands for the reading that the device is either off or
            ' offline, hence the combined label オフラインOR電源オフ.
            Case "PowerState", "8"
                PropertyData.PropertyName = "PowerState"
                PropertyData.PropertyCont = "電源状態通知"
                ' Only the five values 2000 to 2004 are mapped. A reading outside that span falls
                ' through, and the value fields keep the caller's text.
                Select Case objOpos.PowerState
                    Case PowerState.Unknown
                        PropertyData.PropertyValue = "OPOS_PS_UNKNOWN"
                        PropertyData.PropertyValueCont = "不明"
                    Case PowerState.Online
                        PropertyData.PropertyValue = "OPOS_PS_ONLINE"
                        PropertyData.PropertyValueCont = "オンライン"
                    Case PowerState.Off
                        PropertyData.PropertyValue = "OPOS_PS_OFF"
                        PropertyData.PropertyValueCont = "電源オフ"
                    Case PowerState.Offline
                        PropertyData.PropertyValue = "OPOS_PS_OFFLINE"
                        PropertyData.PropertyValueCont = "オフライン"
                    Case PowerState.OffOffline
                        PropertyData.PropertyValue = "OPOS_PS_OFF_OFFLINE"
                        PropertyData.PropertyValueCont = "オフラインOR電源オフ"
                End Select
            ' PropertyValueCont is not assigned here and keeps the caller's text. The stored code
            ' is handed to OposErrorContents, and its result becomes PropertyValue, so the wording
            ' shown depends entirely on that helper.
            Case "ResultCode", "9"
                PropertyData.PropertyName = "ResultCode"
                PropertyData.PropertyCont = "Property変更時の戻り値の取得"
                PropertyData.PropertyValue = OposErrorContents(fMainForm.dicErrCode.Item(0).ResultCode)
            ' Example: a stored extended code of 203 gives "OPOS_EPTR_REC_EMPTY", and 300 gives
            ' "300". The method does not look at ResultCode first, so an extended code left over
            ' from an earlier operation is decoded the same way as a fresh one.
            Case "ResultCodeExtended", "10"
                PropertyData.PropertyName = "ResultCodeExtended"
                PropertyData.PropertyCont = "クラス固有のエラー情報"
                ' The code comes from dicErrCode key 0, not from objOpos. No branch of this Select
                ' sets PropertyValueCont, so it keeps the caller's text for every code.
                Select Case fMainForm.dicErrCode.Item(0).ResultCodeExtended
                    ' 201 to 207 cover the cover, paper and form problems. 208 to 216 form three
                    ' groups of three, journal, then receipt, then slip, each as removed, empty,
                    ' head cleaning. For example 214 starts the slip group.
                    Case 201
                        PropertyData.PropertyValue = "OPOS_EPTR_COVER_OPEN"
                    Case 202
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_EMPTY"
                    Case 203
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_EMPTY"
                    Case 204
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_EMPTY"
                    Case 205
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_FORM"
                    Case 206
                        PropertyData.PropertyValue = "OPOS_EPTR_TOOBIG"
                    Case 207
                        PropertyData.PropertyValue = "OPOS_EPTR_BADFORMAT"
                    Case 208
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_REMOVED"
                    Case 209
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_EMPTY"
                    Case 210
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_HEAD_CLEANING"
                    Case 211
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_REMOVED"
                    Case 212
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_EMPTY"
                    Case 213
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_HEAD_CLEANING"
                    Case 214
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_REMOVED"
                    Case 215
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_EMPTY"
                    Case 216
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_HEAD_CLEANING"
                    Case Else
                        ' Codes outside 201 to 216 are written as the raw number. Option Strict
                        ' Off lets the assignment convert it implicitly to its decimal text, so
                        ' 300 is shown as "300".
                        PropertyData.PropertyValue = fMainForm.dicErrCode.Item(0).ResultCodeExtended
                End Select
            ' Example: a control that is open and idle is shown as "OPOS_S_IDLE" with 正常, and one
            ' in an error state as "OPOS_S_ERROR" with エラー. The read does not clear the error
            ' state.
            Case "State", "11"
                PropertyData.PropertyName = "State"
                PropertyData.PropertyCont = "コントロールの状態"
                ' Only the four states 1 to 4 are mapped. Any other value leaves both value fields
                ' unchanged.
                Select Case objOpos.State
                    Case ControlState.Closed
                        PropertyData.PropertyValue = "OPOS_S_CLOSED"
                        PropertyData.PropertyValueCont = "クローズ"
                    Case ControlState.Idle
                        PropertyData.PropertyValue = "OPOS_S_IDLE"
                        PropertyData.PropertyValueCont = "正常"
                    Case ControlState.Busy
                        PropertyData.PropertyValue = "OPOS_S_BUSY"
                        PropertyData.PropertyValueCont = "ビジー"
                    Case ControlState.Error
                        PropertyData.PropertyValue = "OPOS_S_ERROR"
                        PropertyData.PropertyValueCont = "エラー"
                End Select
            Case "ControlObjectDescription", "12"

            Case "ControlObjectVersion", "13"

            ' Reached by "ServiceObjectDescription" or "14". The description comes from the
            ' service object that backs objOpos, so it describes the driver side, not the device
            ' named by DeviceName.
            Case "ServiceObjectDescription", "14"
                PropertyData.PropertyName = "ServiceObjectDescription"
                PropertyData.PropertyCont = "サービスオブジェクト製造会社情報"
                ' The description is shown exactly as the service object returns it.
                ' PropertyValueCont is not assigned in this case or in the next three, so it keeps
                ' the caller's value.
                PropertyData.PropertyValue = objOpos.ServiceObjectDescription

            ' Reached by "ServiceObjectVersion" or "15". Only PropertyValue changes with the
            ' device. The name and description labels are fixed text.
            Case "ServiceObjectVersion", "15"
                PropertyData.PropertyName = "ServiceObjectVersion"
                PropertyData.PropertyCont = "サービスオブジェクトバージョン情報"
                ' The version is turned into text by that property's own ToString. The output
                ' format follows that type, not this code.
                PropertyData.PropertyValue = objOpos.ServiceObjectVersion.ToString

            ' DeviceDescription and DeviceName, the next case, both come from the opened device.
            ' DeviceName is the shorter identifier, as its 短縮 label says.
            Case "DeviceDescription", "16"
                PropertyData.PropertyName = "DeviceDescription "
                PropertyData.PropertyCont = "デバイスを識別する文字列"
                PropertyData.PropertyValue = objOpos.DeviceDescription

            ' Reached by "DeviceName" or "17". The text is copied without trimming or conversion.
            Case "DeviceName", "17"
                PropertyData.PropertyName = "DeviceName"
                PropertyData.PropertyCont = "デバイスを識別する文字列(短縮)"
                PropertyData.PropertyValue = objOpos.DeviceName

            ' Example: a kanji-capable printer reports Kanji and is shown as "PTR_CCS_KANJI" with
            ' 漢字. This is a single capability value. The list of character sets the printer
            ' accepts is the separate CharacterSetList under key "78".
            Case "CapCharacterSet", "18"
                PropertyData.PropertyName = "CapCharacterSet"
                PropertyData.PropertyCont = "印刷可能な文字設定"
                ' Only the exact values 1, 998, 10 and 11 are mapped. Any other value leaves the
                ' value fields unchanged.
                Select Case objOpos.CapCharacterSet
                    Case CharacterSetCapability.Alpha '    1(アルファベット、数字の印字可)
                        PropertyData.PropertyValue = "PTR_CCS_ALPHA"
                        PropertyData.PropertyValueCont = "アルファベット等"
                    Case CharacterSetCapability.Ascii ' 998(ASCII印字可)
                        PropertyData.PropertyValue = "PTR_CCS_ASCII"
                        PropertyData.PropertyValueCont = "ASCII"
                    ' Kana is 10, as stated above, and maps to half-width katakana (半角カタカナ).
                    Case CharacterSetCapability.Kana
                        PropertyData.PropertyValue = "PTR_CCS_KANA"
                        PropertyData.PropertyValueCont = "半角カタカナ"
                    Case CharacterSetCapability.Kanji '   11(漢字印字可)
                        PropertyData.PropertyValue = "PTR_CCS_KANJI"
                        PropertyData.PropertyValueCont = "漢字"
                End Select

            ' The three concurrent-printing cases, keys "19" to "21", share the labels 同時印刷可 and
            ' 同時印刷不可. Only PropertyName tells a caller which station pair was read.
            Case "CapConcurrentJrnRec", "19"
                PropertyData.PropertyName = "CapConcurrentJrnRec"
                PropertyData.PropertyCont = "ジャーナルとレシートの同時印刷"
                Select Case objOpos.CapConcurrentJrnRec
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "同時印刷可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同時印刷不可"
                End Select
            ' Journal and slip. The label pair is the same as in the case above.
            Case "CapConcurrentJrnSlp", "20"
                PropertyData.PropertyName = "CapConcurrentJrnSlp"
                PropertyData.PropertyCont = "ジャーナルとスリップの同時印刷"
                Select Case objOpos.CapConcurrentJrnSlp
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "同時印刷可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同時印刷不可"
                End Select
            ' Receipt and slip. The label pair is the same as in the two cases above.
            Case "CapConcurrentRecSlp", "21"
                PropertyData.PropertyName = "CapConcurrentRecSlp"
                PropertyData.PropertyCont = "レシートとスリップの同時印刷"
                Select Case objOpos.CapConcurrentRecSlp
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "同時印刷可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同時印刷不可"
                End Select
            ' True is shown as 有り (sensor present). The CoverOpen reading under key "79" carries
            ' meaning only when this is True.
            Case "CapCoverSensor", "22"
                PropertyData.PropertyName = "CapCoverSensor"
                PropertyData.PropertyCont = "カバーセンサーの有無"
                Select Case objOpos.CapCoverSensor
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            ' Two-color journal printing. The 可能 / 不可能 labels used here are shared by most
            ' journal, receipt and slip capability flags below.
            Case "CapJrn2Color", "23"
                PropertyData.PropertyName = "CapJrn2Color"
                PropertyData.PropertyCont = "ジャーナルの２色印刷"
                Select Case objOpos.CapJrn2Color
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapJrnBold" or "24". The journal, receipt and slip bold flags, keys
            ' "24", "38" and "59", are read separately because each station reports its own
            ' ability.
            Case "CapJrnBold", "24"
                PropertyData.PropertyName = "CapJrnBold"
                PropertyData.PropertyCont = "ジャーナルのボールド属性"
                Select Case objOpos.CapJrnBold
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case "CapJrnCartridgeSensor", "25"
                PropertyData.PropertyName = "CapJrnCartridgeSensor"
                PropertyData.PropertyCont = "ジャーナルカートリッジセンサー"
                ' The sensor values 1, 2, 4 and 8 are single bits, and Select Case compares the
                ' whole value. A device that reports several sensors at once, such as 1 + 4 = 5,
                ' matches no branch. The value fields then keep what the caller passed.
                Select Case objOpos.CapJrnCartridgeSensor
                    ' Example: a journal that can only detect a missing cartridge reports 1 and is
                    ' shown as "PTR_CART_REMOVED" with 無し.
                    Case 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "無し"
                    Case 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "空"
                    Case 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "クリーニング中"
                End Select
            Case "CapJrnColor", "26"
                PropertyData.PropertyName = "CapJrnColor"
                PropertyData.PropertyCont = "ジャーナルカラー印刷"
                ' Color support is matched as one exact value, not bit by bit. 0 means no color
                ' support. The values 1, 2, 4, 8, 16, 32, 64, 256, 512 and 1024 each have a single
                ' bit set. PrinterColors.Full is the value with only bit 31 set. A printer reporting
                ' more than one of these fails every case. Example: primary plus cyan is 1 + 256 =
                ' 257, which matches nothing, so PropertyValue and PropertyValueCont keep the
                ' caller's earlier text.
                Select Case objOpos.CapJrnColor
                    ' For None the value text is the digit "0", not a PTR_ name. It is the only
                    ' color value shown as a number.
                    Case PrinterColors.None
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "ジャーナルカラー印刷はサポートされていません"
                    Case PrinterColors.Primary
                        PropertyData.PropertyValue = "PTR_COLOR_PRIMARY"
                        PropertyData.PropertyValueCont = "プライマリカートリッジ搭載"
                    Case PrinterColors.Custom1
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM1"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ１搭載"
                    Case PrinterColors.Custom2
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM2"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ２搭載"
                    Case PrinterColors.Custom3
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM3"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ３搭載"
                    Case PrinterColors.Custom4
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM4"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ４搭載"
                    Case PrinterColors.Custom5
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM5"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ５搭載"
                    Case PrinterColors.Custom6
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM6"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ６搭載"
                    Case PrinterColors.Cyan
                        PropertyData.PropertyValue = "PTR_COLOR_CYAN"
                        PropertyData.PropertyValueCont = "シアンカートリッジ搭載"
                    Case PrinterColors.Magenta
                        PropertyData.PropertyValue = "PTR_COLOR_MAGENTA"
                        PropertyData.PropertyValueCont = "マジェンダ搭載"
                    Case PrinterColors.Yellow
                        PropertyData.PropertyValue = "PTR_COLOR_YELLOW"
                        PropertyData.PropertyValueCont = "イエローカートリッジ搭載"
                    ' PrinterColors.Full is -2147483648, which is bit 31 alone. It is matched
                    ' exactly, like the other flags. A full-color value combined with any other
                    ' bit does not reach this branch.
                    Case PrinterColors.Full
                        PropertyData.PropertyValue = "PTR_COLOR_FULL"
                        PropertyData.PropertyValueCont = "フルカラー印字可"
                End Select
            ' The key spells Dhigh with a lower-case h, while the property read is CapJrnDHigh.
            ' With the default binary string comparison, only this spelling or "27" selects the
            ' case.
            Case "CapJrnDhigh", "27"
                PropertyData.PropertyName = "CapJrnDhigh"
                PropertyData.PropertyCont = "ジャーナルの縦倍角属性"
                Select Case objOpos.CapJrnDHigh
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Like the case above, the key is written Dwide, so "CapJrnDWide" as the property is
            ' spelled would not select it under binary comparison.
            Case "CapJrnDwide", "28"
                PropertyData.PropertyName = "CapJrnDwide"
                PropertyData.PropertyCont = "ジャーナルの横倍角属性"
                Select Case objOpos.CapJrnDWide
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Double-wide and double-high together is reported by its own flag. A printer can show
            ' True for the two single flags above and still False here.
            Case "CapJrnDwideDhigh", "29"
                PropertyData.PropertyName = "CapJrnDwideDhigh "
                PropertyData.PropertyCont = "ジャーナルの縦横倍角属性"
                Select Case objOpos.CapJrnDWideDHigh
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' This flag only says whether a paper-empty sensor exists. The actual paper state is
            ' JrnEmpty under key "87".
            Case "CapJrnEmptySensor", "30"
                PropertyData.PropertyName = "CapJrnEmptySensor "
                PropertyData.PropertyCont = "ジャーナルの用紙無しセンサ"
                Select Case objOpos.CapJrnEmptySensor
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            ' Reached by "CapJrnItalic" or "31". 可能 means the journal can print italic.
            Case "CapJrnItalic", "31"
                PropertyData.PropertyName = "CapJrnItalic "
                PropertyData.PropertyCont = "ジャーナルのイタリック属性"
                Select Case objOpos.CapJrnItalic
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Sensor presence only, shown as 有り or 無し. The current near-end state is JrnNearEnd
            ' under key "94".
            Case "CapJrnNearEndSensor", "32"
                PropertyData.PropertyName = "CapJrnNearEndSensor "
                PropertyData.PropertyCont = "ジャーナルのニアエンドセンサ"
                Select Case objOpos.CapJrnNearEndSensor
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            ' If this reads False, the journal station is absent. The other journal cases are
            ' still read without checking this flag first.
            Case "CapJrnPresent", "33"
                PropertyData.PropertyName = "CapJrnPresent  "
                PropertyData.PropertyCont = "ジャーナル印刷"
                Select Case objOpos.CapJrnPresent
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapJrnUnderline" or "34". The True and False text matches the other
            ' journal attribute flags.
            Case "CapJrnUnderline", "34"
                PropertyData.PropertyName = "CapJrnUnderline  "
                PropertyData.PropertyCont = "ジャーナルアンダーライン属性"
                Select Case objOpos.CapJrnUnderline
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Two-color receipt printing. It is reported apart from CapRecColor under key "40",
            ' which lists cartridge kinds.
            Case "CapRec2Color", "35"
                PropertyData.PropertyName = "CapRec2Color"
                PropertyData.PropertyCont = "レシートの２色印刷"
                Select Case objOpos.CapRec2Color
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Barcode ability on the receipt. The directions a receipt barcode may be rotated are
            ' listed under key "96".
            Case "CapRecBarCode", "36"
                PropertyData.PropertyName = "CapRecBarCode "
                PropertyData.PropertyCont = "レシートのバーコード印刷"
                Select Case objOpos.CapRecBarCode
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Bitmap ability on the receipt. Shown with the shared 可能 / 不可能 labels.
            Case "CapRecBitmap", "37"
                PropertyData.PropertyName = "CapRecBitmap "
                PropertyData.PropertyCont = "レシートのビットマップ印刷"
                Select Case objOpos.CapRecBitmap
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapRecBold" or "38".
            Case "CapRecBold", "38"
                PropertyData.PropertyName = "CapRecBold"
                PropertyData.PropertyCont = "レシートのボールド属性"
                Select Case objOpos.CapRecBold
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case "CapRecCartridgeSensor", "39"
                PropertyData.PropertyName = "CapRecCartridgeSensor"
                PropertyData.PropertyCont = "レシートカートリッジセンサー"
                ' The receipt cartridge sensors use the same single-bit, exact-match rule. A
                ' combined value such as 2 + 8 = 10 falls through with no change.
                Select Case objOpos.CapRecCartridgeSensor
                    ' Example: a receipt reporting only 4 is shown as "PTR_CART_NEAREND" with
                    ' ニアエンド.
                    Case 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "無し"
                    Case 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "空"
                    Case 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "クリーニング中"
                End Select
            Case "CapRecColor", "40"
                PropertyData.PropertyName = "CapRecColor"
                PropertyData.PropertyCont = "レシートカラー印刷"
                ' The receipt uses the same exact-value mapping as the journal above. 0 is
                ' unsupported, each other case is a single flag, and combined flags such as 1 +
                ' 512 = 513 match no branch.
                Select Case objOpos.CapRecColor
                    ' As on the journal, None is written as "0", with a receipt-specific sentence
                    ' in PropertyValueCont.
                    Case PrinterColors.None
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "レシートカラー印刷はサポートされていません"
                    Case PrinterColors.Primary
                        PropertyData.PropertyValue = "PTR_COLOR_PRIMARY"
                        PropertyData.PropertyValueCont = "プライマリカートリッジ搭載"
                    Case PrinterColors.Custom1
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM1"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ１搭載"
                    Case PrinterColors.Custom2
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM2"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ２搭載"
                    Case PrinterColors.Custom3
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM3"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ３搭載"
                    Case PrinterColors.Custom4
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM4"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ４搭載"
                    Case PrinterColors.Custom5
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM5"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ５搭載"
                    Case PrinterColors.Custom6
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM6"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ６搭載"
                    Case PrinterColors.Cyan
                        PropertyData.PropertyValue = "PTR_COLOR_CYAN"
                        PropertyData.PropertyValueCont = "シアンカートリッジ搭載"
                    Case PrinterColors.Magenta
                        PropertyData.PropertyValue = "PTR_COLOR_MAGENTA"
                        PropertyData.PropertyValueCont = "マジェンダ搭載"
                    Case PrinterColors.Yellow
                        PropertyData.PropertyValue = "PTR_COLOR_YELLOW"
                        PropertyData.PropertyValueCont = "イエローカートリッジ搭載"
                    Case PrinterColors.Full
                        PropertyData.PropertyValue = "PTR_COLOR_FULL"
                        PropertyData.PropertyValueCont = "フルカラー印字可"
                End Select
            ' Same lower-case h key spelling as the journal case, so "CapRecDHigh" does not select
            ' it under binary comparison.
            Case "CapRecDhigh", "41"
                PropertyData.PropertyName = "CapRecDhigh"
                PropertyData.PropertyCont = "レシートの縦倍角属性"
                Select Case objOpos.CapRecDHigh
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapRecDwide" or "42".
            Case "CapRecDwide", "42"
                PropertyData.PropertyName = "CapRecDwide"
                PropertyData.PropertyCont = "レシートの横倍角属性"
                Select Case objOpos.CapRecDWide
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Combined double-wide and double-high for the receipt, reported separately from the
            ' two single flags.
            Case "CapRecDwideDhigh", "43"
                PropertyData.PropertyName = "CapRecDwideDhigh "
                PropertyData.PropertyCont = "レシートの縦横倍角属性"
                Select Case objOpos.CapRecDWideDHigh
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Presence of the receipt paper-empty sensor. The current state is RecEmpty under key
            ' "99".
            Case "CapRecEmptySensor", "44"
                PropertyData.PropertyName = "CapRecEmptySensor "
                PropertyData.PropertyCont = "レシートの用紙無しセンサ"
                Select Case objOpos.CapRecEmptySensor
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            ' Reached by "CapRecItalic" or "45".
            Case "CapRecItalic", "45"
                PropertyData.PropertyName = "CapRecItalic "
                PropertyData.PropertyCont = "レシートのイタリック属性"
                Select Case objOpos.CapRecItalic
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' The receipt rotation flags, keys "46", "51" and "52", are independent. Each one
            ' reports a single direction.
            Case "CapRecLeft90", "46"
                PropertyData.PropertyName = "CapRecLeft90"
                PropertyData.PropertyCont = "レシートの左90度回転属性"
                Select Case objOpos.CapRecLeft90
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case "CapRecMarkFeed", "47"
                PropertyData.PropertyName = "CapRecMarkFeed"
                PropertyData.PropertyCont = "マーク付き用紙の制御機能"
                ' The mark feed abilities 1, 2, 4 and 8 are single bits, and 0 means none. A
                ' printer able to feed both to take-up and to the cutter reports 1 + 2 = 3. That
                ' value matches no branch.
                Select Case objOpos.CapRecMarkFeed
                    ' For None the value text is "0", as in the color cases, with a sentence
                    ' saying mark feed is not supported.
                    Case PrinterMarkFeeds.None
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "マーク付き用紙の制御機能はサポートされていません"
                    Case PrinterMarkFeeds.ToTakeup
                        PropertyData.PropertyValue = "PTR_MF_TO_TAKEUP"
                        PropertyData.PropertyValueCont = "取り出せる位置までフィード可"
                    Case PrinterMarkFeeds.ToCutter
                        PropertyData.PropertyValue = "PTR_MF_TO_CUTTER"
                        PropertyData.PropertyValueCont = "自動カッターのカット位置までフィード可"
                    Case PrinterMarkFeeds.ToCurrentTopOfForm
                        PropertyData.PropertyValue = "PTR_MF_TO_CURRENT_TOF"
                        PropertyData.PropertyValueCont = "先頭へフィード"
                    Case PrinterMarkFeeds.ToNextTopOfForm
                        PropertyData.PropertyValue = "PTR_MF_TO_NEXT_TOF"
                        PropertyData.PropertyValueCont = "次の先頭へフィード"
                End Select
            ' Sensor presence only. The current state is RecNearEnd under key "107".
            Case "CapRecNearEndSensor", "48"
                PropertyData.PropertyName = "CapRecNearEndSensor"
                PropertyData.PropertyCont = "レシートのニアエンドセンサ"
                Select Case objOpos.CapRecNearEndSensor
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            ' The key is spelled CapRecPapercut with a lower-case c, while the property read is
            ' CapRecPaperCut. Only this spelling or "49" matches under binary comparison.
            ' RecLinesToPaperCut under key "105" gives the feed needed before a cut.
            Case "CapRecPapercut", "49"
                PropertyData.PropertyName = "CapRecPapercut"
                PropertyData.PropertyCont = "レシートの用紙カット機能"
                Select Case objOpos.CapRecPaperCut
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' If this reads False, the receipt station is absent. The receipt cases are still read
            ' without checking it.
            Case "CapRecPresent", "50"
                PropertyData.PropertyName = "CapRecPresent"
                PropertyData.PropertyCont = "レシート印刷"
                Select Case objOpos.CapRecPresent
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Right 90 degree rotation on the receipt. It is independent of the left and 180
            ' degree flags.
            Case "CapRecRight90", "51"
                PropertyData.PropertyName = "CapRecRight90"
                PropertyData.PropertyCont = "レシートの右90度回転属性"
                Select Case objOpos.CapRecRight90
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' 180 degree rotation on the receipt.
            Case "CapRecRotate180", "52"
                PropertyData.PropertyName = "CapRecRotate180"
                PropertyData.PropertyCont = "レシートの180度回転属性"
                Select Case objOpos.CapRecRotate180
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapRecStamp" or "53".
            Case "CapRecStamp", "53"
                PropertyData.PropertyName = "CapRecStamp"
                PropertyData.PropertyCont = "レシートのスタンプ印刷"
                Select Case objOpos.CapRecStamp
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Receipt underline ability, with the shared 可能 / 不可能 labels.
            Case "CapRecUnderline", "54"
                PropertyData.PropertyName = "CapRecUnderline"
                PropertyData.PropertyCont = "レシートのアンダーライン属性"
                Select Case objOpos.CapRecUnderline
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case "CapRecUnderline", "55"
                PropertyData.PropertyName = "CapRecUnderline"
                PropertyData.PropertyCont = "レシートのアンダーライン属性"
                Select Case objOpos.CapRecUnderline
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' The slip capability cases from key "56" onward mirror the journal and receipt ones,
            ' but read the slip's own flags.
            Case "CapSlp2Color", "56"
                PropertyData.PropertyName = "CapSlp2Color"
                PropertyData.PropertyCont = "スリップの２色印刷"
                Select Case objOpos.CapSlp2Color
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Slip barcode ability. The rotation directions are listed under key "111".
            Case "CapSlpBarCode", "57"
                PropertyData.PropertyName = "CapSlpBarCode"
                PropertyData.PropertyCont = "スリップのバーコード印刷"
                Select Case objOpos.CapSlpBarCode
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapSlpBitmap" or "58".
            Case "CapSlpBitmap", "58"
                PropertyData.PropertyName = "CapSlpBitmap"
                PropertyData.PropertyCont = "スリップのビットマップ印刷"
                Select Case objOpos.CapSlpBitmap
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapSlpBold" or "59".
            Case "CapSlpBold", "59"
                PropertyData.PropertyName = "CapSlpBold"
                PropertyData.PropertyCont = "スリップのボールド属性"
                Select Case objOpos.CapSlpBold
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Whether the slip can be printed on both faces. The face currently in use is
            ' SlpPrintSide under key "126".
            Case "CapSlpBothSidesPrint", "60"
                PropertyData.PropertyName = "CapSlpBothSidesPrint"
                PropertyData.PropertyCont = "スリップ両面印刷機能"
                Select Case objOpos.CapSlpBothSidesPrint
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case "CapSlpCartridgeSensor", "61"
                PropertyData.PropertyName = "CapSlpCartridgeSensor"
                PropertyData.PropertyCont = "スリップカートリッジセンサー"
                ' The slip cartridge sensors use the same single-bit, exact-match rule as the
                ' journal and receipt. Any value that combines bits leaves PropertyValue
                ' untouched.
                Select Case objOpos.CapSlpCartridgeSensor
                    ' Example: a slip reporting 8 is shown as "PTR_CART_CLEANING" with クリーニング中.
                    Case 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "無し"
                    Case 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "空"
                    Case 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "クリーニング中"
                End Select
            Case "CapSlpColor", "62"
                PropertyData.PropertyName = "CapSlpColor"
                PropertyData.PropertyCont = "スリップカラー印刷"
                ' The slip uses the same exact-value color mapping as the journal and receipt. A
                ' value that combines flags leaves both value fields unchanged.
                Select Case objOpos.CapSlpColor
                    ' None is written as "0" with a slip-specific sentence, matching the journal
                    ' and receipt cases.
                    Case PrinterColors.None
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "スリップカラー印刷はサポートされていません"
                    Case PrinterColors.Primary
                        PropertyData.PropertyValue = "PTR_COLOR_PRIMARY"
                        PropertyData.PropertyValueCont = "プライマリカートリッジ搭載"
                    Case PrinterColors.Custom1
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM1"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ１搭載"
                    Case PrinterColors.Custom2
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM2"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ２搭載"
                    Case PrinterColors.Custom3
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM3"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ３搭載"
                    Case PrinterColors.Custom4
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM4"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ４搭載"
                    Case PrinterColors.Custom5
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM5"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ５搭載"
                    Case PrinterColors.Custom6
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM6"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ６搭載"
                    Case PrinterColors.Cyan
                        PropertyData.PropertyValue = "PTR_COLOR_CYAN"
                        PropertyData.PropertyValueCont = "シアンカートリッジ搭載"
                    Case PrinterColors.Magenta
                        PropertyData.PropertyValue = "PTR_COLOR_MAGENTA"
                        PropertyData.PropertyValueCont = "マジェンダ搭載"
                    Case PrinterColors.Yellow
                        PropertyData.PropertyValue = "PTR_COLOR_YELLOW"
                        PropertyData.PropertyValueCont = "イエローカートリッジ搭載"
                    Case PrinterColors.Full
                        PropertyData.PropertyValue = "PTR_COLOR_FULL"
                        PropertyData.PropertyValueCont = "フルカラー印字可"
                End Select
            ' Same lower-case h key spelling as the journal and receipt cases.
            Case "CapSlpDhigh", "63"
                PropertyData.PropertyName = "CapSlpDhigh"
                PropertyData.PropertyCont = "スリップの縦倍角属性"
                Select Case objOpos.CapSlpDHigh
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapSlpDwide" or "64".
            Case "CapSlpDwide", "64"
                PropertyData.PropertyName = "CapSlpDwide"
                PropertyData.PropertyCont = "スリップの横倍角属性"
                Select Case objOpos.CapSlpDWide
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Combined double-wide and double-high for the slip.
            Case "CapSlpDwideDhigh", "65"
                PropertyData.PropertyName = "CapSlpDwideDhigh"
                PropertyData.PropertyCont = "スリップの縦横倍角属性"
                Select Case objOpos.CapSlpDWideDHigh
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Presence of the slip paper-empty sensor. The current state is SlpEmpty under key
            ' "114".
            Case "CapSlpEmptySensor", "66"
                PropertyData.PropertyName = "CapSlpEmptySensor"
                PropertyData.PropertyCont = "スリップの用紙無しセンサ"
                Select Case objOpos.CapSlpEmptySensor
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            ' The labels name the slip type rather than yes or no: True is フルスリップ型 and False is
            ' バリデーション型.
            Case "CapSlpFullslip", "67"
                PropertyData.PropertyName = "CapSlpFullslip"
                PropertyData.PropertyCont = "スリップのフルスリップ"
                Select Case objOpos.CapSlpFullSlip
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "フルスリップ型"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "バリデーション型"
                End Select
            ' Reached by "CapSlpItalic" or "68".
            Case "CapSlpItalic", "68"
                PropertyData.PropertyName = "CapSlpItalic"
                PropertyData.PropertyCont = "スリップのイタリック属性"
                Select Case objOpos.CapSlpItalic
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Left 90 degree rotation on the slip.
            Case "CapSlpLeft90", "69"
                PropertyData.PropertyName = "CapSlpLeft90"
                PropertyData.PropertyCont = "スリップの左90度回転属性"
                Select Case objOpos.CapSlpLeft90
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' The journal and receipt near-end sensor cases use 有り / 無し. This case uses 可能 / 不可能,
            ' so the Japanese text differs for the same kind of flag. The current state is
            ' SlpNearEnd under key "123".
            Case "CapSlpNearEndSensor", "70"
                PropertyData.PropertyName = "CapSlpNearEndSensor"
                PropertyData.PropertyCont = "スリップの用紙ニアエンドセンサ"
                Select Case objOpos.CapSlpNearEndSensor
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' If this reads False, the slip station is absent, and the slip cases are still read
            ' without this check.
            Case "CapSlpPresent", "71"
                PropertyData.PropertyName = "CapSlpPresent"
                PropertyData.PropertyCont = "スリップ印刷"
                Select Case objOpos.CapSlpPresent
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Right 90 degree rotation on the slip.
            Case "CapSlpRight90", "72"
                PropertyData.PropertyName = "CapSlpRight90"
                PropertyData.PropertyCont = "スリップの右90度回転属性"
                Select Case objOpos.CapSlpRight90
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' 180 degree rotation on the slip.
            Case "CapSlpRotate180", "73"
                PropertyData.PropertyName = "CapSlpRotate180"
                PropertyData.PropertyCont = "スリップの180度回転属性"
                Select Case objOpos.CapSlpRotate180
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Reached by "CapSlpUnderline" or "74".
            Case "CapSlpUnderline", "74"
                PropertyData.PropertyName = "CapSlpUnderline"
                PropertyData.PropertyCont = "スリップのアンダーライン属性"
                Select Case objOpos.CapSlpUnderline
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Whether the printer supports batched transaction printing, as the 一括処理 label says.
            Case "CapTransaction", "75"
                PropertyData.PropertyName = "CapTransaction"
                PropertyData.PropertyCont = "Printerの一括処理"
                Select Case objOpos.CapTransaction
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case "CartridgeNotify", "76"
                PropertyData.PropertyName = "CartridgeNotify"
                PropertyData.PropertyCont = "カートリッジの状態通知機能"
                ' Only 0 and 1 are mapped. Any other value leaves both value fields unchanged.
                Select Case objOpos.CartridgeNotify
                    ' Example: Enabled is shown as "PTR_CN_ENABLED" with 有効.
                    Case PrinterCartridgeNotify.Disabled
                        PropertyData.PropertyValue = "PTR_CN_DISABLED"
                        PropertyData.PropertyValueCont = "無効"
                    Case PrinterCartridgeNotify.Enabled
                        PropertyData.PropertyValue = "PTR_CN_ENABLED"
                        PropertyData.PropertyValueCont = "有効"
                End Select
            Case "CharacterSet", "77"
                PropertyData.PropertyName = "CharacterSet"
                PropertyData.PropertyCont = "キャラクタの設定"
                ' The enum is copied into an Integer first so that the To ranges below compare it
                ' as a number. This rc is scoped to this Case block only.
                Dim rc As Integer = objOpos.CharacterSet
                Select Case rc
                    Case PosPrinter.CharacterSetUnicode
                        PropertyData.PropertyValue = "PTR_CS_UNICODE"
                        PropertyData.PropertyValueCont = "UNICODEを設定"
                    Case PosPrinter.CharacterSetAscii
                        PropertyData.PropertyValue = "PTR_CS_ASCII"
                        PropertyData.PropertyValueCont = "ASCIIを設定"
                    Case PosPrinter.CharacterSetAnsi
                        PropertyData.PropertyValue = "PTR_CS_WINDOWS"
                        PropertyData.PropertyValueCont = "WINDOWS ANSIを設定"
                    ' The exact values 997, 998 and 999 are above 990, so they never overlap the
                    ' 400 to 990 range, and 1252 is tested on its own. A value in neither range,
                    ' such as 200 or 1000, goes to Case Else.
                    Case 101 To 199
                        ' Str puts a leading space before a non-negative number, so 150 is shown
                        ' as " 150". A negative number gets "-" in that position instead.
                        ' ToString, used elsewhere in this method, adds no space.
                        PropertyData.PropertyValue = Str(rc)
                        ' Example: rc = 150 gives PropertyValue " 150" and デバイス特有のキャラクタ. Both ends
                        ' of the range are inclusive, so 101 and 199 land here.
                        PropertyData.PropertyValueCont = "デバイス特有のキャラクタ"
                    ' Example: rc = 437 gives " 437" with コードページを設定. 400 and 990 themselves match
                    ' too.
                    Case 400 To 990
                        PropertyData.PropertyValue = Str(rc)
                        PropertyData.PropertyValueCont = "コードページを設定"
                    ' Only exactly 1252 matches. 1251 or 1253 goes to Case Else.
                    Case 1252
                        PropertyData.PropertyValue = Str(rc)
                        PropertyData.PropertyValueCont = "WINDOWSのコードページを設定"
                    ' Reached by 100 or below, 200 to 399, 991 to 996, 1000 to 1251 and anything
                    ' above 1252.
                    Case Else
                        ' Case Else sets only PropertyValue. PropertyValueCont keeps the caller's
                        ' earlier text.
                        PropertyData.PropertyValue = Str(rc)
                End Select

            ' PropertyValueCont is set to "", so an earlier label cannot carry over. The text of
            ' the list is whatever ConvListProperty returns.
            Case "CharacterSetList", "78"
                PropertyData.PropertyName = "CharacterSetList"
                PropertyData.PropertyCont = "キャラクタ設定番号の文字列"
                PropertyData.PropertyValue = ConvListProperty(objOpos.CharacterSetList)
                PropertyData.PropertyValueCont = ""
            ' True is shown as 開いている (open). The reading carries meaning only when CapCoverSensor
            ' under key "22" is True.
            Case "CoverOpen", "79"
                PropertyData.PropertyName = "CoverOpen"
                PropertyData.PropertyCont = "Printerカバー開閉状態"
                Select Case objOpos.CoverOpen
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "開いている"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "閉まっている"
                End Select
            Case "ErrorLevel", "80"
                PropertyData.PropertyName = "ErrorLevel"
                PropertyData.PropertyCont = "エラーレベル"
                ' Only levels 1 to 3 are mapped. Any other level leaves the value fields
                ' unchanged.
                Select Case objOpos.ErrorLevel
                    ' Example: Recoverable is shown as "PTR_EL_RECOVERABLE" with 復帰可能エラー.
                    Case PrinterErrorLevel.None
                        PropertyData.PropertyValue = "PTR_EL_NONE"
                        PropertyData.PropertyValueCont = "正常"
                    Case PrinterErrorLevel.Recoverable
                        PropertyData.PropertyValue = "PTR_EL_RECOVERABLE"
                        PropertyData.PropertyValueCont = "復帰可能エラー"
                    Case PrinterErrorLevel.Fatal
                        PropertyData.PropertyValue = "PTR_EL_FATAL"
                        PropertyData.PropertyValueCont = "復帰不可能エラー"
                End Select
            Case "ErrorStation", "81"
                PropertyData.PropertyName = "ErrorStation"
                PropertyData.PropertyCont = "エラー時のPrinter保持"
                ' 1, 2 and 4 are journal, receipt and slip. 3, 5 and 6 are their pairwise sums: 1
                ' + 2, 1 + 4 and 2 + 4. 32771, 32773 and 32774 are 32768 plus 3, 5 and 6, so they
                ' are the same pairs with bit 15 also set, and they map to the PTR_TWO_ names.
                ' Each case is an exact value, so the order of the Case lines has no effect.
                ' PropertyValueCont is emptied in every listed branch.
                Select Case objOpos.ErrorStation
                    ' A value with no case here, such as 0 or 7 (all three stations), leaves both
                    ' value fields as the caller had them. Only listed values clear
                    ' PropertyValueCont.
                    Case PrinterStation.Journal
                        PropertyData.PropertyValue = "PTR_S_JOURNAL"
                        PropertyData.PropertyValueCont = ""
                    Case PrinterStation.Receipt
                        PropertyData.PropertyValue = "PTR_S_RECEIPT"
                        PropertyData.PropertyValueCont = ""
                    Case PrinterStation.Slip
                        PropertyData.PropertyValue = "PTR_S_SLIP"
                        PropertyData.PropertyValueCont = ""
                    ' 3 is journal plus receipt with bit 15 clear. The same pair with bit 15 set,
                    ' 32771, is handled by the TwoReceiptJournal case further down.
                    Case 3
                        PropertyData.PropertyValue = "PTR_S_JOURNAL_RECEIPT"
                        PropertyData.PropertyValueCont = ""
                    Case 5
                        PropertyData.PropertyValue = "PTR_S_JOURNAL_SLIP"
                        PropertyData.PropertyValueCont = ""
                    Case 6
                        PropertyData.PropertyValue = "PTR_S_RECEIPT_SLIP"
                        PropertyData.PropertyValueCont = ""
                    ' 32771 - 32768 = 3, so this names the same two stations as Case 3 but under
                    ' the PTR_TWO_ spelling.
                    Case PrinterStation.TwoReceiptJournal
                        PropertyData.PropertyValue = "PTR_TWO_RECEIPT_JOURNAL"
                        PropertyData.PropertyValueCont = ""
                    Case PrinterStation.TwoSlipJournal
                        PropertyData.PropertyValue = "PTR_TWO_SLIP_JOURNAL"
                        PropertyData.PropertyValueCont = ""
                    Case PrinterStation.TwoSlipReceipt
                        PropertyData.PropertyValue = "PTR_TWO_SLIP_RECEIPT"
                        PropertyData.PropertyValueCont = ""
                End Select
            ' The error text is copied as the device returns it, and PropertyValueCont is cleared
            ' so no earlier label remains.
            Case "ErrorString", "82"
                PropertyData.PropertyName = "ErrorString"
                PropertyData.PropertyCont = "エラーについての文字列"
                PropertyData.PropertyValue = objOpos.ErrorString
                PropertyData.PropertyValueCont = ""
            ' True is shown as 通知する: the device is to signal when it becomes idle, as the
            ' description says. Reading the flag does not reset it.
            Case "FlagWhenIdle", "83"
                PropertyData.PropertyName = "FlagWhenIdle"
                PropertyData.PropertyCont = "アイドル状態時にイベント通知"
                Select Case objOpos.FlagWhenIdle
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "通知する"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "通知しない"
                End Select
            ' If the device returns Nothing for the list, String.Join throws
            ' ArgumentNullException. Like the device exceptions noted above, it reaches the caller
            ' with name and description already written.
            Case "FontTypefaceList", "84"
                PropertyData.PropertyName = "FontTypefaceList"
                PropertyData.PropertyCont = "Printerでサポートされているフォントを指定する文字列"
                ' String.Join puts a single comma between entries, with no spaces. An empty list
                ' produces an empty string.
                PropertyData.PropertyValue = String.Join(",", objOpos.FontTypefaceList)
                PropertyData.PropertyValueCont = ""
            Case "JrnCartridgeState", "85"
                PropertyData.PropertyName = "JrnCartridgeState"
                PropertyData.PropertyCont = "ジャーナルのカートリッジ状態"
                ' Each state is matched as one exact value, so the order of these Case lines has
                ' no effect. A value not listed here leaves the value fields from the caller.
                Select Case objOpos.JrnCartridgeState
                    Case PrinterCartridgeStates.Unknown
                        PropertyData.PropertyValue = "PTR_CART_UNKNOWN"
                        PropertyData.PropertyValueCont = "カートリッジ状態を決定できない。"
                    ' The literals 1, 2, 8 and 4 map to removed, empty, cleaning and near end, the
                    ' same codes as the cartridge sensor cases.
                    Case 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "カートリッジが取り外されている。"
                    Case 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "カートリッジが空。"
                    Case 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "カートリッジがクリーニング中。"
                    Case 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "カートリッジがニアエンド。"
                    ' OK is shown as "PTR_CART_OK" with カートリッジは正常。.
                    Case PrinterCartridgeStates.OK
                        PropertyData.PropertyValue = "PTR_CART_OK"
                        PropertyData.PropertyValueCont = "カートリッジは正常。"
                End Select
            Case "JrnCurrentCartridge", "86"
                PropertyData.PropertyName = "JrnCurrentCartridge"
                PropertyData.PropertyCont = "選択されているジャーナルのカートリッジ"
                ' The selected cartridge is shown through ToString of its type. It is not
                ' translated into the PTR_COLOR names used by the color capability cases.
                PropertyData.PropertyValue = objOpos.JrnCurrentCartridge.ToString
                PropertyData.PropertyValueCont = ""
            ' True is shown as 用紙切れ (out of paper) and False as 用紙有り.
            Case "JrnEmpty", "87"
                PropertyData.PropertyName = "JrnEmpty"
                PropertyData.PropertyCont = "ジャーナルの用紙状態"
                Select Case objOpos.JrnEmpty
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "用紙切れ"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "用紙有り"
                End Select
            ' True is high-quality mode and False is high-speed mode.
            Case "JrnLetterQuality", "88"
                PropertyData.PropertyName = "JrnLetterQuality"
                PropertyData.PropertyCont = "ジャーナルの印刷モード"
                Select Case objOpos.JrnLetterQuality
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "高品質モード"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "高速モード"
                End Select
            ' Example: a journal set to 42 characters per line gives "42" with 文字数.
            Case "JrnLineChars", "89"
                PropertyData.PropertyName = "JrnLineChars"
                PropertyData.PropertyCont = "ジャーナルの行文字幅"
                ' The character count is shown in decimal. PropertyValueCont labels it as a number
                ' of characters.
                PropertyData.PropertyValue = objOpos.JrnLineChars.ToString
                PropertyData.PropertyValueCont = "文字数"
            ' Like the other list cases, PropertyValueCont is emptied, and the text comes from
            ' ConvListProperty.
            Case "JrnLineCharsList", "90"
                PropertyData.PropertyName = "JrnLineCharsList"
                PropertyData.PropertyCont = "ジャーナルのサポートする行文字幅の文字列"
                PropertyData.PropertyValue = ConvListProperty(objOpos.JrnLineCharsList)
                PropertyData.PropertyValueCont = ""
            Case "JrnLineHeight", "91"
                PropertyData.PropertyName = "JrnLineHeight"
                PropertyData.PropertyCont = "ジャーナルの行の高さ"
                ' Height, spacing and width are raw numbers in the unit chosen by MapMode
                ' (property 95), and no unit is appended here. For example, under PTR_MM_METRIC,
                ' where one unit is 0.01 mm, a width of 8000 is 80 mm.
                PropertyData.PropertyValue = objOpos.JrnLineHeight.ToString
                PropertyData.PropertyValueCont = ""
            ' Spacing includes the gap between lines, per its description. Example: under
            ' PTR_MM_METRIC a spacing of 423 reads as 4.23 mm.
            Case "JrnLineSpacing", "92"
                PropertyData.PropertyName = "JrnLineSpacing"
                PropertyData.PropertyCont = "ジャーナルの行の高さ(行間スペースの高さ含む)"
                PropertyData.PropertyValue = objOpos.JrnLineSpacing.ToString
                PropertyData.PropertyValueCont = ""
            Case "JrnLineWidth", "93"
                PropertyData.PropertyName = "JrnLineWidth"
                PropertyData.PropertyCont = "ジャーナルの1行の幅"
                ' The line width is in MapMode units. Under PTR_MM_DOTS the same line reads as a
                ' dot count, so one physical width can appear as different numbers depending on
                ' MapMode.
                PropertyData.PropertyValue = objOpos.JrnLineWidth.ToString
                PropertyData.PropertyValueCont = ""
            ' True is shown as ニアエンド and False as 正常.
            Case "JrnNearEnd", "94"
                PropertyData.PropertyName = "JrnNearEnd"
                PropertyData.PropertyCont = "ジャーナルのニアエンド状態"
                Select Case objOpos.JrnNearEnd
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "正常"
                End Select
            Case "MapMode", "95"
                PropertyData.PropertyName = "MapMode"
                PropertyData.PropertyCont = "Printerのマッピングモード"
                ' Only modes 1 to 4 are mapped. The unit changes how every length property reads.
                ' For example, 720 in PTR_MM_TWIPS is half an inch, and 500 in PTR_MM_ENGLISH is
                ' also half an inch.
                Select Case objOpos.MapMode
                    ' With Dots, the physical size of one unit depends on the printer's own dot
                    ' pitch, so the same number can mean different lengths on different printers.
                    Case MapMode.Dots
                        PropertyData.PropertyValue = "PTR_MM_DOTS"
                        PropertyData.PropertyValueCont = "POSPrinterのドット幅"
                    Case MapMode.Twips
                        PropertyData.PropertyValue = "PTR_MM_TWIPS"
                        PropertyData.PropertyValueCont = "1インチの1/1440"
                    Case MapMode.English
                        PropertyData.PropertyValue = "PTR_MM_ENGLISH"
                        PropertyData.PropertyValueCont = "0.001インチ"
                    Case MapMode.Metric
                        PropertyData.PropertyValue = "PTR_MM_METRIC"
                        PropertyData.PropertyValueCont = "0.01ミリメータ"
                End Select
            ' Empties PropertyValueCont and shows the list text from ConvListProperty.
            Case "RecBarCodeRotationList", "96"
                PropertyData.PropertyName = "RecBarCodeRotationList"
                PropertyData.PropertyCont = "レシートのバーコードが回転できる方向を示す文字列"
                PropertyData.PropertyValue = ConvListProperty(objOpos.RecBarCodeRotationList)
                PropertyData.PropertyValueCont = ""
            Case "RecCartridgeState", "97"
                PropertyData.PropertyName = "RecCartridgeState"
                PropertyData.PropertyCont = "レシートのカートリッジ状態"
                ' The receipt uses the same exact-value state mapping as the journal. Unlisted
                ' values leave both value fields unchanged.
                Select Case objOpos.RecCartridgeState
                    ' Same value mapping as the journal case. For example 2 is shown as
                    ' "PTR_CART_EMPTY" with カートリッジが空。.
                    Case PrinterCartridgeStates.Unknown
                        PropertyData.PropertyValue = "PTR_CART_UNKNOWN"
                        PropertyData.PropertyValueCont = "カートリッジ状態を決定できない。"
                    Case 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "カートリッジが取り外されている。"
                    Case 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "カートリッジが空。"
                    Case 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "カートリッジがクリーニング中。"
                    Case 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "カートリッジがニアエンド。"
                    Case PrinterCartridgeStates.OK
                        PropertyData.PropertyValue = "PTR_CART_OK"
                        PropertyData.PropertyValueCont = "カートリッジは正常。"
                End Select
            ' Shown through ToString, like the journal cartridge, not mapped to PTR_COLOR names.
            Case "RecCurrentCartridge", "98"
                PropertyData.PropertyName = "RecCurrentCartridge"
                PropertyData.PropertyCont = "選択されているレシートのカートリッジ"
                PropertyData.PropertyValue = objOpos.RecCurrentCartridge.ToString
                PropertyData.PropertyValueCont = ""
            ' True is out of paper (用紙切れ), False is paper present.
            Case "RecEmpty", "99"
                PropertyData.PropertyName = "RecEmpty"
                PropertyData.PropertyCont = "レシートの用紙状態"
                Select Case objOpos.RecEmpty
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "用紙切れ"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "用紙有り"
                End Select
            ' True is high-quality mode, False is high-speed mode.
            Case "RecLetterQuality", "100"
                PropertyData.PropertyName = "RecLetterQuality"
                PropertyData.PropertyCont = "レシートの印刷モード"
                Select Case objOpos.RecLetterQuality
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "高品質モード"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "高速モード"
                End Select
            ' Example: 48 characters per line gives "48" with 文字数.
            Case "RecLineChars", "101"
                PropertyData.PropertyName = "RecLineChars"
                PropertyData.PropertyCont = "レシートの行文字幅"
                PropertyData.PropertyValue = objOpos.RecLineChars.ToString
                PropertyData.PropertyValueCont = "文字数"
            ' List text from ConvListProperty, with PropertyValueCont cleared.
            Case "RecLineCharsList", "102"
                PropertyData.PropertyName = "RecLineCharsList"
                PropertyData.PropertyCont = "レシートのサポートする行文字幅の文字列"
                PropertyData.PropertyValue = ConvListProperty(objOpos.RecLineCharsList)
                PropertyData.PropertyValueCont = ""
            Case "RecLineHeight", "103"
                PropertyData.PropertyName = "RecLineHeight"
                PropertyData.PropertyCont = "レシートの行の高さ"
                ' The receipt line metrics are raw MapMode units, like the journal ones.
                PropertyData.PropertyValue = objOpos.RecLineHeight.ToString
                PropertyData.PropertyValueCont = ""
            ' Example: under PTR_MM_ENGLISH a spacing of 167 reads as 0.167 inch.
            Case "RecLineSpacing", "104"
                PropertyData.PropertyName = "RecLineSpacing"
                PropertyData.PropertyCont = "レシートの行の高さ(行間スペースの高さ含む)"
                PropertyData.PropertyValue = objOpos.RecLineSpacing.ToString
                PropertyData.PropertyValueCont = ""
            Case "RecLinesToPaperCut", "105"
                PropertyData.PropertyName = "RecLinesToPaperCut"
                PropertyData.PropertyCont = "レシート用紙が切られる前に進まなければならない行数"
                ' A plain count of lines, converted with ToString. It is independent of MapMode.
                PropertyData.PropertyValue = objOpos.RecLinesToPaperCut.ToString
                PropertyData.PropertyValueCont = ""
            ' Example: under PTR_MM_METRIC a width of 7200 is 72 mm. The figure changes whenever
            ' MapMode changes.
            Case "RecLineWidth", "106"
                PropertyData.PropertyName = "RecLineWidth"
                PropertyData.PropertyCont = "レシートの1行の幅"
                PropertyData.PropertyValue = objOpos.RecLineWidth.ToString
                PropertyData.PropertyValueCont = ""
            ' True is shown as ニアエンド and False as 正常.
            Case "RecNearEnd", "107"
                PropertyData.PropertyName = "RecNearEnd"
                PropertyData.PropertyCont = "レシートのニアエンド状態"
                Select Case objOpos.RecNearEnd
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "正常"
                End Select
            ' Sideways limits are counts of characters and lines, not MapMode units.
            Case "RecSidewaysMaxChars", "108"
                PropertyData.PropertyName = "RecSidewaysMaxChars"
                PropertyData.PropertyCont = "サイドウェイモードでのレシートの1行の最大文字数"
                PropertyData.PropertyValue = objOpos.RecSidewaysMaxChars.ToString
                PropertyData.PropertyValueCont = ""
            ' A line count for sideways printing on the receipt.
            Case "RecSidewaysMaxLines", "109"
                PropertyData.PropertyName = "RecSidewaysMaxLines"
                PropertyData.PropertyCont = "サイドウェイモードでのレシートの最大行数"
                PropertyData.PropertyValue = objOpos.RecSidewaysMaxLines.ToString
                PropertyData.PropertyValueCont = ""
            Case "RotateSpecial", "110"
                PropertyData.PropertyName = "RotateSpecial"
                PropertyData.PropertyCont = "バーコードの回転方向"
                ' Only 1 and 257 to 259 are mapped. Any other value leaves the value fields
                ' unchanged.
                Select Case objOpos.RotateSpecial
                    ' Example: Left90 is shown as "PTR_RP_LEFT90" with 左90度.
                    Case PrintRotation.Normal
                        PropertyData.PropertyValue = "PTR_RP_NORMAL"
                        PropertyData.PropertyValueCont = "通常方向"
                    Case PrintRotation.Right90
                        PropertyData.PropertyValue = "PTR_RP_RIGHT90"
                        PropertyData.PropertyValueCont = "右90度"
                    Case PrintRotation.Left90
                        PropertyData.PropertyValue = "PTR_RP_LEFT90"
                        PropertyData.PropertyValueCont = "左90度"
                    Case PrintRotation.Rotate180
                        PropertyData.PropertyValue = "PTR_RP_ROTATE180"
                        PropertyData.PropertyValueCont = "180度"
                End Select
            ' List text from ConvListProperty, with PropertyValueCont cleared.
            Case "SlpBarCodeRotationList", "111"
                PropertyData.PropertyName = "SlpBarCodeRotationList"
                PropertyData.PropertyCont = "スリップのバーコードが回転できる方向を示す文字列"
                PropertyData.PropertyValue = ConvListProperty(objOpos.SlpBarCodeRotationList)
                PropertyData.PropertyValueCont = ""
            Case "SlpCartridgeState", "112"
                PropertyData.PropertyName = "SlpCartridgeState"
                PropertyData.PropertyCont = "スリップのカートリッジ状態"
                ' The slip uses the same exact-value state mapping as the journal and receipt.
                Select Case objOpos.SlpCartridgeState
                    ' Same exact-value mapping. For example 1 is shown as "PTR_CART_REMOVED" with
                    ' カートリッジが取り外されている。.
                    Case PrinterCartridgeStates.Unknown
                        PropertyData.PropertyValue = "PTR_CART_UNKNOWN"
                        PropertyData.PropertyValueCont = "カートリッジ状態を決定できない。"
                    Case 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "カートリッジが取り外されている。"
                    Case 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "カートリッジが空。"
                    Case 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "カートリッジがクリーニング中。"
                    Case 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "カートリッジがニアエンド。"
                    Case PrinterCartridgeStates.OK
                        PropertyData.PropertyValue = "PTR_CART_OK"
                        PropertyData.PropertyValueCont = "カートリッジは正常。"
                End Select
            ' Shown through ToString of its type, like the journal and receipt cartridges.
            Case "SlpCurrentCartridge", "113"
                PropertyData.PropertyName = "SlpCurrentCartridge"
                PropertyData.PropertyCont = "選択されているスリップのカートリッジ"
                PropertyData.PropertyValue = objOpos.SlpCurrentCartridge.ToString
                PropertyData.PropertyValueCont = ""
            ' True is out of paper (用紙切れ), False is paper present.
            Case "SlpEmpty", "114"
                PropertyData.PropertyName = "SlpEmpty"
                PropertyData.PropertyCont = "スリップの用紙状態"
                Select Case objOpos.SlpEmpty
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "用紙切れ"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "用紙有り"
                End Select
            ' True is high-quality mode, False is high-speed mode.
            Case "SlpLetterQuality", "115"
                PropertyData.PropertyName = "SlpLetterQuality"
                PropertyData.PropertyCont = "スリップの印刷モード"
                Select Case objOpos.SlpLetterQuality
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "高品質モード"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "高速モード"
                End Select
            ' Example: 60 characters per line gives "60" with 文字数.
            Case "SlpLineChars", "116"
                PropertyData.PropertyName = "SlpLineChars"
                PropertyData.PropertyCont = "スリップの行文字幅"
                PropertyData.PropertyValue = objOpos.SlpLineChars.ToString
                PropertyData.PropertyValueCont = "文字数"
            ' List text from ConvListProperty, with PropertyValueCont cleared.
            Case "SlpLineCharsList", "117"
                PropertyData.PropertyName = "SlpLineCharsList"
                PropertyData.PropertyCont = "スリップのサポートする行文字幅の文字列"
                PropertyData.PropertyValue = ConvListProperty(objOpos.SlpLineCharsList)
                PropertyData.PropertyValueCont = ""
            Case "SlpLineHeight", "118"
                PropertyData.PropertyName = "SlpLineHeight"
                PropertyData.PropertyCont = "スリップの行の高さ"
                ' The slip line metrics are raw MapMode units, like the journal and receipt ones.
                PropertyData.PropertyValue = objOpos.SlpLineHeight.ToString
                PropertyData.PropertyValueCont = ""
            ' A count of lines left after near end, not a MapMode length.
            Case "SlpLinesNearEndToEnd", "119"
                PropertyData.PropertyName = "SlpLinesNearEndToEnd"
                PropertyData.PropertyCont = "ニアエンド時にスリップ用紙の終わりに着くまでに印刷できる行数"
                PropertyData.PropertyValue = objOpos.SlpLinesNearEndToEnd.ToString
                PropertyData.PropertyValueCont = ""
            ' Raw MapMode units, like the other spacing cases.
            Case "SlpLineSpacing", "120"
                PropertyData.PropertyName = "SlpLineSpacing"
                PropertyData.PropertyCont = "スリップの行の高さ(行間スペースの高さ含む)"
                PropertyData.PropertyValue = objOpos.SlpLineSpacing.ToString
                PropertyData.PropertyValueCont = ""
            ' Raw MapMode units. Example: under PTR_MM_TWIPS a width of 1440 is one inch.
            Case "SlpLineWidth", "121"
                PropertyData.PropertyName = "SlpLineWidth"
                PropertyData.PropertyCont = "スリップの1行の幅"
                PropertyData.PropertyValue = objOpos.SlpLineWidth.ToString
                PropertyData.PropertyValueCont = ""
            ' A line count shown as a plain number.
            Case "SlpMaxLines", "122"
                PropertyData.PropertyName = "SlpMaxLines"
                PropertyData.PropertyCont = "スリップの印刷できる最大行数"
                PropertyData.PropertyValue = objOpos.SlpMaxLines.ToString
                PropertyData.PropertyValueCont = ""
            ' True is shown as ニアエンド and False as 正常.
            Case "SlpNearEnd", "123"
                PropertyData.PropertyName = "SlpNearEnd"
                PropertyData.PropertyCont = "スリップのニアエンド状態"
                Select Case objOpos.SlpNearEnd
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "正常"
                End Select
            ' Sideways character count for the slip, a plain number.
            Case "SlpSidewaysMaxChars", "124"
                PropertyData.PropertyName = "SlpSidewaysMaxChars"
                PropertyData.PropertyCont = "サイドウェイモードでのスリップの1行の最大文字数"
                PropertyData.PropertyValue = objOpos.SlpSidewaysMaxChars.ToString
                PropertyData.PropertyValueCont = ""
            ' Sideways line count for the slip, a plain number.
            Case "SlpSidewaysMaxLines", "125"
                PropertyData.PropertyName = "SlpSidewaysMaxLines"
                PropertyData.PropertyCont = "サイドウェイモードでのスリップの最大行数"
                PropertyData.PropertyValue = objOpos.SlpSidewaysMaxLines.ToString
                PropertyData.PropertyValueCont = ""
            Case "SlpPrintSide", "126"
                PropertyData.PropertyName = "SlpPrintSide"
                PropertyData.PropertyCont = "現在のスリップの印字面を保持"
                ' Only 0 to 2 are mapped. 0 means no slip station is selected.
                Select Case objOpos.SlpPrintSide
                    Case PrinterSide.Unknown
                        PropertyData.PropertyValue = "PTR_PS_UNKNOWN"
                        PropertyData.PropertyValueCont = "スリップ印刷ステーションが選択されていない"
                    ' Side1 is the default face, and Side2 is the reverse face (裏側の面).
                    Case PrinterSide.Side1
                        PropertyData.PropertyValue = "PTR_PS_SIDE1"
                        PropertyData.PropertyValueCont = "デフォルト印刷面"
                    Case PrinterSide.Side2
                        PropertyData.PropertyValue = "PTR_PS_SIDE2"
                        PropertyData.PropertyValueCont = "裏側の面"
                End Select
            Case "AsyncMode", "127"
                PropertyData.PropertyName = "AsyncMode"
                PropertyData.PropertyCont = "同期/非同期切り替え"
                ' True means asynchronous and False means synchronous, matching the Japanese
                ' labels.
                Select Case objOpos.AsyncMode
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "非同期"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同期"
                End Select

            Case "OpenResult", "128"

            ' The page mode cases use the shorter labels 可 / 不可 instead of 可能 / 不可能.
            Case "CapConcurrentPageMode", "129"
                PropertyData.PropertyName = "CapConcurrentPageMode"
                PropertyData.PropertyCont = "複数ステーションのページモード利用"
                Select Case objOpos.CapConcurrentPageMode
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可"
                End Select
            ' Receipt page mode ability, with 可 / 不可.
            Case "CapRecPageMode", "130"
                PropertyData.PropertyName = "CapRecPageMode"
                PropertyData.PropertyCont = "レシートステーションのページモード機能"
                Select Case objOpos.CapRecPageMode
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可"
                End Select
            ' Slip page mode ability, with 可 / 不可.
            Case "CapSlpPageMode", "131"
                PropertyData.PropertyName = "CapSlpPageMode"
                PropertyData.PropertyCont = "スリップステーションのページモード機能"
                Select Case objOpos.CapSlpPageMode
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可"
                End Select
            Case "PageModeArea", "132"
                PropertyData.PropertyName = "PageModeArea"
                PropertyData.PropertyCont = "ページモード領域"
                ' The area is shown through ToString of its type. The numbers are not labeled with
                ' a unit here.
                PropertyData.PropertyValue = objOpos.PageModeArea.ToString
                PropertyData.PropertyValueCont = ""
            Case "PageModeDescriptor", "133"
                PropertyData.PropertyName = "PageModeDescriptor"
                PropertyData.PropertyCont = "ページモード機能"
                ' These start empty on every call and are local to this Case block. The captions
                ' are built only from the bits found set in this call.
                Dim sCaption As String = ""
                Dim sCaptionCont As String = ""
                ' A descriptor of 0 means no page mode features. It is shown as
                ' "PageModeDescriptors.None" and is not decoded bit by bit. Every other value goes
                ' to Case Else and is decoded bit by bit, so the result there depends only on bits
                ' 1, 2, 4, 8 and 16.
                Select Case objOpos.PageModeDescriptor
                    ' 0 is caught here so that the bit tests never run on it. Run on 0, they would
                    ' leave both strings empty and show nothing.
                    Case PageModes.None
                        PropertyData.PropertyValue = "PageModeDescriptors.None"
                        PropertyData.PropertyValueCont = "未サポート"
                    Case Else
                        ' The descriptor is a set of bits, and each one is tested on its own. They
                        ' are tested in the order 2, 8, 1, 4, 16. So the caption lists the barcode
                        ' items before the bitmap items, and opaque comes last, which is not
                        ' numeric order. Example: 7 (1 + 2 + 4) gives "PTR_PM_BARCODE |
                        ' PTR_PM_BITMAP | PTR_PM_BM_ROTATE". Example: 10 (2 + 8) gives
                        ' "PTR_PM_BARCODE | PTR_PM_BC_ROTATE". A nonzero value that has none of
                        ' these five bits, such as 32, leaves both strings empty, and empty text
                        ' is written out.
                        If (objOpos.PageModeDescriptor And PageModes.Barcode) = PageModes.Barcode Then
                            sCaption = "PTR_PM_BARCODE" : sCaptionCont = "バーコード印刷可能"
                        End If
                        If (objOpos.PageModeDescriptor And PageModes.BarcodeRotate) = PageModes.BarcodeRotate Then
                            ' On a single-line If, every statement after Then belongs to the If,
                            ' including those after the colon. So the " | " separator is added to
                            ' both strings together, or to neither. This keeps the code names in
                            ' sCaption and the Japanese texts in sCaptionCont lined up item by
                            ' item. The separator is added only when sCaption already holds an
                            ' item, so the first item never gets a leading " | ". Keep this
                            ' pattern if a new bit is added.
                            If sCaption.Length > 0 Then sCaption &= " | " : sCaptionCont &= " | "
                            sCaption &= "PTR_PM_BC_ROTATE" : sCaptionCont &= "バーコードの回転印刷可能"
                        End If
                        ' Example: 5 (1 + 4) skips both barcode tests, so Bitmap starts the
                        ' caption without a separator, and the next test appends " |
                        ' PTR_PM_BM_ROTATE".
                        If (objOpos.PageModeDescriptor And PageModes.Bitmap) = PageModes.Bitmap Then
                            If sCaption.Length > 0 Then sCaption &= " | " : sCaptionCont &= " | "
                            sCaption &= "PTR_PM_BITMAP" : sCaptionCont &= "ビットマップ印刷可能"
                        End If
                        ' Example: 4 alone reaches this test with sCaption empty, so the result is
                        ' just "PTR_PM_BM_ROTATE".
                        If (objOpos.PageModeDescriptor And PageModes.BitmapRotate) = PageModes.BitmapRotate Then
                            If sCaption.Length > 0 Then sCaption &= " | " : sCaptionCont &= " | "
                            sCaption &= "PTR_PM_BM_ROTATE" : sCaptionCont &= "ビットマップの回転印刷可能"
                        End If
                        ' Example: 31 sets all five bits and gives "PTR_PM_BARCODE |
                        ' PTR_PM_BC_ROTATE | PTR_PM_BITMAP | PTR_PM_BM_ROTATE | PTR_PM_OPAQUE",
                        ' with the Japanese parts in the same order.
                        If (objOpos.PageModeDescriptor And PageModes.Opaque) = PageModes.Opaque Then
                            If sCaption.Length > 0 Then sCaption &= " | " : sCaptionCont &= " | "
                            sCaption &= "PTR_PM_OPAQUE" : sCaptionCont &= "不透明印刷可能"
                        End If

                        ' Both fields are written even when the strings came out empty. So this
                        ' nonzero branch always replaces what the caller had, unlike the unmatched
                        ' inner cases elsewhere in this method.
                        PropertyData.PropertyValue = sCaption
                        PropertyData.PropertyValueCont = sCaptionCont
                End Select
            ' Shown as a plain number with no unit, and PropertyValueCont is cleared.
            Case "PageModeHorizontalPosition", "134"
                PropertyData.PropertyName = "PageModeHorizontalPosition"
                PropertyData.PropertyCont = "水平位置"
                PropertyData.PropertyValue = objOpos.PageModeHorizontalPosition.ToString
                PropertyData.PropertyValueCont = ""
            ' Shown through ToString of its type. PropertyValueCont is cleared.
            Case "PageModePrintArea", "135"
                PropertyData.PropertyName = "PageModePrintArea"
                PropertyData.PropertyCont = "ページモード印刷領域"
                PropertyData.PropertyValue = objOpos.PageModePrintArea.ToString
                PropertyData.PropertyValueCont = ""
            Case "PageModePrintDirection", "136"
                PropertyData.PropertyName = "PageModePrintDirection"
                PropertyData.PropertyCont = "ページモードの印刷方向"
                ' Only 0 to 4 are mapped. The Case lines are not in numeric order, but each is
                ' matched exactly, so the order has no effect.
                Select Case objOpos.PageModePrintDirection
                    ' Example: BottomToTop is shown as "PTR_PD_BOTTOM_TO_TOP" with 下から上へ印刷.
                    Case PageModePrintDirection.BottomToTop
                        PropertyData.PropertyValue = "PTR_PD_BOTTOM_TO_TOP"
                        PropertyData.PropertyValueCont = "下から上へ印刷"
                    Case PageModePrintDirection.LeftToRight
                        PropertyData.PropertyValue = "PTR_PD_LEFT_TO_RIGHT"
                        PropertyData.PropertyValueCont = "左から右へ印刷"
                    Case PageModePrintDirection.None
                        PropertyData.PropertyValue = "PageModePrintDirection.None"
                        PropertyData.PropertyValueCont = "無し"
                    Case PageModePrintDirection.RightToLeft
                        PropertyData.PropertyValue = "PTR_PD_RIGHT_TO_LEFT"
                        PropertyData.PropertyValueCont = "右から左へ印刷"
                    Case PageModePrintDirection.TopToBottom
                        PropertyData.PropertyValue = "PTR_PD_TOP_TO_BOTTOM"
                        PropertyData.PropertyValueCont = "上から下へ印刷"
                End Select
            Case "PageModeStation", "137"
                PropertyData.PropertyName = "PageModeStation"
                PropertyData.PropertyCont = "ページモードの印刷ステーション"
                ' The station values follow the same scheme as ErrorStation: single stations 1, 2
                ' and 4, and the bit-15 pairs 32771, 32773 and 32774.
                Select Case objOpos.PageModeStation
                    Case PrinterStation.Journal
                        PropertyData.PropertyValue = "PTR_S_JOURNAL"
                        PropertyData.PropertyValueCont = "ジャーナル"
                    Case PrinterStation.Receipt
                        PropertyData.PropertyValue = "PTR_S_RECEIPT"
                        PropertyData.PropertyValueCont = "レシート"
                    Case PrinterStation.Slip
                        PropertyData.PropertyValue = "PTR_S_SLIP"
                        PropertyData.PropertyValueCont = "スリップ"
                    ' Unlike ErrorStation, the plain sums 3, 5 and 6 have no case here. A
                    ' PageModeStation of 3 leaves both value fields as they were.
                    Case PrinterStation.TwoReceiptJournal
                        PropertyData.PropertyValue = "PTR_TWO_RECEIPT_JOURNAL"
                        PropertyData.PropertyValueCont = "レシート,ジャーナル"
                    Case PrinterStation.TwoSlipJournal
                        PropertyData.PropertyValue = "PTR_TWO_SLIP_JOURNAL"
                        PropertyData.PropertyValueCont = "スリップ,ジャーナル"
                    Case PrinterStation.TwoSlipReceipt
                        PropertyData.PropertyValue = "PTR_TWO_SLIP_RECEIPT"
                        PropertyData.PropertyValueCont = "スリップ,レシート"
                    ' None is written with its enum-style name and ステーション無し, not with a PTR_ name.
                    Case PrinterStation.None
                        PropertyData.PropertyValue = "PrinterStation.None"
                        PropertyData.PropertyValueCont = "ステーション無し"
                End Select
            ' Shown as a plain number with no unit, and PropertyValueCont is cleared.
            Case "PageModeVerticalPosition", "138"
                PropertyData.PropertyName = "PageModeVerticalPosition"
                PropertyData.PropertyCont = "垂直位置"
                PropertyData.PropertyValue = objOpos.PageModeVerticalPosition.ToString
                PropertyData.PropertyValueCont = ""
            ' Whether the device can report statistics, shown with 可 / 不可.
            Case "CapStatisticsReporting", "139"
                PropertyData.PropertyName = "CapStatisticsReporting"
                PropertyData.PropertyCont = "統計レポート取得"
                Select Case objOpos.CapStatisticsReporting
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可"
                End Select
            ' Whether statistics can be updated, shown with 可 / 不可.
            Case "CapUpdateStatistics", "140"
                PropertyData.PropertyName = "CapUpdateStatistics"
                PropertyData.PropertyCont = "統計のアップデート"
                Select Case objOpos.CapUpdateStatistics
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可"
                End Select

        End Select
    End Sub
End Module
