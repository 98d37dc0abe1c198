' Reads one property of the line display selected on the main form and turns it into display text
' for the caller. GetLDisplayPropertyData takes the combo box selection and maps it to a device
' name. It makes sure the form's display dictionary holds a LineDisplay object for that name, then
' chooses a branch from the property name or its index number. Each branch writes into the
' caller's PropertyDataType structure, passed ByRef: the property name, a Japanese description,
' the value as text and, for Boolean or enumerated values, a description of that value. ResultCode
' and ResultCodeExtended come from the form's error-code store rather than the device object, and
' any field a branch does not assign keeps whatever the caller passed in.
Imports Microsoft.PointOfService


Partial Module OposMacro

#Region "ラインディスプレイプロパティ"
    ''' <summary>ラインディスプレイプロパティの取得を行う </summary>
    ''' <param name="name">プロパティ名(string)の取得 </param>
    ''' <param name="PropertyData">プロパティ情報構造体</param>
    Public Sub GetLDisplayPropertyData(ByRef name As String, ByRef PropertyData As PropertyDataType) 'ラインディスプレイ

        ' The selected position in cmbDeviceName(2) is used directly as the key into
        ' diclDisplaylist. The order of entries in that combo box and the keys of that dictionary
        ' therefore have to stay aligned: choosing the first entry looks up key 0, the second
        ' entry key 1, and so on.
        Dim DeviceNo As Short = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' Starts as Nothing and is assigned only after the dictionary check below, so every branch
        ' of the Select works on the instance held in diclDisplay and never on a separately
        ' created object.
        Dim objDisplay As Microsoft.PointOfService.LineDisplay = Nothing
        ' The same DeviceName string serves as the key into diclDisplay and as the argument to
        ' LinedisplayDic when the entry has to be created. Any difference between the names in
        ' diclDisplaylist and the keys in diclDisplay would send every call into the set-up
        ' branch.
        Dim DeviceName As String = fMainForm.frmOposLDisplay.diclDisplaylist(DeviceNo)

        ' Or does not short-circuit, so both tests are evaluated on every call. An empty
        ' dictionary, or one with no entry under this device name, runs the two set-up calls. When
        ' the entry already exists, they are skipped and the object stored earlier is queried as
        ' it stands.
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(DeviceName) = False) Then
            ' The dictionary lookup after End If reads the entry under DeviceName, so this call
            ' has to leave one there. errCodeDic runs only after it, inside the same branch, so it
            ' is not repeated on later calls for a device that is already stored.
            fMainForm.LinedisplayDic(DeviceName)
            fMainForm.errCodeDic()
        End If

        ' From here on, every branch reads from this one LineDisplay object. Its properties are
        ' read at the time of the call, so calling again after the device changes state gives new
        ' text.
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay(DeviceName)

        ' name is compared against the property name and against its position number, so a caller
        ' can pass either "CapPowerReporting" or "1". The first Case that matches is taken; Case
        ' Else at the end handles anything not listed.
        Select Case (name)
            ' BinaryConversion has an empty body. Selecting it returns with PropertyData exactly
            ' as the caller supplied it, the same result as an unknown name.
            Case "BinaryConversion", "0"

            ' Enumerated branches like this one store the OPOS constant name in PropertyValue and
            ' a Japanese gloss in PropertyValueCont. If the device reports a value that matches
            ' none of the listed members, both fields keep their incoming text.
            Case "CapPowerReporting", "1"
                ' プロパティ名
                PropertyData.PropertyName = "CapPowerReporting"
                ' プロパティの説明
                PropertyData.PropertyCont = "電源通知能力の識別"
                ' プロパティの値
                Select Case (objDisplay.CapPowerReporting)
                    ' The three PowerReporting members are None, Standard and Advanced, and each
                    ' is paired with its own gloss.
                    Case PowerReporting.None
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PR_NONE"
                        PropertyData.PropertyValueCont = "機能無し"
                    Case PowerReporting.Standard
                        PropertyData.PropertyValue = "OPOS_PR_STANDARD"
                        PropertyData.PropertyValueCont = "２種通知"
                    Case PowerReporting.Advanced
                        PropertyData.PropertyValue = "OPOS_PR_ADVANCED"
                        PropertyData.PropertyValueCont = "３種通知"
                End Select
            ' The text is copied exactly as the device object returns it. No PropertyValueCont is
            ' written here, so the caller's previous text for that field remains.
            Case "CheckHealthText", "2"
                ' プロパティ名
                PropertyData.PropertyName = "CheckHealthText"
                ' プロパティの説明
                PropertyData.PropertyCont = "セルフチェック"
                ' プロパティの値
                PropertyData.PropertyValue = objDisplay.CheckHealthText
            ' A Boolean Select such as this one always takes one of its two branches, so
            ' PropertyValue is always "True" or "False" and PropertyValueCont is always written.
            Case "Claimed", "3"
                ' プロパティ名
                PropertyData.PropertyName = "Claimed"
                ' プロパティの説明
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの排他アクセス権の状態"
                ' プロパティの値
                Select Case (objDisplay.Claimed)
                    Case True
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "獲得"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "解放"
                End Select
            ' Like Claimed above and FreezeEvents below, this reads the value from objDisplay at
            ' the time of the call and pairs the "True"/"False" text with a gloss.
            Case "DeviceEnabled", "4"
                ' プロパティ名
                PropertyData.PropertyName = "DeviceEnabled"
                ' プロパティの説明
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの動作状態"
                ' プロパティの値
                Select Case (objDisplay.DeviceEnabled)
                    Case True
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "イネーブル"
                    Case False
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "ディセーブル"
                End Select
            Case "FreezeEvents", "5"
                ' プロパティ名
                PropertyData.PropertyName = "FreezeEvents"
                ' プロパティの説明
                PropertyData.PropertyCont = "コントロールの凍結/凍結解除"
                ' プロパティの値
                Select Case (objDisplay.FreezeEvents)
                    Case True
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "凍結"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "凍結解除"
                End Select
            ' Only Disabled and Enabled are mapped for PowerNotify, so this branch has two
            ' outcomes, each writing both value fields.
            Case "PowerNotify", "6"
                ' プロパティ名
                PropertyData.PropertyName = "PowerNotify"
                ' プロパティの説明
                PropertyData.PropertyCont = "アプリケーションから設定された電源通知機能"
                ' プロパティの値
                Select Case (objDisplay.PowerNotify)
                    Case PowerNotification.Disabled
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PN_DISABLED"
                        PropertyData.PropertyValueCont = "非通知"
                    Case PowerNotification.Enabled
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PN_ENABLED"
                        PropertyData.PropertyValueCont = "通知"
                End Select
            ' Five PowerState members are mapped. OffOffline gets its own combined gloss rather
            ' than reusing the Off or Offline text, and any other value leaves both fields as
            ' passed in.
            Case "PowerState", "7"
                ' プロパティ名
                PropertyData.PropertyName = "PowerState"
                ' プロパティの説明
                PropertyData.PropertyCont = "電源状態通知"
                ' プロパティの値
                Select Case (objDisplay.PowerState)
                    Case PowerState.Unknown
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PS_UNKNOWN"
                        PropertyData.PropertyValueCont = "不明"
                    Case PowerState.Online
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PS_ONLINE"
                        PropertyData.PropertyValueCont = "オンライン"
                    Case PowerState.Off
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PS_OFF"
                        PropertyData.PropertyValueCont = "電源オフ"
                    Case PowerState.Offline
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PS_OFFLINE"
                        PropertyData.PropertyValueCont = "オフライン"
                    Case PowerState.OffOffline
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_PS_OFF_OFFLINE"
                        PropertyData.PropertyValueCont = "オフラインOR電源オフ"
                End Select
            ' ResultCode is taken from fMainForm.dicErrCode(2), indexed by 2 just like
            ' cmbDeviceName above, and not from objDisplay. OposErrorContents turns the stored
            ' code into the displayed text. PropertyValueCont is not written in this branch.
            Case "ResultCode", "8"
                ' プロパティ名
                PropertyData.PropertyName = "ResultCode"
                ' プロパティの説明
                PropertyData.PropertyCont = "Property変更時の戻り値の取得"
                ' プロパティの値
                PropertyData.PropertyValue = OposErrorContents(fMainForm.dicErrCode(2).ResultCode)

            ' Extended codes 201 to 216 are turned into the constant names listed below, one name
            ' per consecutive code. Any other value, including 0 or a negative number, falls to
            ' Case Else and is shown as plain digits. For example, 205 gives "OPOS_EFPTR_SLP_FORM"
            ' and 300 gives "300". No branch of this block writes PropertyValueCont.
            Case "ResultCodeExtended", "9"
                ' プロパティ名
                PropertyData.PropertyName = "ResultCodeExtended"
                ' プロパティの説明
                PropertyData.PropertyCont = "クラス固有のエラー情報"
                ' プロパティの値
                Select Case (fMainForm.dicErrCode(2).ResultCodeExtended)
                    ' Codes 201 to 205 map to names beginning OPOS_EFPTR and codes 206 to 216 to
                    ' names beginning OPOS_EPTR. The text is chosen only from the number stored in
                    ' dicErrCode(2).
                    Case 201
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EFPTR_COVER_OPEN"
                    Case 202
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EFPTR_JRN_EMPTY"
                    Case 203
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EFPTR_REC_EMPTY"
                    Case 204
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EFPTR_SLP_EMPTY"
                    Case 205
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EFPTR_SLP_FORM"
                    Case 206
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_TOOBIG"
                    Case 207
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_BADFORMAT"
                    Case 208
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_REMOVED"
                    Case 209
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_EMPTY"
                    Case 210
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_HEAD_CLEANING"
                    Case 211
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_REMOVED"
                    Case 212
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_EMPTY"
                    Case 213
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_HEAD_CLEANING"
                    Case 214
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_REMOVED"
                    Case 215
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_EMPTY"
                    Case 216
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_HEAD_CLEANING"
                    Case Else
                        ' CStr renders the number without a leading space, unlike the Str calls in
                        ' the CharacterSet branch. For example, 999 becomes "999".
                        PropertyData.PropertyValue = CStr(fMainForm.dicErrCode(2).ResultCodeExtended)
                End Select

            ' The four ControlState members are Closed, Idle, Busy and Error, and each sets both
            ' the constant name and its gloss.
            Case "State", "10"
                ' プロパティ名
                PropertyData.PropertyName = "State"
                ' プロパティの説明
                PropertyData.PropertyCont = "コントロールの状態"
                ' プロパティの値
                Select Case (objDisplay.State)
                    Case ControlState.Closed
                        ' プロパティの値の説明
                        PropertyData.PropertyValue = "OPOS_S_CLOSED"
                        PropertyData.PropertyValueCont = "クローズ"
                    Case ControlState.Idle
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_S_IDLE"
                        PropertyData.PropertyValueCont = "正常"
                    Case ControlState.Busy
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_S_BUSY"
                        PropertyData.PropertyValueCont = "ビジー"
                    Case ControlState.Error
                        ' プロパティの値
                        PropertyData.PropertyValue = "OPOS_S_ERROR"
                        PropertyData.PropertyValueCont = "エラー"
                End Select
            ' ControlObjectDescription here and ControlObjectVersion on the next line have empty
            ' bodies, so selecting either returns PropertyData unchanged.
            Case "ControlObjectDescription", "11"
            Case "ControlObjectVersion", "12"
            Case "ServiceObjectDescription", "13"
                ' プロパティ名
                PropertyData.PropertyName = "ServiceObjectDescription"
                ' プロパティの説明
                PropertyData.PropertyCont = "サービスオブジェクト製造会社情報"
                ' プロパティの値
                PropertyData.PropertyValue = objDisplay.ServiceObjectDescription
            ' ServiceObjectVersion is not a String on the object, so ToString converts it to fit
            ' the String field. The description on the line above is fixed text.
            Case "ServiceObjectVersion", "14"
                ' プロパティ名
                PropertyData.PropertyName = "ServiceObjectVersion"
                ' プロパティの説明
                PropertyData.PropertyCont = "サービスオブジェクトバージョン情報"
                ' プロパティの値
                PropertyData.PropertyValue = objDisplay.ServiceObjectVersion.ToString
            ' DeviceDescription here and DeviceName in the next branch are copied straight from
            ' the object, with no value gloss written.
            Case "DeviceDescription", "15"
                ' プロパティ名
                PropertyData.PropertyName = "DeviceDescription"
                ' プロパティの説明
                PropertyData.PropertyCont = "デバイスを識別する文字列"
                ' プロパティの値
                PropertyData.PropertyValue = objDisplay.DeviceDescription
            Case "DeviceName", "16"
                ' プロパティ名
                PropertyData.PropertyName = "DeviceName"
                ' プロパティの説明
                PropertyData.PropertyCont = "デバイスを識別する文字列(短縮)"
                ' プロパティの値
                PropertyData.PropertyValue = objDisplay.DeviceName
            ' OpenResult has an empty body; the call returns with PropertyData untouched.
            Case "OpenResult", "17"
            ' The branches from here on read LineDisplay-specific properties and follow the same
            ' pattern: name, description, value and, for Boolean or enumerated values, a gloss.
            ' CapBlink maps None, All and Each.
            Case "CapBlink", 18
                ' プロパティ名
                PropertyData.PropertyName = "CapBlink"
                ' プロパティの説明
                PropertyData.PropertyCont = "文字ブリンクの種別"
                ' プロパティの値
                Select Case objDisplay.CapBlink
                    Case DisplayBlink.None
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CB_NOBLINK"
                        PropertyData.PropertyValueCont = "ブリンキングはサポートされない"
                    Case DisplayBlink.All
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CB_BLINKALL"
                        PropertyData.PropertyValueCont = "全ての文字が同時にブリンクするか、またはブリンクしない"
                    Case DisplayBlink.Each
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CB_BLINKEACH"
                        PropertyData.PropertyValueCont = "任意の文字単位にブリンク可能"
                End Select
            ' CapBitmap and the Boolean capability branches after it cover both True and False, so
            ' both value fields are always written.
            Case "CapBitmap", 19
                ' プロパティ名
                PropertyData.PropertyName = "CapBitmap"
                ' プロパティの説明
                PropertyData.PropertyCont = "ビットマップ表示の可否"
                ' プロパティの値
                Select Case objDisplay.CapBitmap
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ビットマップ表示可"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "ビットマップ表示不可"
                End Select
            ' CapBlinkRate only reports whether the blink rate can be read and controlled. The
            ' BlinkRate branch further down reads the rate whatever this value is.
            Case "CapBlinkRate", 20
                ' プロパティ名
                PropertyData.PropertyName = "CapBlinkRate"
                ' プロパティの説明
                PropertyData.PropertyCont = "ブリンク周期の読み取りと制御のサポート"
                ' プロパティの値
                Select Case objDisplay.CapBlinkRate
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select
            Case "CapBrightness", 21
                ' プロパティ名
                PropertyData.PropertyName = "CapBrightness"
                ' プロパティの説明
                PropertyData.PropertyCont = "輝度の制御の可否"
                ' プロパティの値
                Select Case objDisplay.CapBrightness
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "輝度の制御可"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "輝度の制御不可"
                End Select
            ' This block writes only PropertyValue. PropertyValueCont keeps its incoming text, and
            ' a value other than the five listed levels (Numeric, Alpha, Ascii, Kana, Kanji) also
            ' leaves PropertyValue as passed in.
            Case "CapCharacterSet", 22
                ' プロパティ名
                PropertyData.PropertyName = "CapCharacterSet"
                ' プロパティの説明
                PropertyData.PropertyCont = "デフォルトで表示可能な文字の種別"
                ' プロパティの値
                Select Case objDisplay.CapCharacterSet
                    Case CharacterSetCapability.Numeric
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCS_NUMERIC"
                    Case CharacterSetCapability.Alpha
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCS_ALPHA"
                    Case CharacterSetCapability.Ascii
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCS_ASCII"
                    Case CharacterSetCapability.Kana
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCS_KANA"
                    Case CharacterSetCapability.Kanji
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCS_KANJI"
                End Select
            ' CInt turns the enum into an Integer, so the literal 1, which has no named member in
            ' this list, can be tested alongside the named cases. A value equal to none of the
            ' cases leaves PropertyValue as passed in, and PropertyValueCont is never written
            ' here.
            Case "CapCursorType", 23
                ' プロパティ名
                PropertyData.PropertyName = "CapCursorType"
                ' プロパティの説明
                PropertyData.PropertyCont = "CursorTypeプロパティで選択可能なカーソルの種類"
                ' プロパティの値
                Select Case CInt(objDisplay.CapCursorType)
                    Case DisplayCursors.None
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCT_NONE"
                    ' An Integer value of 1 is reported as DISP_CCT_PROPERTYVALUE.
                    Case 1
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCT_PROPERTYVALUE"
                    Case DisplayCursors.Block
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCT_BLOCK"
                    Case DisplayCursors.HalfBlock
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCT_HALFBLOCK"
                    Case DisplayCursors.Underline
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCT_UNDERLINE"
                    Case DisplayCursors.Reverse
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCT_REVERSE"
                    Case DisplayCursors.Other
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CCT_OTHER"
                End Select
            ' CapCustomGlyph reports whether custom glyphs can be defined. The CustomGlyphList,
            ' GlyphHeight and GlyphWidth branches further down read their values regardless of
            ' this answer.
            Case "CapCustomGlyph", 24
                ' プロパティ名
                PropertyData.PropertyName = "CapCustomGlyph"
                ' プロパティの説明
                PropertyData.PropertyCont = "Glyph定義能力"
                ' プロパティの値
                Select Case objDisplay.CapCustomGlyph
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "CustomGlyphの定義可"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "CustomGlyphの定義不可"
                End Select
            Case "CapDescriptors", 25
                ' プロパティ名
                PropertyData.PropertyName = "CapDescriptors"
                ' プロパティの説明
                PropertyData.PropertyCont = "ディスクリプタのサポート"
                ' プロパティの値
                Select Case objDisplay.CapDescriptors
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select
            ' CapHMarquee here and CapVMarquee further down each cover one scroll axis.
            ' MarqueeType below is read whatever these two report.
            Case "CapHMarquee", 26
                ' プロパティ名
                PropertyData.PropertyName = "CapHMarquee"
                ' プロパティの説明
                PropertyData.PropertyCont = "水平方向のマーキースクロールのサポート"
                ' プロパティの値
                Select Case objDisplay.CapHMarquee
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select
            Case "CapICharWait", 27
                ' プロパティ名
                PropertyData.PropertyName = "CapICharWait"
                ' プロパティの説明
                PropertyData.PropertyCont = "文字の表示時間延長のサポート"
                ' プロパティの値
                Select Case objDisplay.CapICharWait
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select
            ' CapMapCharacterSet reports whether mapping to a set from CharacterSetList is
            ' possible. The MapCharacterSet branch below reports the current mapping setting.
            Case "CapMapCharacterSet", 28
                ' プロパティ名
                PropertyData.PropertyName = "CapMapCharacterSet"
                ' プロパティの説明
                PropertyData.PropertyCont = "CharacterSetListに定義された文字セットにマップできるか"
                ' プロパティの値
                Select Case objDisplay.CapMapCharacterSet
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            ' Only None and Single are mapped for CapReadBack; any other value keeps the caller's
            ' fields.
            Case "CapReadBack", 29
                ' プロパティ名
                PropertyData.PropertyName = "CapReadBack"
                ' プロパティの説明
                PropertyData.PropertyCont = "表示された文字の読み取り能力の種別"
                ' プロパティの値
                Select Case objDisplay.CapReadBack
                    Case DisplayReadBack.None
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CRB_NONE"
                        PropertyData.PropertyValueCont = "サポートしません"
                    Case DisplayReadBack.Single
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CRB_SINGLE"
                        PropertyData.PropertyValueCont = "１度に１文字の読み取りをサポートします"
                End Select
            ' CapReverse has the same three-member shape as CapBlink: None, All and Each, each
            ' with a gloss.
            Case "CapReverse", 30
                ' プロパティ名
                PropertyData.PropertyName = "CapReverse"
                ' プロパティの説明
                PropertyData.PropertyCont = "反転表示の種別"
                ' プロパティの値
                Select Case objDisplay.CapReverse
                    Case DisplayReverse.None
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CR_NONE"
                        PropertyData.PropertyValueCont = "サポートしません"
                    Case DisplayReverse.All
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CR_REVERSEALL"
                        PropertyData.PropertyValueCont = "ディスプレイ上の全ての文字が同時に反転するか、または反転しません"
                    Case DisplayReverse.Each
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CR_REVERSEEACH"
                        PropertyData.PropertyValueCont = "任意の文字単位に反転が可能"
                End Select
            Case "CapScreenMode", 31
                ' プロパティ名
                PropertyData.PropertyName = "CapScreenMode"
                ' プロパティの説明
                PropertyData.PropertyCont = "スクリーンモードのサポート"
                ' プロパティの値
                Select Case objDisplay.CapScreenMode
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select
            Case "CapVMarquee", 32
                ' プロパティ名
                PropertyData.PropertyName = "CapVMarquee"
                ' プロパティの説明
                PropertyData.PropertyCont = "垂直方向のマーキースクロールのサポート"
                ' プロパティの値
                Select Case objDisplay.CapVMarquee
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select
            ' BlinkRate and the numeric branches after it use CStr, giving plain digits and no
            ' gloss. For example, a rate of 500 becomes "500".
            Case "BlinkRate", 33
                ' プロパティ名
                PropertyData.PropertyName = "BlinkRate"
                ' プロパティの説明
                PropertyData.PropertyCont = "ブリンク周期をミリ秒で示します"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.BlinkRate)
            Case "DeviceWindows", 34
                ' プロパティ名
                PropertyData.PropertyName = "DeviceWindows"
                ' プロパティの説明
                PropertyData.PropertyCont = "サポートするWindowの最大数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.DeviceWindows)
            ' DeviceRows here and DeviceColumns next give the size of the whole device. Rows and
            ' Columns further down give the size of the current window.
            Case "DeviceRows", 35
                ' プロパティ名
                PropertyData.PropertyName = "DeviceRows"
                ' プロパティの説明
                PropertyData.PropertyCont = "デバイスの行数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.DeviceRows)
            Case "DeviceColumns", 36
                ' プロパティ名
                PropertyData.PropertyName = "DeviceColumns"
                ' プロパティの説明
                PropertyData.PropertyCont = "デバイスの桁数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.DeviceColumns)
            Case "DeviceDescriptors", 37
                ' プロパティ名
                PropertyData.PropertyName = "DeviceDescriptors"
                ' プロパティの説明
                PropertyData.PropertyCont = "デバイスのディスクリプターの個数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.DeviceDescriptors)
            ' The value is a percentage by its description, but it is stored as bare digits: 100
            ' becomes "100" with no percent sign.
            Case "DeviceBrightness", 38
                ' プロパティ名
                PropertyData.PropertyName = "DeviceBrightness"
                ' プロパティの説明
                PropertyData.PropertyCont = "デバイスの輝度（パーセント表記）"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.DeviceBrightness)
            ' The CharacterSet ranges and constants are tried from top to bottom, and the first
            ' match wins. Str adds a leading space for non-negative numbers, so 437 falls in 400
            ' To 990 and is stored as " 437", while 1252 reaches Case Is >= 1000. A value such as
            ' 50 or 300, which is in no range and equals none of the three constants, leaves both
            ' fields as passed in.
            Case "CharacterSet", 39
                ' プロパティ名
                PropertyData.PropertyName = "CharacterSet"
                ' プロパティの説明
                PropertyData.PropertyCont = "表示している文字のキャラクタセット"
                ' プロパティの値
                Select Case objDisplay.CharacterSet
                    ' Both ends of each To range are included, so 101 and 199 both take this
                    ' branch.
                    Case 101 To 199
                        ' プロパティの値
                        PropertyData.PropertyValue = Str(objDisplay.CharacterSet)
                        PropertyData.PropertyValueCont = "Code Page、または、ASCII、WindowsANSI"

                    Case 400 To 990
                        ' プロパティの値
                        PropertyData.PropertyValue = Str(objDisplay.CharacterSet)
                        PropertyData.PropertyValueCont = "Code Page、または、標準の値"
                    ' The three named constants are tested after both numeric ranges. If a
                    ' constant's value fell inside one of those ranges, that range's gloss would
                    ' be used instead.
                    Case LineDisplay.CharacterSetUnicode
                        ' プロパティの値
                        PropertyData.PropertyValue = Str(objDisplay.CharacterSet)
                        PropertyData.PropertyValueCont = "Unicode(997)"
                    Case LineDisplay.CharacterSetAscii
                        ' プロパティの値
                        PropertyData.PropertyValue = Str(objDisplay.CharacterSet)
                        PropertyData.PropertyValueCont = "ASCII(0x20～0x7Fの間のASCII)"
                    Case LineDisplay.CharacterSetAnsi
                        ' プロパティの値
                        PropertyData.PropertyValue = Str(objDisplay.CharacterSet)
                        PropertyData.PropertyValueCont = "WindowsANSI"
                    ' This branch catches every remaining value of 1000 or more, for example
                    ' 65001, which becomes " 65001" with the Windows code page gloss.
                    Case Is >= 1000
                        PropertyData.PropertyValue = Str(objDisplay.CharacterSet)
                        PropertyData.PropertyValueCont = "Windows Code Page"

                End Select
            ' ConvListProperty turns the object's list into the single string stored in
            ' PropertyValue. The same helper is used for CustomGlyphList and ScreenModeList
            ' further down.
            Case "CharacterSetList", 40
                ' プロパティ名
                PropertyData.PropertyName = "CharacterSetList"
                ' プロパティの説明
                PropertyData.PropertyCont = "カンマ区切りの文字設定番号"
                ' プロパティの値
                PropertyData.PropertyValue = OposProperty.ConvListProperty(objDisplay.CharacterSetList)
            ' MapCharacterSet is the current switch that CapMapCharacterSet above says whether the
            ' device supports. Both branches cover True and False.
            Case "MapCharacterSet", 41
                ' プロパティ名
                PropertyData.PropertyName = "MapCharacterSet"
                ' プロパティの説明
                PropertyData.PropertyCont = "文字セットにマッピング"
                ' プロパティの値
                Select Case objDisplay.MapCharacterSet
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "アプケーションから渡された文字をCharacterSetプロパティで選択された文字セットにマップします"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "マッピングをサポートしません"
                End Select

            ' CurrentWindow, Rows, Columns, CursorRow and CursorColumn are all read from the
            ' window the object currently treats as current and are rendered with CStr. For
            ' example, window 0 becomes "0".
            Case "CurrentWindow", 42
                ' プロパティ名
                PropertyData.PropertyName = "CurrentWindow"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドの番号設定"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.CurrentWindow)
            Case "Rows", 43
                ' プロパティ名
                PropertyData.PropertyName = "Rows"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドの行数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.Rows)
            Case "Columns", 44
                ' プロパティ名
                PropertyData.PropertyName = "Columns"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドの桁数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.Columns)
            Case "CursorRow", 45
                ' プロパティ名
                PropertyData.PropertyName = "CursorRow"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドの次の表示文字が出力される行数の設定"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.CursorRow)
            Case "CursorColumn", 46
                ' プロパティ名
                PropertyData.PropertyName = "CursorColumn"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドの次の表示文字が出力される桁数の設定"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.CursorColumn)
            ' CursorType is compared as the enum itself, without the CInt conversion used in the
            ' CapCursorType branch.
            Case "CursorType", 47
                ' プロパティ名
                PropertyData.PropertyName = "CursorType"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドのカーソルタイプ"
                ' プロパティの値
                Select Case objDisplay.CursorType
                    ' This block lists 0 and the powers of two from 2 to 32, with no case for 1,
                    ' unlike CapCursorType above. A value of 1, or a combined value such as 6,
                    ' leaves PropertyValue and PropertyValueCont as passed in.
                    Case DisplayCursors.None
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CT_NONE"
                        PropertyData.PropertyValueCont = "カーソルを表示しません"
                    Case DisplayCursors.Block
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CT_BLOCK"
                        PropertyData.PropertyValueCont = "ブロック型のカーソルを表示します"
                    Case DisplayCursors.HalfBlock
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CT_HALFBLOCK"
                        PropertyData.PropertyValueCont = "ハーフブロック型のカーソルを表示します"
                    Case DisplayCursors.Underline
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CT_UNDERLINE"
                        PropertyData.PropertyValueCont = "アンダーライン型のカーソルを表示します"
                    Case DisplayCursors.Reverse
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CT_REVERSE"
                        PropertyData.PropertyValueCont = "文字反転型のカーソルを表示します"
                    Case DisplayCursors.Other
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_CT_OTHER"
                        PropertyData.PropertyValueCont = "その他の型のカーソルを表示します"
                End Select
            ' Both Boolean outcomes are covered, so PropertyValueCont is always written for
            ' CursorUpdate.
            Case "CursorUpdate", 48
                ' プロパティ名
                PropertyData.PropertyName = "CursorUpdate"
                ' プロパティの説明
                PropertyData.PropertyCont = "カーソル位置の更新"
                ' プロパティの値
                Select Case objDisplay.CursorUpdate
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "最後の文字の次を指すよう更新"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "カーソルプロパティは更新されない"
                End Select
            ' Six marquee types are mapped. Init is the initialisation mode rather than a scroll
            ' direction; the other five cover None and the four directions.
            Case "MarqueeType", 49
                ' プロパティ名
                PropertyData.PropertyName = "MarqueeType"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドのマーキースクロールタイプ"
                ' プロパティの値
                Select Case objDisplay.MarqueeType
                    Case DisplayMarqueeType.None
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MT_NONE"
                        PropertyData.PropertyValueCont = "スクロールしません"
                    Case DisplayMarqueeType.Init
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MT_INIT"
                        PropertyData.PropertyValueCont = "マーキー初期化モード"
                    Case DisplayMarqueeType.Up
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MT_UP"
                        PropertyData.PropertyValueCont = "上方向にスクロールします"
                    Case DisplayMarqueeType.Down
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MT_DOWN"
                        PropertyData.PropertyValueCont = "下方向にスクロールします"
                    Case DisplayMarqueeType.Left
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MT_LEFT"
                        PropertyData.PropertyValueCont = "左方向にスクロールします"
                    Case DisplayMarqueeType.Right
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MT_RIGHT"
                        PropertyData.PropertyValueCont = "右方向にスクロールします"
                End Select
            ' Only Walk and Place are mapped for MarqueeFormat; any other value keeps the caller's
            ' fields.
            Case "MarqueeFormat", 50
                ' プロパティ名
                PropertyData.PropertyName = "MarqueeFormat"
                ' プロパティの説明
                PropertyData.PropertyCont = "カレントウィンドのマーキースクロールの型設定"
                ' プロパティの値
                Select Case objDisplay.MarqueeFormat
                    Case DisplayMarqueeFormat.Walk
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MF_WALK"
                        PropertyData.PropertyValueCont = "反対側からデータを置き進めることによりマーキーストロークが開始されます"
                    Case DisplayMarqueeFormat.Place
                        ' プロパティの値
                        PropertyData.PropertyValue = "DISP_MF_PLACE"
                        PropertyData.PropertyValueCont = "文字を置くようにマーキーストロークを開始します"
                End Select
            ' MarqueeUnitWait, MarqueeRepeatWait and InterCharacterWait are millisecond values
            ' shown as plain digits. For example, 250 becomes "250".
            Case "MarqueeUnitWait", 51
                ' プロパティ名
                PropertyData.PropertyName = "MarqueeUnitWait"
                ' プロパティの説明
                PropertyData.PropertyCont = "マーキーストロークする際の表示遅延時間の設定(ミリ単位)"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.MarqueeUnitWait)
            Case "MarqueeRepeatWait", 52
                ' プロパティ名
                PropertyData.PropertyName = "MarqueeRepeatWait"
                ' プロパティの説明
                PropertyData.PropertyCont = "マーキーストロークを繰り返す際の待ち時間の設定(ミリ単位)"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.MarqueeRepeatWait)
            Case "InterCharacterWait", 53
                ' プロパティ名
                PropertyData.PropertyName = "InterCharacterWait"
                ' プロパティの説明
                PropertyData.PropertyCont = "各文字を表示する際の遅延時間の設定(ミリ単位)"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.InterCharacterWait)
            ' Only screen modes 0, 1 and 2 are described. A value of 3 or more leaves
            ' PropertyValue and PropertyValueCont as passed in.
            Case "ScreenMode", 54
                ' プロパティ名
                PropertyData.PropertyName = "ScreenMode"
                ' プロパティの説明
                PropertyData.PropertyCont = "デバイスのスクリーンモード"
                ' プロパティの値
                Select Case objDisplay.ScreenMode
                    Case 0
                        ' プロパティの値
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "デフォルトスクリーンモード"
                    Case 1
                        ' プロパティの値
                        PropertyData.PropertyValue = "1"
                        PropertyData.PropertyValueCont = "ScreenModeListの最初のモード"
                    Case 2
                        ' プロパティの値
                        PropertyData.PropertyValue = "2"
                        PropertyData.PropertyValueCont = "ScreenModeListの２番目のモード"
                End Select
            ' CustomGlyphList goes through ConvListProperty, like CharacterSetList, and no value
            ' gloss is written.
            Case "CustomGlyphList", 55
                ' プロパティ名
                PropertyData.PropertyName = "CustomGlyphList"
                ' プロパティの説明
                PropertyData.PropertyCont = "Glyph定義リスト"
                ' プロパティの値
                PropertyData.PropertyValue = OposProperty.ConvListProperty(objDisplay.CustomGlyphList)
            ' GlyphHeight, GlyphWidth, MaximumX and MaximumY are pixel counts rendered with CStr
            ' and no gloss.
            Case "GlyphHeight", 56
                ' プロパティ名
                PropertyData.PropertyName = "GlyphHeight"
                ' プロパティの説明
                PropertyData.PropertyCont = "１文字のピクセル数を元にしたGlyphの高さ"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.GlyphHeight)
            Case "GlyphWidth", 57
                ' プロパティ名
                PropertyData.PropertyName = "GlyphWidth"
                ' プロパティの説明
                PropertyData.PropertyCont = "１文字のピクセル数を元にしたGlyphの幅"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.GlyphWidth)
            Case "MaximumX", 58
                ' プロパティ名
                PropertyData.PropertyName = "MaximumX"
                ' プロパティの説明
                PropertyData.PropertyCont = "水平方向のピクセル数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.MaximumX)
            Case "MaximumY", 59
                ' プロパティ名
                PropertyData.PropertyName = "MaximumY"
                ' プロパティの説明
                PropertyData.PropertyCont = "垂直方向のピクセル数"
                ' プロパティの値
                PropertyData.PropertyValue = CStr(objDisplay.MaximumY)
            ' ScreenModeList goes through ConvListProperty. The ScreenMode branch above describes
            ' modes 1 and 2 only by their position in this list.
            Case "ScreenModeList", 60
                ' プロパティ名
                PropertyData.PropertyName = "ScreenModeList"
                ' プロパティの説明
                PropertyData.PropertyCont = "スクリーンモード一覧"
                ' プロパティの値
                PropertyData.PropertyValue = OposProperty.ConvListProperty(objDisplay.ScreenModeList)

            ' The two statistics capabilities here and in the next branch are Boolean, so both
            ' value fields are always written.
            Case "CapStatisticsReporting", 61
                ' プロパティ名
                PropertyData.PropertyName = "CapStatisticsReporting"
                ' プロパティの説明
                PropertyData.PropertyCont = "統計レポート取得"
                ' プロパティの値
                Select Case objDisplay.CapStatisticsReporting
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可"
                End Select
            Case "CapUpdateStatistics", 62
                ' プロパティ名
                PropertyData.PropertyName = "CapUpdateStatistics"
                ' プロパティの説明
                PropertyData.PropertyCont = "統計のアップデート"
                ' プロパティの値
                Select Case objDisplay.CapUpdateStatistics
                    Case True
                        ' プロパティの値
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可"
                    Case False
                        ' プロパティの値
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可"
                End Select
            ' Any name or number not listed above leaves the sub without writing to PropertyData
            ' and without raising an error, so the caller sees its own input values unchanged.
            Case Else
                Exit Sub

        End Select
    End Sub
#End Region

End Module
