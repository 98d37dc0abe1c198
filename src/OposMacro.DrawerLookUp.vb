' Fills a caller-supplied PropertyData record for one cash drawer property, chosen by its name or
' by its number as a string, as part of macro command processing. The drawer is the one selected
' in the second device-name combo box of the drawer form. Its name is looked up in dicDrawerlist,
' and the CashDrawer object is then taken from dicDrawer, which is filled through cashDrawerDic
' first if the entry is missing. Most cases set PropertyName and a Japanese PropertyCont, read the
' property, and turn the raw value into a constant name in PropertyValue with a Japanese
' explanation in PropertyValueCont. The two result-code cases read fMainForm.dicErrCode instead of
' the drawer.
Option Strict Off
Option Explicit On

Partial Module OposMacro
	
	'-------------------------------------------------------
	'   macro command processing
	'-------------------------------------------------------
	Public Sub GetDrawerPropertyData(ByRef name As String, ByRef PropertyData As OposMacro.PropertyDataType)
		'2015/06/29 added start
		Dim iRet As Integer = 0
		' Not created here: it is the CashDrawer instance stored in dicDrawer, so the properties
		' read below reflect whatever the drawer form has done with it (open, claim, enable).
		Dim objDrawer As Microsoft.PointOfService.CashDrawer
		Dim strDeviceName As String
		' SelectedIndex is an Integer; under Option Strict Off it is narrowed to Short on
		' assignment without a cast.
		Dim idx As Short
		
		' A device must be selected in combo box index 1, because the selected position is the key
		' used to look up the device name.
		idx = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
		' dicDrawerlist maps the combo position to the device name, for example position 0 to the
		' first listed drawer; that name keys dicDrawer.
		strDeviceName = fMainForm.frmOposDrawer.dicDrawerlist.Item(idx)
		
		' Uses Or, so both tests always run; the branch is taken for an empty dictionary or a name
		' with no entry, and afterwards the Item lookup below can find the drawer.
		If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDeviceName) = False Then
			'Dictionaryが作られていないとき
			fMainForm.cashDrawerDic(strDeviceName)
			' errCodeDic runs only in this branch, that is, only when the drawer entry had to be
			' created on this call.
			fMainForm.errCodeDic()
		End If
		
		' From here on every case that touches the device reads this one object, so the selection
		' made above decides which drawer is reported.
		objDrawer = fMainForm.frmOposDrawer.dicDrawer.Item(strDeviceName)
		
		' Each property matches its name or its ordinal as text, so "7" and "PowerState" behave
		' the same. The cases for 0, 11, 12 and 20, and any name with no case at all, leave
		' PropertyData exactly as the caller passed it.
		Select Case name
				
			'プロパティのバイナリ変換
			Case "BinaryConversion", "0"
			'プロパティの取得クラス等
			Case "CapPowerReporting", "1"
				'電源通知能力の識別
				PropertyData.PropertyName = "CapPowerReporting"
				PropertyData.PropertyCont = "電源通知能力の識別"
				' The capability is stored in an Integer and compared with the OPOS_PR constants;
				' a value matching none of them sets no PropertyValue or PropertyValueCont.
				iRet = objDrawer.CapPowerReporting
				Select Case iRet
					Case OPOS_PR_NONE
						PropertyData.PropertyValue = "OPOS_PR_NONE"
						PropertyData.PropertyValueCont = "機能無し"
					Case OPOS_PR_STANDARD
						PropertyData.PropertyValue = "OPOS_PR_STANDARD"
						PropertyData.PropertyValueCont = "２種通知"
					Case OPOS_PR_ADVANCED
						PropertyData.PropertyValue = "OPOS_PR_ADVANCED"
						PropertyData.PropertyValueCont = "３種通知"
				End Select
				
				'セルフチェック
			Case "CheckHealthText", "2"
				PropertyData.PropertyName = "CheckHealthText"
				PropertyData.PropertyCont = "セルフチェック"
				' The health text is copied as-is, so no PropertyValueCont is written for this
				' case.
				PropertyData.PropertyValue = objDrawer.CheckHealthText '2010/07/05
				
				'ﾃﾞﾊﾞｲｽの排他アクセス権の状態
			Case "Claimed", "3"

				PropertyData.PropertyName = "Claimed"
				PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの排他アクセス権の状態"
				
				' Claimed is a Boolean put into an Integer under Option Strict Off: True becomes
				' -1 and False 0. Case True and Case False convert back the same way, so -1
				' matches True and 0 matches False.
				iRet = objDrawer.Claimed
				
				Select Case iRet
					Case True
						PropertyData.PropertyValue = "True"
						PropertyData.PropertyValueCont = "獲得"
					Case False
						PropertyData.PropertyValue = "False"
						PropertyData.PropertyValueCont = "解放"
				End Select
				
				'ﾃﾞﾊﾞｲｽの動作状態
			Case "DeviceEnabled", "4"
				
				PropertyData.PropertyName = "DeviceEnabled"
				PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの動作状態"
				
				' Same Boolean-to-Integer round trip as for Claimed: enabled gives -1, which
				' matches Case True.
				iRet = objDrawer.DeviceEnabled
				
				Select Case iRet
					Case True
						PropertyData.PropertyValue = "True"
						PropertyData.PropertyValueCont = "イネーブル"
					Case False
						PropertyData.PropertyValue = "False"
						PropertyData.PropertyValueCont = "ディセーブル"
				End Select
				
				'コントロールの凍結/凍結解除
			Case "FreezeEvents", "5"
				
				PropertyData.PropertyName = "FreezeEvents"
				PropertyData.PropertyCont = "コントロールの凍結/凍結解除"
				
				iRet = objDrawer.FreezeEvents
				
				'アプリケーションが指定されている値が設定出来るのは、以下の凍結にかかわるイベントの通知及び保留の設定・解除時のみ
				'・全てのStatusUpdateEvent
				'・全てのDirectIOEvent
				'・CashDrawerイベント（Openイベント、Closeイベント）
				Select Case iRet
					Case True
						PropertyData.PropertyValue = "True"
						PropertyData.PropertyValueCont = "凍結"
					Case False
						PropertyData.PropertyValue = "False"
						PropertyData.PropertyValueCont = "凍結解除"
				End Select
				
				'アプリケーションから設定された電源通知機能
			Case "PowerNotify", "6"
				
				PropertyData.PropertyName = "PowerNotify"
				PropertyData.PropertyCont = "アプリケーションから設定された電源通知機能"
				
				' Only the two OPOS_PN values are mapped; any other value leaves PropertyValue
				' unset.
				iRet = objDrawer.PowerNotify
				
				Select Case iRet
					Case OPOS_PN_DISABLED
						PropertyData.PropertyValue = "OPOS_PN_DISABLED"
						PropertyData.PropertyValueCont = "非通知"
					Case OPOS_PN_ENABLED
						PropertyData.PropertyValue = "OPOS_PN_ENABLED"
						PropertyData.PropertyValueCont = "通知"
				End Select
				
				'電源状態通知
			Case "PowerState", "7"
				PropertyData.PropertyName = "PowerState"
				PropertyData.PropertyCont = "電源状態通知"
				
				' Five power states are recognised; an unlisted value leaves both value fields as
				' passed in.
				iRet = objDrawer.PowerState
				
				Select Case iRet
					Case OPOS_PS_UNKNOWN
						PropertyData.PropertyValue = "OPOS_PS_UNKNOWN"
						PropertyData.PropertyValueCont = "不明"
					Case OPOS_PS_ONLINE
						PropertyData.PropertyValue = "OPOS_PS_ONLINE"
						PropertyData.PropertyValueCont = "オンライン"
					Case OPOS_PS_OFF
						PropertyData.PropertyValue = "OPOS_PS_OFF"
						PropertyData.PropertyValueCont = "電源オフ"
					Case OPOS_PS_OFFLINE
						PropertyData.PropertyValue = "OPOS_PS_OFFLINE"
						PropertyData.PropertyValueCont = "オフライン"
					Case OPOS_PS_OFF_OFFLINE
						PropertyData.PropertyValue = "OPOS_PS_OFF_OFFLINE"
						PropertyData.PropertyValueCont = "オフラインOR電源オフ"
				End Select
				
				'Property変更時の戻り値の取得
			Case "ResultCode", "8"
				
				PropertyData.PropertyName = "resultcode"
				PropertyData.PropertyCont = "Property変更時の戻り値の取得"
				
				' Read from the shared error lookup at key 1, not from the drawer object.
				iRet = fMainForm.dicErrCode(1).ResultCode
				' The text comes from OposErrorContents, and PropertyValueCont is not written for
				' this case.
				PropertyData.PropertyValue = OposErrorContents(iRet)
				
			Case "ResultCodeExtended", "9"
				PropertyData.PropertyName = "ResultCodeExtended"
				PropertyData.PropertyCont = "クラス固有のエラー情報"
				
				iRet = fMainForm.dicErrCode(1).ResultCodeExtended
				
				' Extended codes 201 to 216 map to the names listed. Any other value, including 0,
				' is shown as its decimal text, so 300 becomes "300".
				Select Case iRet
					Case 201
						PropertyData.PropertyValue = "OPOS_EFPTR_COVER_OPEN"
					Case 202
						PropertyData.PropertyValue = "OPOS_EFPTR_JRN_EMPTY"
					Case 203
						PropertyData.PropertyValue = "OPOS_EFPTR_REC_EMPTY"
					Case 204
						PropertyData.PropertyValue = "OPOS_EFPTR_SLP_EMPTY"
					Case 205
						PropertyData.PropertyValue = "OPOS_EFPTR_SLP_FORM"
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
						PropertyData.PropertyValue = CStr(iRet)
				End Select
				
				'コントロールの状態
			Case "State", "10"
				PropertyData.PropertyName = "State"
				PropertyData.PropertyCont = "コントロールの状態"
				
				' The State value is matched against four OPOS_S constants; anything else sets no
				' value fields.
				iRet = objDrawer.State
				
				Select Case iRet
					Case OPOS_S_CLOSED
						PropertyData.PropertyValue = "OPOS_S_CLOSED"
						PropertyData.PropertyValueCont = "クローズ"
					Case OPOS_S_IDLE
						PropertyData.PropertyValue = "OPOS_S_IDLE"
						PropertyData.PropertyValueCont = "正常"
					Case OPOS_S_BUSY
						PropertyData.PropertyValue = "OPOS_S_BUSY"
						PropertyData.PropertyValueCont = "ビジー"
					Case OPOS_S_ERROR
						PropertyData.PropertyValue = "OPOS_S_ERROR"
						PropertyData.PropertyValueCont = "エラー"
				End Select
				
				'コントロールオブジェクト製造会社情報
			Case "ControlObjectDescription", "11"
				
				'指定失敗時の判定処理不要（失敗しない指定のため）
				
			Case "ControlObjectVersion", "12"
				
				'指定失敗時の判定処理不要（失敗しない指定のため）
				
			Case "ServiceObjectDescription", "13"
				PropertyData.PropertyName = "ServiceObjectDescription"
				PropertyData.PropertyCont = "サービスオブジェクト製造会社情報"
				PropertyData.PropertyValue = objDrawer.ServiceObjectDescription '2010/07/05
				
			Case "ServiceObjectVersion", "14"
				PropertyData.PropertyName = "ServiceObjectVersion"
				PropertyData.PropertyCont = "サービスオブジェクトバージョン情報"
				
				' The version is turned into text with ToString, unlike the plain string
				' properties above, which are assigned directly.
				PropertyData.PropertyValue = objDrawer.ServiceObjectVersion.ToString()
				
			Case "DeviceDescription", "15"
				PropertyData.PropertyName = "DeviceDescription "
				PropertyData.PropertyCont = "デバイスを識別する文字列"
				PropertyData.PropertyValue = objDrawer.DeviceDescription
				
			Case "DeviceName", "16"
				PropertyData.PropertyName = "DeviceName"
				PropertyData.PropertyCont = "デバイスを識別する文字列(短縮)"
				PropertyData.PropertyValue = objDrawer.DeviceName
				
			Case "CapStatus", "17"
				PropertyData.PropertyName = "CapStatus"
				PropertyData.PropertyCont = "ドロワー開閉状態通知"
				
				iRet = objDrawer.CapStatus
				
				Select Case iRet
					Case True
						PropertyData.PropertyValue = "True"
						PropertyData.PropertyValueCont = "通知"
					Case False
						PropertyData.PropertyValue = "False"
						PropertyData.PropertyValueCont = "非通知"
				End Select
				
			Case "CapStatusMultiDrawerDetect", "18"
				PropertyData.PropertyName = "CapStatusMultiDrawerDetect"
				PropertyData.PropertyCont = "複数ドロワー構成で、どのドロワーにたいしても開閉状態を通知"
				
				' Below this DraVersion threshold the property is not read at all, so PropertyName
				' and PropertyCont are filled but PropertyValue stays as the caller passed it.
				If (DraVersion >= 1005000) Then
					iRet = objDrawer.CapStatusMultiDrawerDetect
					
					Select Case iRet
						Case True
							PropertyData.PropertyValue = "True"
							PropertyData.PropertyValueCont = "可能"
						Case False
							PropertyData.PropertyValue = "False"
							PropertyData.PropertyValueCont = "不可能"
					End Select
				End If

			Case "DrawerOpened", "19"
				
				PropertyData.PropertyName = "DrawerOpened"
				PropertyData.PropertyCont = "ドロワー開閉状態"
				
				' Gives -1 for an open drawer and 0 for a closed one, matched by Case True and
				' Case False.
				iRet = objDrawer.DrawerOpened
				
				Select Case iRet
					Case True
						PropertyData.PropertyValue = "True"
						PropertyData.PropertyValueCont = "オープン"
					Case False
						PropertyData.PropertyValue = "False"
						PropertyData.PropertyValueCont = "クローズ"
				End Select
				
				'戻り値の取得
				'成功する
			Case "OpenResult", "20"
				
			Case "CapStatisticsReporting", "21"
				PropertyData.PropertyName = "CapStatisticsReporting"
				PropertyData.PropertyCont = "統計レポート取得"
				
				' The statistics capabilities follow the same Boolean-to-Integer mapping, with 可
				' for -1 and 不可 for 0.
				iRet = objDrawer.CapStatisticsReporting
				
				Select Case iRet
					Case True
						PropertyData.PropertyValue = "True"
						PropertyData.PropertyValueCont = "可"
					Case False
						PropertyData.PropertyValue = "False"
						PropertyData.PropertyValueCont = "不可"
				End Select
				
			Case "CapUpdateStatistics", "22"
				PropertyData.PropertyName = "CapUpdateStatistics"
				PropertyData.PropertyCont = "統計のアップデート"
				
				iRet = objDrawer.CapUpdateStatistics
				
				Select Case iRet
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
