' Shared state and helpers for a Windows Forms OPOS test program: public fields carry open flags,
' settings and the main form between the forms, and the routines here act on those forms through
' fMainForm. Main creates fMain and runs it, so every helper that touches fMainForm depends on
' Main having run first. The file dialogs put the chosen path into strDataPath, and
' GetSetBitmapMode follows the POS registry key to an XML configuration to read a printer
' property. LoadResStrings swaps numeric resource ids in control text for resource strings. The
' property-list helpers find section headers, split a row into name and value, and prompt for a
' new value. Wait pumps messages until its time is up or intCancelWaitFlag is 1, and CancelPrint
' sets that flag.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports Microsoft.PointOfService

Module OposModule

    Public oposPrnCoVerFullString As Object
    Public oposPrnCoVerMyString As Object
    Public oposDrwCoVerFullString As Object
    Public oposDrwCoVerMyString As Object
    Public oposDspCoVerFullString As Object
    Public oposDspCoVerMyString As Object

    Public oposPrnDevDescriptionFullString As Object
    Public oposPrnDevDescriptionMyString As Object
    Public oposDrwDevDescriptionFullString As Object
    Public oposDrwDevDescriptionMyString As Object
    Public oposDspDevDescriptionFullString As Object
    Public oposDspDevDescriptionMyString As Object

    Public fMsgOpen As Boolean
    Public fOposOpen As Boolean
    Public fOposDrawerOpen As Boolean
    Public fOposEventsOpen As Boolean
    Public fOposPrinterOpen As Boolean
    Public fOposLDisplayOpen As Boolean

    Public fOposPropOpen As Boolean
    Public fOposResultsOpen As Boolean

    Public UnloadFlag As Short
    ''' <summary>
    ''' CancelPrint sets both flags to 1. Wait stops early while intCancelWaitFlag is 1, so it must
    ''' be 0 again before a later Wait can run its full time.
    ''' </summary>
    Public intCancelPrintFlag As Short, intCancelWaitFlag As Short

    Public PrintStation As PrinterStation

    Public lngClaimTimeOut As Integer

    ''' <summary>
    ''' Set by GetSetBitmapMode from StrUseNVRAM: "000" gives raster mode, "001" gives NV mode, and
    ''' any other value, including empty, gives "---".
    ''' </summary>
    Public InfoSetBitmapMode As String
    Public StrUseNVRAM As String
    Public StrWriteTimeOut As String

    ''' <summary>
    ''' Assigned in Main before Application.Run. Every helper below dereferences it, so calling them
    ''' earlier fails on Nothing.
    ''' </summary>
    Public fMainForm As fMain
    Public printingQty As Integer
    ''' <summary>
    ''' Holds the Shift_JIS byte count of the print text, which TxtPrint_LenMbcs sets.
    ''' </summary>
    Public textLength As Integer
    Public strBarcodeData As String
    Public lngSymbology As Integer
    Public lngTextPosition As Integer
    Public lngBarcodeAlignment As Integer
    Public lngRotation As Integer
    ''' <summary>
    ''' Row indexes of the three section headers in lstProperties, set by PropDevNameSerch. When a
    ''' header is absent, its index equals the item count.
    ''' </summary>
    Public intPrnHeaderIndex As Short
    Public intDrwHeaderIndex As Short
    Public intDspHeaderIndex As Short

#Region " API Definitions"
    ''' <summary>
    ''' ANSI entry points and their structure. The two dialog functions in this module use the
    ''' Windows Forms dialog classes.
    ''' </summary>
    Public Declare Function GetOpenFileName Lib "comdlg32.dll" Alias "GetOpenFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Integer
    Public Declare Function GetSaveFileName Lib "comdlg32.dll" Alias "GetSaveFileNameA" (ByRef lpofn As OPENFILENAME) As Integer

    Public Structure OPENFILENAME
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustFilter As Integer
        Dim nFilterIndex As Integer
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim Flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Structure

    '  Flags for API functions
    Public Const OFN_ALLOWMULTISELECT As Short = &H200s
    Public Const OFN_CREATEPROMPT As Short = &H2000s
    Public Const OFN_FILEMUSTEXIST As Short = &H1000s
    Public Const OFN_HIDEREADONLY As Short = &H4s
    Public Const OFN_NOCHANGEDIR As Short = &H8s
    ''' <summary>
    ''' &amp;H8000s is the Short bit pattern -32768. Widening it to Integer sign-extends it to
    ''' &amp;HFFFF8000, so it must be masked before being combined into Integer flags.
    ''' </summary>
    Public Const OFN_NOREADONLYRETURN As Short = &H8000s
    Public Const OFN_NOVALIDATE As Short = &H100s
    Public Const OFN_OVERWRITEPROMPT As Short = &H2s
    Public Const OFN_PATHMUSTEXIST As Short = &H800s
    Public Const OFN_READONLY As Short = &H1s
    Public Const OFN_SHOWHELP As Short = &H10s

    ' Registry Functions
    Public Const KEY_QUERY_VALUE As Short = &H1s
    Public Const KEY_SET_VALUE As Short = &H2s
    Public Const KEY_ENUMERATE_SUB_KEYS As Short = &H8s
    ''' <summary>
    ''' These hex literals exceed Integer.MaxValue, so they hold negative values; &amp;H80000000 is
    ''' -2147483648.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002

    ''' <summary>
    ''' Win32 values: 259 is the "no more data" enumeration result, and 260 is the classic maximum
    ''' path length.
    ''' </summary>
    Public Const ERROR_NO_MORE_ITEMS As Short = 259
    Public Const MAX_PATH As Short = 260
#End Region

    ''' <summary>
    ''' Written only when a file dialog is not cancelled. A cancel leaves the previous path in
    ''' place.
    ''' </summary>
    Public strDataPath As String

    '======================== CommonDialog 関連 ==================================
    Public Function OpenFileDialog(ByRef nFilter As String, ByRef nDir As String, ByRef nTitle As String) As Integer
        ' The filter arrives in the API's NUL-separated form and is rewritten, through the ByRef
        ' argument, into the "|" form Windows Forms expects. One trailing separator is dropped:
        ' "Text (*.txt)\0*.txt\0" becomes "Text (*.txt)|*.txt|", then "Text (*.txt)|*.txt". The
        ' function returns 1 and sets strDataPath on any result other than Cancel, and 0 on
        ' Cancel.
        Dim opf As New System.Windows.Forms.OpenFileDialog
        '区切り文字を置き換える
        nFilter = nFilter.Replace(ControlChars.NullChar, "|")
        If nFilter.LastIndexOf("|") = nFilter.Length - 1 Then
            nFilter = nFilter.Substring(0, nFilter.Length - 1)
        End If

        opf.FileName = ""
        opf.InitialDirectory = nDir
        ' RestoreDirectory puts the process working directory back after the dialog closes, so
        ' picking a file elsewhere does not change relative paths.
        opf.RestoreDirectory = True
        opf.Filter = nFilter
        opf.Title = nTitle

        If opf.ShowDialog() = DialogResult.Cancel Then
            OpenFileDialog = 0
        Else
            strDataPath = opf.FileName
            OpenFileDialog = 1
        End If

    End Function

    ''' <summary>
    ''' Works the same way as OpenFileDialog with a save dialog: the filter is rewritten in place, 1
    ''' is returned with strDataPath set, and 0 is returned on Cancel.
    ''' </summary>
    Public Function SaveFileDialog(ByRef nFilter As String, ByRef nDir As String, ByRef nTitle As String) As Integer
        Dim sv As New System.Windows.Forms.SaveFileDialog
        '区切り文字を置き換える
        nFilter = nFilter.Replace(ControlChars.NullChar, "|")
        If nFilter.LastIndexOf("|") = nFilter.Length - 1 Then
            nFilter = nFilter.Substring(0, nFilter.Length - 1)
        End If

        sv.FileName = ""
        sv.InitialDirectory = nDir
        sv.RestoreDirectory = True
        sv.Filter = nFilter
        sv.Title = nTitle

        If sv.ShowDialog() = DialogResult.Cancel Then
            SaveFileDialog = 0
        Else
            strDataPath = sv.FileName
            SaveFileDialog = 1
        End If
    End Function

    '===================== レジストリ関連 ======================
    Public Sub GetSetBitmapMode(ByRef ValueName As String)
        ' The printer is the item selected in the first device combo, looked up in dicPrinterlist
        ' by that index. The resulting comma-separated key gives the hardware path in field 0 and
        ' the service object name in field 2. The XML configuration named by the registry is
        ' searched in three steps: the ServiceObject row gives ServiceObject_Id, the Device row
        ' gives Device_Id, and the Property row named ValueName gives Value.
        Dim intSelectIndex As Short
        intSelectIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        Dim strSelectPrn As String
        strSelectPrn = fMainForm.frmOposPrinter.dicPrinterlist(intSelectIndex)
        Dim posPrn As PosPrinter

        StrUseNVRAM = ""
        ' Uses And rather than AndAlso, so both tests run. ContainsKey alone decides the result,
        ' since an empty dictionary contains no key.
        If fMainForm.frmOposPrinter.dicPrinter.Count > 0 And fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strSelectPrn) Then
            posPrn = fMainForm.frmOposPrinter.dicPrinter.Item(strSelectPrn)

            ' Any failure (missing registry value, file, table or row) is swallowed. StrUseNVRAM
            ' then stays empty, so the mode shown is unknown.
            Try
                'レジストリキーを開いてからデータを取得する
                Dim RegKey As Microsoft.Win32.RegistryKey
                ' The key sits under HKEY_LOCAL_MACHINE, and its "Configuration" value holds the
                ' path of the XML file passed to ReadXml.
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PosExplorer.PosRegistryKey)

                'パラメーターシートのファイル名を取得
                Dim ParaFileName As String = CStr(RegKey.GetValue("Configuration"))
                RegKey.Close()

                'パラメーターシートのファイルをオープン
                Dim ds As New DataSet
                Dim dtDevice As DataTable, dtProperty As DataTable, dtServiceObject As DataTable
                Dim drDevice() As DataRow, drProperty() As DataRow, drServiceObject() As DataRow
                ds.ReadXml(ParaFileName)

                'ServiceObject_Idを求める
                dtServiceObject = ds.Tables("ServiceObject")
                ' Field 2 of the key must match the Name column. When several rows match, only the
                ' first is used. For key "A,B,C", the filter is Name = 'C' here and HardwarePath =
                ' 'A' below.
                drServiceObject = dtServiceObject.Select("Type = 'PosPrinter' And Name = '" & strSelectPrn.Split(",")(2) & "'")
                Dim ServiceObject_Id As Integer = CInt(drServiceObject(0).Item("ServiceObject_Id"))

                'Device_Idを求める
                dtDevice = ds.Tables("Device")
                drDevice = dtDevice.Select("ServiceObject_Id = " & ServiceObject_Id.ToString & " And HardwarePath = '" & strSelectPrn.Split(",")(0) & "'")
                Dim Device_Id As Integer = CInt(drDevice(0).Item("Device_Id"))

                'プロパティのValueを求める
                dtProperty = ds.Tables("Property")
                drProperty = dtProperty.Select("Device_Id = " & Device_Id.ToString & " And Name = '" & ValueName & "'")
                StrUseNVRAM = CStr(drProperty(0).Item("Value"))
            Catch

            End Try

        End If

        ' Whatever property ValueName names, its value is mapped this way, so a caller should pass
        ' the name whose values are "000" and "001".
        If StrUseNVRAM = "000" Then
            InfoSetBitmapMode = "Raster bit image mode"
        ElseIf StrUseNVRAM = "001" Then
            InfoSetBitmapMode = "NV bit image mode"
        Else
            InfoSetBitmapMode = "---"
        End If
    End Sub

    ''' <summary>
    ''' Resource ids live in Tag, or for menu items and tabs in the current text. Each is turned
    ''' into the key "str" plus the number; Tag "1020", for example, loads resource str1020. Only
    ''' controls directly in frm.Controls are visited, and each gets the form's font. Menu and tab
    ''' text is replaced by the localized string, so a second pass over the same form would feed
    ''' that text to CShort and throw.
    ''' </summary>
    Public Sub LoadResStrings(ByRef frm As Form)
        Dim intCount As Integer
        Dim i As Integer
        'フォーム文字列をロード
        frm.Text = My.Resources.ResourceManager.GetString("str" & CShort(frm.Tag))

        'コントロールをロード
        Dim objFont As Object = frm.Font

        Dim strControlName As String
        Dim intResNo As Short
        Dim OwnerCtl As Control

        For Each OwnerCtl In frm.Controls
            OwnerCtl.Font = objFont
            ' TypeName gives the runtime class name, so a subclass of Label or Button falls to
            ' Case Else and is read through Val instead.
            strControlName = TypeName(OwnerCtl)

            Select Case strControlName
                Case "Label"
                    OwnerCtl.Text = My.Resources.ResourceManager.GetString("str" & CShort(OwnerCtl.Tag))

                Case "MenuStrip"
                    Dim objMenu As MenuStrip = CType(OwnerCtl, System.Windows.Forms.MenuStrip)
                    Dim objMenuSub As ToolStripMenuItem
                    For Each objMenuSub In objMenu.Items
                        ' Top menu items and two levels below them are converted. Separators are
                        ' skipped, because they carry no numeric text.
                        objMenuSub.Text = My.Resources.ResourceManager.GetString("str" & CShort(objMenuSub.Text))
                        'サブメニューのロード 
                        For i = 0 To objMenuSub.DropDownItems.Count - 1
                            If objMenuSub.DropDownItems(i).GetType().Name <> "ToolStripSeparator" Then
                                'メニュー項目
                                Dim objMebuInItem As ToolStripMenuItem = CType(objMenuSub.DropDownItems(i), ToolStripMenuItem)
                                ' A submenu's children are converted before the submenu's own text
                                ' is replaced.
                                If objMebuInItem.DropDownItems.Count >= 1 Then
                                    Dim intCnt As Integer
                                    For intCnt = 0 To objMebuInItem.DropDownItems.Count - 1
                                        If objMebuInItem.DropDownItems(intCnt).GetType().Name <> "ToolStripSeparator" Then
                                            objMebuInItem.DropDownItems(intCnt).Text = My.Resources.ResourceManager.GetString("str" & CShort(objMebuInItem.DropDownItems(intCnt).Text))
                                        End If
                                    Next
                                End If
                                objMenuSub.DropDownItems(i).Text = My.Resources.ResourceManager.GetString("str" & CShort(objMenuSub.DropDownItems(i).Text))
                            End If
                        Next i
                    Next

                Case "TabControl"
                    Dim objTabControl As TabControl = CType(OwnerCtl, TabControl)
                    Dim tp As TabPage
                    For Each tp In objTabControl.TabPages
                        tp.Text = My.Resources.ResourceManager.GetString("str" & CShort(tp.Text))
                        ' ToolTipText must also hold a number, or CShort throws, even on a tab
                        ' that needs no tooltip.
                        tp.ToolTipText = My.Resources.ResourceManager.GetString("str" & CShort(tp.ToolTipText))
                    Next


                Case "ToolStrip"
                    Dim objToolBar As ToolStrip = CType(OwnerCtl, ToolStrip)
                    intCount = objToolBar.Items.Count
                    For i = 0 To intCount - 1
                        ' Only ToolStripButton items are converted. Other item types keep their
                        ' designer text.
                        If objToolBar.Items.Item(i).GetType().Name = "ToolStripButton" Then
                            'ツールバーボタンのロード
                            Dim objToolBarItem As ToolStripButton = CType(objToolBar.Items(i), ToolStripButton)
                            objToolBarItem.ToolTipText = My.Resources.ResourceManager.GetString("str" & CShort(objToolBarItem.ToolTipText))
                        End If
                    Next i
                Case "ListView"
                    Dim objListView As ListView = CType(OwnerCtl, ListView)
                    Dim li As ColumnHeader
                    For Each li In objListView.Columns
                        li.Text = My.Resources.ResourceManager.GetString("str" & CShort(li.Tag))
                    Next
                Case "Button"
                    intResNo = 0
                    ' Val returns 0 for an empty or non-numeric Tag, so such controls keep their
                    ' designer text instead of throwing. Tag "15" loads str15.
                    intResNo = Val(OwnerCtl.Tag)
                    If intResNo > 0 Then
                        OwnerCtl.Text = My.Resources.ResourceManager.GetString("str" & CStr(intResNo))
                    End If
                Case "ListBox"
                    intResNo = 0
                    intResNo = Val(OwnerCtl.Tag)
                    If intResNo > 0 Then
                        OwnerCtl.Text = My.Resources.ResourceManager.GetString("str" & CStr(intResNo))
                    End If
                Case Else
                    intResNo = 0
                    intResNo = Val(OwnerCtl.Tag)
                    If intResNo > 0 Then
                        OwnerCtl.Text = My.Resources.ResourceManager.GetString("str" & CStr(intResNo))
                    End If
            End Select
        Next


    End Sub

    '============ 起動処理 ======================
    <STAThread()> _
    Public Sub Main(ByVal CmdArgs() As String)
        ' A zero wait makes Wait return at once, so start-up is not delayed.
        Dim waitTime As Integer = 0
        Wait(waitTime)
        fMainForm = New SamplePro.fMain
        ' Only the first argument is checked, case-insensitively, so "/f" and "/F" both select
        ' full screen. The mode is set before Run, so it is in place when the form loads.
        If CmdArgs.Length > 0 AndAlso CmdArgs(0).ToUpper().CompareTo("/F") = 0 Then
            fMainForm.OptionMode = EnumMode.FullScreen
        End If
        Application.Run(fMainForm)
    End Sub

    '========= Wait関数 ============
    Public Sub Wait(ByRef PauseTime As Integer)
        ' PauseTime is in milliseconds.
        If 0 = PauseTime Then Return

        ' CInt rounds the start to a whole second, so a wait can run up to half a second short or
        ' long. At Timer 100.6, the start is 101 and Wait(500) lasts about 0.9 s. At Timer 100.4,
        ' the start is 100 and it lasts about 0.1 s.
        Dim lngStart As Integer = CInt(DateAndTime.Timer())
        Do While DateAndTime.Timer < lngStart + PauseTime / 1000.0#

            ' DoEvents keeps the forms responsive and lets a click that runs CancelPrint set
            ' intCancelWaitFlag during the wait. Without it, the flag could never change inside
            ' the loop.
            System.Windows.Forms.Application.DoEvents()
            If intCancelWaitFlag = 1 Then Exit Do
            ' Timer starts again from 0 at midnight; the start moves back a day with it.
            If DateAndTime.Timer < lngStart - 1 Then lngStart = lngStart - 86400
        Loop
    End Sub

    '=================== メインFORMの関数 =======================

    '============== Shift_JISの文字列の長さ =============
    Public Function LenMbcs(ByVal strText As String) As Object
        ' Counts bytes in code page 932, where ASCII characters take one byte and full-width
        ' characters take two, so "Aあ" gives 3. The result is returned as Object and converted by
        ' the caller.
        Dim enc As System.Text.Encoding

        'Shift JIS (コードページ932)
        enc = System.Text.Encoding.GetEncoding(932)

        LenMbcs = enc.GetByteCount(strText)
    End Function


    'txtPrint Shift_JISのバイト数表示
    Public Sub TxtPrint_LenMbcs()
        Dim strText As String
        strText = fMainForm.frmOposPrinter.txtPrint.Text
        textLength = CInt(LenMbcs(strText))
        ' Str puts a leading space before non-negative numbers, so 12 shows as "InputData:  12
        ' byte" with two spaces.
        fMainForm.sbStatusBar.Items(0).Text = "InputData: " & Str(textLength) & " byte"
    End Sub

    Public Sub CheckKeyCode(ByRef KeyAscii As Short)
        ' Only digits and Backspace pass. Any other key beeps and is zeroed through the ByRef
        ' argument, which the caller must apply.
        If KeyAscii < Convert.ToInt16("0"c) OrElse KeyAscii > Convert.ToInt16("9"c) Then
            ' Keys.Back equals 8, the Backspace character code, so it is compared directly with
            ' the key code.
            If KeyAscii <> Keys.Back Then
                Beep()
                KeyAscii = 0
            End If
        End If
    End Sub

    '================== fOposProp FORMの関数 ======================
    ' プロパティーリストのデバイス名解析

    Public Sub PropItemSearch(ByRef strDeviceClassName As String, ByRef strSearch As String)
        ' The device class picks the header text, which must match the list row exactly, including
        ' its spelling. The search starts at that header and selects the first row whose leading
        ' characters equal strSearch; "DeviceEnabled", for example, compares the first 13
        ' characters. The header row itself is compared too, and the search runs past the section
        ' into later sections. If the header is absent, searchStart stays 0 and the search starts
        ' from the top.
        Dim searchStart As Short, strSearchLen As Short
        Dim i As Short
        Dim strCategory As String
        Dim strListItem As String
        Dim strCategoryList As String
        strSearchLen = Len(strSearch)

        Select Case strDeviceClassName
            Case "PRN"
                strCategoryList = "[ POSPRINTER PROPERTIES ]"
            Case "DRW"
                strCategoryList = "[ CHASHDRAWER PROPERTIES ]"
            Case "DSP"
                strCategoryList = "[ LINEDISPLAY PROPERTIES ]"
            Case Else
                Return 'カテゴリリストが無い場合はプロパティ分析をしない
        End Select

        For i = 0 To fMainForm.frmOposProp.lstProperties.Items.Count - 1
            strCategory = Compatibility.VB6.Support.GetItemString(fMainForm.frmOposProp.lstProperties, i)
            If strCategoryList = strCategory Then
                searchStart = i
                Exit For
            End If
        Next i

        For i = searchStart To fMainForm.frmOposProp.lstProperties.Items.Count - 1
            strListItem = Compatibility.VB6.Support.GetItemString(fMainForm.frmOposProp.lstProperties, i)
            strCategory = Left(strListItem, strSearchLen)
            If strSearch = strCategory Then
                fMainForm.frmOposProp.lstProperties.SetSelected(i, True)
                Exit For
            End If
        Next i
    End Sub

    'デバイス名を判別して開始行を変数に代入
    Public Sub PropDevNameSerch()
        Dim i As Short, strCategory As String
        ' A header missing from the list counts as past its last row.
        intPrnHeaderIndex = fMainForm.frmOposProp.lstProperties.Items.Count
        intDrwHeaderIndex = intPrnHeaderIndex
        intDspHeaderIndex = intPrnHeaderIndex
        ' Every row is scanned so that all three indexes are set in one pass.
        For i = 0 To fMainForm.frmOposProp.lstProperties.Items.Count - 1
            strCategory = Compatibility.VB6.Support.GetItemString(fMainForm.frmOposProp.lstProperties, i)
            ' If a header occurs more than once, its last index wins.
            If strCategory = "[ POSPRINTER PROPERTIES ]" Then
                intPrnHeaderIndex = i
            ElseIf strCategory = "[ CHASHDRAWER PROPERTIES ]" Then
                intDrwHeaderIndex = i
            ElseIf strCategory = "[ LINEDISPLAY PROPERTIES ]" Then
                intDspHeaderIndex = i
            End If
        Next i
    End Sub

    ''' <summary>
    ''' A row looks like "Name : Value". The name is what comes before the first colon, less two
    ''' characters, and the value is what comes after it, less one character, with one leading space
    ''' then trimmed. "MapMode : 1" has 11 characters with the colon at 9, giving name "MapMode" and
    ''' value "1". A row with no colon returns without action.
    ''' </summary>
    Public Sub EditlstProperties(ByRef ListIndex As Short, ByRef ListText As String)
        Dim strDevice As String
        Dim intEndChars As Short
        Dim StrName As String = ""
        Dim StrValue As String = ""
        Dim StrComment As String = ""
        Dim strResult As String
        If ListText = "" Then Return
        ' A row is classed by the header above it in the list as it stands now: rows after the
        ' display header are DSP, rows after the drawer header DRW, and the rest PRN.
        Call PropDevNameSerch()
        ' The tests are strict, so a header row belongs to the section above it. With headers at
        ' 0, 30 and 45, row 30 is PRN, row 31 is DRW and row 46 is DSP.
        If ListIndex > intDspHeaderIndex Then
            strDevice = "DSP"
        ElseIf ListIndex > intDrwHeaderIndex Then
            strDevice = "DRW"
        Else
            strDevice = "PRN"
        End If

        Dim strIn As String
        intEndChars = Len(ListText)
        Dim i As Short
        For i = 1 To intEndChars

            strIn = Left(ListText, i)
            If Right(strIn, 1) = ":" Then
                StrName = Left(strIn, Len(strIn) - 2)
                StrValue = Right(ListText, Len(ListText) - Len(strIn) - 1)
                If Left(StrValue, 1) = " " Then
                    StrValue = Right(StrValue, Len(StrValue) - 1)
                End If
                Exit For
            Else
                If i = Len(ListText) Then Exit Sub
            End If

        Next i

        ' Only the names listed here can be edited; any other name shows str2038 and returns. An
        ' empty Case runs no code, so those names prompt with no comment and the current value as
        ' the default. Names given a comment get an empty default.
        Select Case StrName
            Case "RotateSpecial"
                StrComment = My.Resources.str2040
                StrValue = ""
            Case "MapMode"
                StrComment = My.Resources.str2042
                StrValue = ""
            Case "PowerNotify"
                StrComment = My.Resources.str2043
                StrValue = ""
            Case "AsyncMode"
            Case "BinaryConversion"
            Case "CharacterSet"
            Case "DeviceEnabled"
            Case "FlagWhenIdle"
            Case "FreezeEvents"
            Case "MapCharacterSet"
            Case "RecLetterQuality"
            Case "JrnLetterQuality"
            Case "SlpLetterQuality"
            Case "RecLineChars"
            Case "JrnLineChars"
            Case "SlpLineChars"
            Case "RecLineHeight"
            Case "JrnLineHeight"
            Case "SlpLineHeight"
            Case "RecLineSpacing"
            Case "JrnLineSpacing"
            Case "SlpLineSpacing"
            Case "RecCurrentCartridge"
            Case "JrnCurrentCartridge"
            Case "SlpCurrentCartridge"
            Case "CartridgeNotify"
                StrComment = My.Resources.str2043
                StrValue = ""
            Case "PageModeHorizontalPosition"
            Case "PageModePrintArea"
                StrComment = My.Resources.str2053
                StrValue = ""
            Case "PageModePrintDirection"
                StrComment = My.Resources.str2054
                StrValue = ""
            Case "PageModeStation"
                StrComment = My.Resources.str2055
                StrValue = ""
            Case "PageModeVerticalPosition"
            Case "BlinkRate"
            Case "DeviceBrightness"
            Case "MapCharacterSet"
            Case "CurrentWindow"
            Case "CursorRow"
            Case "CursorColumn"
            Case "CursorType"
                StrComment = My.Resources.str2048
                StrValue = ""
            Case "CursorUpdate"
            Case "MarqueeType"
                StrComment = My.Resources.str2049
                StrValue = ""
            Case "MarqueeFormat"
                StrComment = My.Resources.str2050
                StrValue = ""
            Case "MarqueeUnitWait"
            Case "MarqueeRepeatWait"
            Case "InterCharacterWait"
            Case "ScreenMode"
            Case Else
                MsgBox(StrName & vbCrLf & vbCrLf & My.Resources.str2038, MsgBoxStyle.Information, My.Resources.str2037)
                Exit Sub
        End Select

        ' InputBox returns "" on Cancel, so an empty entry and a cancel both skip the write.
        strResult = InputBox(StrName & vbCrLf & vbCrLf & StrComment, My.Resources.str2037, StrValue, -1, -1)
        If strResult <> "" Then
            WRITE_OPOS_PROPERTY(strDevice, StrName, strResult)
        End If

    End Sub

    Public Sub ShowProgressForm(ByRef boolVisible As Boolean, Optional ByRef lngProgressMinValue As Integer = 0, Optional ByRef lngProgressMaxValue As Integer = 0, Optional ByRef lngProgressValue As Integer = 0, Optional ByRef strCaption1 As String = "", Optional ByRef strCaption2 As String = "")
        ' Minimum is set before Maximum, and Value is set last, so Value must lie within the new
        ' range or the ProgressBar throws. The defaults give a 0 to 0 bar at 0.
        If boolVisible = True Then
            With fMainForm.frmMsg
                .ProgressBar.Enabled = True
                .ProgressBar.Minimum = lngProgressMinValue
                .ProgressBar.Maximum = lngProgressMaxValue
                .Show()
                .lblCaption1.Text = strCaption1
                .lblCaption2.Text = strCaption2
                .ProgressBar.Value = lngProgressValue
            End With
        ElseIf boolVisible = False Then
            With fMainForm.frmMsg
                ' When hiding, the final captions stay on screen for half a second before the form
                ' is hidden. That pause goes through Wait, so it is skipped while
                ' intCancelWaitFlag is 1.
                .Show()  '　誤って×ボタンを押すとまずいのでHideの前にShow
                .lblCaption1.Text = strCaption1
                .lblCaption2.Text = strCaption2
                Wait(500) 'ユーザーの目に見えるように 0.5秒表示する
                .ProgressBar.Enabled = False
                .Hide() 'ProgressBar の非表示
            End With
        End If
    End Sub

    ' Selects the last line of the Results list, through Invoke when called off its thread.
    Public Sub ResultsListNewIndex()
        With fMainForm.frmOposResults
            If .InvokeRequired Then
                ' Invoke blocks until the form's thread has run SelectResults, so the selection is
                ' done when this returns.
                .Invoke(New fOposResults.SelectResultsDelegate(AddressOf .SelectResults))
            Else
                .SelectResults()
            End If
        End With
    End Sub

    ' Selects the last line of the Events list, through Invoke when called off its thread.
    Public Sub EventsListNewIndex()
        With fMainForm.frmOposEvents
            If .InvokeRequired Then
                .Invoke(New fOposEvents.SelectEventListDelegate(AddressOf .SelectEventList))
            Else
                .SelectEventList()
            End If
        End With
    End Sub

    Public Sub CancelPrint()
        ' Both flags are set before the output is cleared, so a running Wait ends on its next
        ' pass. The Results list then selects its last line.
        intCancelPrintFlag = 1
        intCancelWaitFlag = 1
        OposPrinterClearOutput.OPOS_PRINTER_CLEAROUTPUT()
        ResultsListNewIndex()
    End Sub

End Module
