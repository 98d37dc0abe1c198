Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService


Partial Module OposMacro

    ''' <summary>
    ''' Runs the DisplayText macro. mac_PrintData(0) is the text expression and (1) is the attribute
    ''' name or number, so fewer than two elements throw IndexOutOfRangeException before the device
    ''' is looked up.
    ''' </summary>
    Public Sub Mac_DisplayText(ByRef mac_PrintData() As String)
        Dim mac_DataCount As Integer = 0 'Parameter count of Macro (for OPOS error message)
        Dim mac_CharacterSet As Integer
        Dim mac_ResultCode As Integer 'Stored return value
        Dim mac_Attribute As DisplayTextMode
        Dim mac_Data As String
        Dim index As Short
        Dim disp As Microsoft.PointOfService.LineDisplay
        Dim Key As String
        Dim Ex As PosControlException

        '****************************************************************************
        '*Private Declarations( ActiveX )
        '****************************************************************************
        '*    DisplayText( Data, AttributeValue,...) As Long

        '    ( Displays the specified string on the operator display using the
        '      specified attribute. For more information, see DisplayText. )

        '   [Visual Basic Parameter]
        '    Data           :String[]    : String data to be displayed
        '    AttributeValue :String[]    : Specify the attribute
        '    "DISP_DT_NORMAL"          :    0 : Display text with normal attribute
        '    "DISP_DT_BLINK"            :   1 : Display text with blinking
        '    "DISP_DT_REVERSE"       :      2 : Display text with reverse text
        '    "DISP_DT_BLINK_REVERSE" :    3 : Display text with both blinking
        '                                    and reverse text


        '****************************************************************************
        '*Function
        '    Displays the specified string on the operator display
        '    using the specified attribute.
        '    The bit attribute and code of character string to be displayed is 
        '    described below. (Each attribute is enabled by ON of Bit0-2)
        '
        '      Bit2       Bit1     Bit0    AttributeValue
        '                             0      Non-reversed, non-blinking
        '                             1      Non-reversed, blinking
        '                  0               Reversed, non-blinking
        '                  1               Reversed,     blinking
        '         0                        127 NUL character
        '         1                        128-255 JIS-X-0201-Kana character

        '****************************************************************************
        '*Retturn Value
        '    OPOS Error code(Refer to error code list)

        '****************************************************************************

        '----- / select the display (0 serial / 1 Parallel) -----

        index = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' The combo's selected index picks the key. Slot 2 of cmbDeviceName and dicErrCode is the
        ' line-display slot shared by every macro in this file.
        Key = fMainForm.frmOposLDisplay.diclDisplaylist.Item(index)
        ' If the key has no LineDisplay entry yet, LinedisplayDic and errCodeDic are called first;
        ' the lookup below relies on them having added Key. Or evaluates both operands, which is
        ' harmless here.
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or _
            (Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(Key)) Then
            fMainForm.LinedisplayDic(Key)
            fMainForm.errCodeDic()
        End If
        disp = fMainForm.frmOposLDisplay.diclDisplay.Item(Key)
        ' The system ANSI code page is the fallback when CharacterSet cannot be read, for example
        ' when the property getter throws.
        mac_CharacterSet = Text.Encoding.Default.CodePage
        Try
            mac_CharacterSet = disp.CharacterSet
        Catch
        End Try
        ' A CharacterSet of 255 is not used as a code page; the system default is used instead.
        If (mac_CharacterSet = 255) Then
            mac_CharacterSet = System.Text.Encoding.Default.CodePage
        End If
        ' Text is built with the display's code page, so Chr(n) codes above 127 are decoded as
        ' that device's characters.
        mac_Data = Mac_GetPrintData(mac_PrintData(0), mac_CharacterSet)
        If (mac_PrintData(1) = "DISP_DT_NORMAL") Then
            mac_Attribute = DisplayTextMode.Normal
        ElseIf (mac_PrintData(1) = "DISP_DT_BLINK") Then
            mac_Attribute = DisplayTextMode.Blink
        ElseIf (mac_PrintData(1) = "DISP_DT_REVERSE") Then
            mac_Attribute = DisplayTextMode.Reverse
        ElseIf (mac_PrintData(1) = "DISP_DT_BLINK_REVERSE") Then
            mac_Attribute = DisplayTextMode.BlinkReverse
        Else
            ' Any other value is taken as a number. Val returns 0 for non-numeric text, so an
            ' unknown name displays with the normal attribute.
            mac_Attribute = Val(Trim$(mac_PrintData(1)))
        End If

        '----- Display character strings -----
        Try
            ' The result is reset to Success before the call, so a call that returns normally logs
            ' Success. Only PosControlException is caught; any other exception leaves these reset
            ' values and propagates out of the macro.
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            disp.DisplayText(mac_Data, mac_Attribute)
        Catch Ex
            fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
        End Try

        mac_ResultCode = fMainForm.dicErrCode(2).ResultCode
        ' mac_DataCount is never changed here, so the logged count is always 0. Str adds a leading
        ' blank to non-negative numbers.
        LogDisp("_DisplayText Method", Str(mac_DataCount) _
                                , Str(mac_ResultCode) _
                                , Str(fMainForm.dicErrCode(2).ResultCodeExtended))

    End Sub

    ''' <summary>
    ''' Runs the DisplayTextAt macro. The elements are row, column, text expression and attribute,
    ''' so at least four elements are required.
    ''' </summary>
    Public Sub Mac_DisplayTextAt(ByRef mac_PrintData() As String)
        Dim mac_DataCount As Integer = 0 'Parameter count of Macro (for OPOS error message)
        Dim mac_CharacterSet As Integer
        Dim mac_ResultCode As Integer 'Stored return value
        Dim mac_Attribute As DisplayTextMode
        Dim mac_Data As String
        Dim mac_Row As Integer
        Dim mac_Column As Integer
        Dim index As Short
        Dim disp As Microsoft.PointOfService.LineDisplay
        Dim Key As String
        Dim Ex As PosControlException

        '****************************************************************************
        '*Private Declarations
        '****************************************************************************
        '    DisplayTextAt( Row, Column, Data, Attribute,...) As Long

        ' ( Displays the specified string on the operator display using the
        ' attribute at the specified position.
        ' This method complements DisplayText, which displays data at the current cursor position.
        ' For more information, see DisplayTextAt. )

        '   [Visual Basic Parameter]
        '    Row    :Long         : Row position for display
        '    Column :Long         : Column position for display
        '    Data           :String[]    : String data to be displayed
        '    AttributeValue :String[]    : Specify the attribute
        '    "DISP_DT_NORMAL"          :    0 : Display text with normal attribute
        '    "DISP_DT_BLINK"            :   1 : Display text with blinking
        '    "DISP_DT_REVERSE"       :      2 : Display text with reverse text
        '    "DISP_DT_BLINK_REVERSE" :    3 : Display text with both blinking and reverse text


        '****************************************************************************
        '*Function
        '    Displays the specified string on the operator display in accordance withg
        '    the attribute.
        '    The Row, Column, AttributeValue and Data arguments specify the
        '    screen position, the text attribute, and the character data to be 
        '    displayed, respectively.  
        '    The bit attribute and code of character string to be displayed is 
        '    described below. (Each attribute is enabled by ON of Bit0-2)
        '
        '      Bit2       Bit1     Bit0    AttributeValue
        '                             0      Non-reversed, non-blinking
        '                             1      Non-reversed, blinking
        '                  0               Reversed, non-blinking
        '                  1               Reversed,     blinking
        '         0                        127 NUL character
        '         1                        128-255 JIS-X-0201-Kana character

        '****************************************************************************
        '*Retturn Value
        '    OPOS Error code(Refer to error code list)

        '****************************************************************************

        '----- / select the display (0 serial / 1 Parallel) -----

        index = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Key = fMainForm.frmOposLDisplay.diclDisplaylist.Item(index)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or _
            (Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(Key)) Then
            fMainForm.LinedisplayDic(Key)
            fMainForm.errCodeDic()
        End If
        disp = fMainForm.frmOposLDisplay.diclDisplay.Item(Key)
        ' Val gives 0 for non-numeric text, so a bad row or column is sent as 0 rather than
        ' rejected.
        mac_Row = Val(mac_PrintData(0))
        mac_Column = Val(mac_PrintData(1))
        mac_CharacterSet = Text.Encoding.Default.CodePage
        Try
            mac_CharacterSet = disp.CharacterSet
        Catch
        End Try
        If (mac_CharacterSet = 255) Then
            mac_CharacterSet = System.Text.Encoding.Default.CodePage
        End If
        mac_Data = Mac_GetPrintData(mac_PrintData(2), mac_CharacterSet)
        ' The same name-to-value mapping as DisplayText, read from element 3.
        If (mac_PrintData(3) = "DISP_DT_NORMAL") Then
            mac_Attribute = DisplayTextMode.Normal
        ElseIf (mac_PrintData(3) = "DISP_DT_BLINK") Then
            mac_Attribute = DisplayTextMode.Blink
        ElseIf (mac_PrintData(3) = "DISP_DT_REVERSE") Then
            mac_Attribute = DisplayTextMode.Reverse
        ElseIf (mac_PrintData(3) = "DISP_DT_BLINK_REVERSE") Then
            mac_Attribute = DisplayTextMode.BlinkReverse
        Else
            mac_Attribute = Val(Trim$(mac_PrintData(3)))
        End If

        '----- Display character strings -----
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            disp.DisplayTextAt(mac_Row, mac_Column, mac_Data, mac_Attribute)
        Catch Ex
            fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
        End Try

        mac_ResultCode = fMainForm.dicErrCode(2).ResultCode
        LogDisp("_DisplayTextAt Method", Str(mac_DataCount) _
                                , Str(mac_ResultCode) _
                                , Str(fMainForm.dicErrCode(2).ResultCodeExtended))

    End Sub

    ''' <summary>
    ''' Runs the ReadCharacterAtCursor macro; it takes no parameters.
    ''' </summary>
    Public Sub Mac_ReadCharacterAtCursor()
        Dim mac_DataCount As Integer = 0 'Parameter count of Macro (for OPOS error message)
        Dim mac_ResultCode As Integer 'Stored return value
        Dim mac_pChar As Integer
        Dim index As Short
        Dim disp As Microsoft.PointOfService.LineDisplay
        Dim Key As String
        Dim Ex As PosControlException

        '****************************************************************************
        '*Private Declarations
        '****************************************************************************
        '    ReadCharacterAtCursor( ByVal pChar& ) As Long

        ' ( Retrieves the attribute and ASCII value of the character at the current cursor
        '  position. This method applies to serial displays only.
        '  For more information, see ReadCharacterAtCursor. )

        '   [Visual Basic Parameter]
        '    pChar      :Long       : ASCII value of the character

        '****************************************************************************
        '*Function
        '    Retrieves the attribute and ASCII value of the character at the current
        '    cursor position.
        '    When the return value is OPOS_SUCCESS, the control sets pChar to the 
        '    ASCII value of the character at the cursor.
        '    This method applies to serial displays only.

        '****************************************************************************
        '*Retturn Value
        '    OPOS Error code(Refer to error code list)

        '****************************************************************************

        '----- / select the display (0 serial / 1 Parallel) -----

        index = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Key = fMainForm.frmOposLDisplay.diclDisplaylist.Item(index)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or _
            (Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(Key)) Then
            fMainForm.LinedisplayDic(Key)
            fMainForm.errCodeDic()
        End If
        disp = fMainForm.frmOposLDisplay.diclDisplay.Item(Key)

        '----- Read the character at the cursor -----
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' mac_pChar stays 0 when the call throws, so a failed read logs pChar= 0 together with
            ' the error code.
            mac_pChar = disp.ReadCharacterAtCursor()
        Catch Ex
            fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
        End Try

        mac_ResultCode = fMainForm.dicErrCode(2).ResultCode
        LogDisp("_ReadCharacterAtCursor Method pChar=" & Str(mac_pChar) _
                                , Str(mac_DataCount) _
                                , Str(mac_ResultCode) _
                                , Str(fMainForm.dicErrCode(2).ResultCodeExtended))

    End Sub

    ''' <summary>
    ''' Runs the RefreshWindow macro. Element 0 is the window number; non-numeric text gives window
    ''' 0.
    ''' </summary>
    Public Sub Mac_RefreshWindow(ByRef mac_PrintData() As String)
        Dim mac_DataCount As Integer = 0 'Parameter count of Macro (for OPOS error message)
        Dim mac_ResultCode As Integer 'Stored return value
        Dim mac_Window As Integer
        Dim index As Short
        Dim disp As Microsoft.PointOfService.LineDisplay
        Dim Key As String
        Dim Ex As PosControlException

        '****************************************************************************
        '*Private Declarations
        '****************************************************************************
        '    RefreshWindow( Window,...) As Long

        ' ( Redisplays the specified window on a serial backlight display.
        '   When the backlight display is pxoered on or reset, the default window is used.
        '   Use RefreshWindow to change the contents of the display screen to the
        '   specified window.
        '   This method may apply to serial and parallel displays.
        '   For more inforomatio, see RefreshWindow. )

        '   [Visual Basic Parameter]
        '    Window     :Long         : Window number
        '       0   :       Window 1
        '       1   :       Window 2


        '****************************************************************************
        '*Function
        '    Redisplays the specified window on a serial backlight display. Window
        '    change does not necessarily mean that the window data is changed. On 
        '    some serial displays the new window is identical in content to the
        '    previous window. 
        '    When the backlight display is powered on or reset, the default window is
        '    used. Use RefreshWindow to change the contents of the display screen to
        '    the specified window. 
        '    Call RefreshWindow to switch between the two 40-character windows.
        '    RefreshWindow generally applies to serial displays only.

        '****************************************************************************
        '*Retturn Value
        '    OPOS Error code(Refer to error code list)

        '****************************************************************************

        '----- / select the display (0 serial / 1 Parallel) -----

        mac_Window = Val(mac_PrintData(0))
        ' The window number is parsed before the device lookup, so a missing element throws before
        ' any device is touched.
        index = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Key = fMainForm.frmOposLDisplay.diclDisplaylist.Item(index)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or _
            (Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(Key)) Then
            fMainForm.LinedisplayDic(Key)
            fMainForm.errCodeDic()
        End If
        disp = fMainForm.frmOposLDisplay.diclDisplay.Item(Key)

        '----- Displayed by a selected window -----
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The number is passed unchanged; range checking is left to the device.
            disp.RefreshWindow(mac_Window)
        Catch Ex
            fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
        End Try

        mac_ResultCode = fMainForm.dicErrCode(2).ResultCode
        LogDisp("_RefreshWindow Method", Str(mac_DataCount) _
                                , Str(mac_ResultCode) _
                                , Str(fMainForm.dicErrCode(2).ResultCodeExtended))
    End Sub

    ''' <summary>
    ''' Runs the ScrollText macro. Element 0 is the direction name or number and element 1 is the
    ''' unit count.
    ''' </summary>
    Public Sub Mac_ScrollText(ByRef mac_PrintData() As String)
        Dim mac_DataCount As Integer = 0 'Parameter count of Macro (for OPOS error message)
        Dim mac_ResultCode As Integer 'Stored return value
        Dim mac_Direction As DisplayScrollText
        Dim mac_Units As Integer
        Dim index As Short
        Dim disp As Microsoft.PointOfService.LineDisplay
        Dim Key As String
        Dim Ex As PosControlException

        '****************************************************************************
        '*Private Declarations
        '****************************************************************************
        '    ScrollText( Direction, Units,...) As Long

        ' ( Scrolls text in either or both horizontal and vertical directions. )

        '   [Visual Basic Parameter]
        '    Direction :Long         : Scroll direction
        '    "DISP_ST_UP"    :   1 : Scroll upward
        '    "DISP_ST_DOWN"  :   2 : Scroll downward
        '    "DISP_ST_LEFT"  :   3 : Scroll to left
        '    "DISP_ST_RIGHT" :   4 : Scroll to right
        '    Units      :Long         : Number of rows or columns to scroll

        '****************************************************************************
        '*Function
        '    Scrolls text in either or both horizontal and vertical directions.
        '    The Direction argument specifies the direction in which to scroll the 
        '    text.
        '    The Units argument specifies the number of rows or columns to scroll.

        '****************************************************************************
        '*Retturn Value
        '    OPOS Error code(Refer to error code list)

        '****************************************************************************

        '----- / select the display (0 serial / 1 Parallel) -----

        If (mac_PrintData(0) = "DISP_ST_UP") Then
            ' The names map to 1-4 as listed in the header. Any other text goes through Val, and
            ' non-numeric text becomes 0.
            mac_Direction = DisplayScrollText.Up
        ElseIf (mac_PrintData(0) = "DISP_ST_DOWN") Then
            mac_Direction = DisplayScrollText.Down
        ElseIf (mac_PrintData(0) = "DISP_ST_LEFT") Then
            mac_Direction = DisplayScrollText.Left
        ElseIf (mac_PrintData(0) = "DISP_ST_RIGHT") Then
            mac_Direction = DisplayScrollText.Right
        Else
            mac_Direction = Val(Trim$(mac_PrintData(0)))
        End If
        ' Val gives 0 for a missing number, so a bad count scrolls 0 units rather than failing
        ' here.
        mac_Units = Val(mac_PrintData(1))

        index = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Key = fMainForm.frmOposLDisplay.diclDisplaylist.Item(index)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or _
            (Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(Key)) Then
            fMainForm.LinedisplayDic(Key)
            fMainForm.errCodeDic()
        End If
        disp = fMainForm.frmOposLDisplay.diclDisplay.Item(Key)

        '----- Text changes -----
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            disp.ScrollText(mac_Direction, mac_Units)
        Catch Ex
            fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
        End Try

        mac_ResultCode = fMainForm.dicErrCode(2).ResultCode
        LogDisp("_ScrollText Method", Str(mac_DataCount) _
                                , Str(mac_ResultCode) _
                                , Str(fMainForm.dicErrCode(2).ResultCodeExtended))
    End Sub

    ''' <summary>
    ''' Runs the SetDescriptor macro. Element 0 is the descriptor number and element 1 is the
    ''' attribute name or number.
    ''' </summary>
    Public Sub Mac_SetDescriptor(ByRef mac_PrintData() As String)
        Dim mac_DataCount As Integer = 0 'Parameter count of Macro (for OPOS error message)
        Dim mac_ResultCode As Integer 'Stored return value
        Dim mac_Attribute As DisplaySetDescriptor
        Dim mac_Descriptor As Integer
        Dim index As Short
        Dim disp As Microsoft.PointOfService.LineDisplay
        Dim Key As String
        Dim Ex As PosControlException

        '****************************************************************************
        '*Private Declarations
        '****************************************************************************
        '    SetDescriptor( Descriptor, AttributeValue,...) As Long

        ' ( Sets or clears an attribute of the specified descriptor.
        '   A descriptor is an LED in a fixed position on the display that can be set
        '   to indicate a specific state.
        '   For more information, see SetDescriptor. )

        '   [Visual Basic Parameter]
        '    Descriptor :Long          : Number of descriptor
        '    AttributeValue  :Long     : Attribute value
        '    "DISP_SD_ON"    :    1 : Turn the descriptor on or set it to blinking mode
        '    "DISP_SD_BLINK" :    2 : Set the descriptor to blinking mode
        '    "DISP_SD_OFF"   :    0 : Turn the descriptor off

        '****************************************************************************
        '*Function
        '    Sets or clears an attribute of the specified descriptor.
        '    A descriptor is an LED in a fixed position on the display that can be set
        '    to indicate a specific state.  Which diagonal and extended character to
        '    be controlled relies on value of Descriptor for this method.
        '    This method may apply to serial and parallel displays.

        '****************************************************************************
        '*Retturn Value
        '    OPOS Error code(Refer to error code list)

        '****************************************************************************

        '----- / select the display (0 serial / 1 Parallel) -----

        mac_Descriptor = Val(mac_PrintData(0))
        ' DISP_SD_OFF maps to 0, the same value Val gives for unrecognized text, so an unknown
        ' attribute name turns the descriptor off.
        If (mac_PrintData(1) = "DISP_SD_ON") Then
            mac_Attribute = DisplaySetDescriptor.On
        ElseIf (mac_PrintData(1) = "DISP_SD_BLINK") Then
            mac_Attribute = DisplaySetDescriptor.Blink
        ElseIf (mac_PrintData(1) = "DISP_SD_OFF") Then
            mac_Attribute = DisplaySetDescriptor.Off
        Else
            mac_Attribute = Val(Trim$(mac_PrintData(1)))
        End If
        index = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Key = fMainForm.frmOposLDisplay.diclDisplaylist.Item(index)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or _
            (Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(Key)) Then
            fMainForm.LinedisplayDic(Key)
            fMainForm.errCodeDic()
        End If
        disp = fMainForm.frmOposLDisplay.diclDisplay.Item(Key)

        '----- Set descriptor -----
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Both values are passed unchanged; descriptor range checking is left to the device.
            disp.SetDescriptor(mac_Descriptor, mac_Attribute)
        Catch Ex
            fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
        End Try

        mac_ResultCode = fMainForm.dicErrCode(2).ResultCode
        LogDisp("_SetDescriptor Method", Str(mac_DataCount) _
                                , Str(mac_ResultCode) _
                                , Str(fMainForm.dicErrCode(2).ResultCodeExtended))
    End Sub

    ''' <summary>
    ''' Shows mac_PrintData(0) in a modal box, so macro execution waits until the user closes it. No
    ''' device call is made and nothing is logged.
    ''' </summary>
    Public Sub Mac_Pause(ByRef mac_PrintData() As String)
        '****************************************************************************
        '*Function
        '    Output a message,if only check method continuation is required while
        '    executing batch processing.

        '****************************************************************************
        '*Retturn Value
        '    None

        '****************************************************************************


        '----- Display the message -----
        MsgBox(mac_PrintData(0), MsgBoxStyle.Information, My.Application.Info.Title)

    End Sub

    ''' <summary>
    ''' Parses a macro expression of "+"-joined tokens: quoted text, Chr(n) and Chr$(n); anything
    ''' outside those tokens is skipped one character at a time. Empty or all-blank input returns an
    ''' empty string. Example: "AB" + Chr(27) gives A, B, ESC: the quote at 1 closes at 4, "+" is
    ''' found at 6, the space at 7 is skipped, Chr( matches at 8 and ")" at 14.
    ''' </summary>
    Public Function Mac_GetPrintData(ByRef mac_String As String, ByVal mac_CodePage As Integer) As String

        '****************************************************************************
        '*Function
        '    Character string of mac_String is checked and the print data is created.

        '    Example   mac_String                    Print data
        '              "XXXXXXXXXXXXXX"              "XXXXXXXXXX"
        '              ""                            0x0d
        '              "ESC|2vC"                     ESC,'|','2','v','C'
        '              "ESC"+ "|2vC" + "AAAAA"       ESC,'|','2','v','C','A','A','A','A','A'
        '              ""                            0x0d
        '              Chr$(27)+"|1C"                ESC,'|','1','C'

        '****************************************************************************
        '*Retturn Value
        '    String(Printer data)

        '****************************************************************************

        '-----Declare Variables-----
        Dim mac_Data As String
        ' Short positions limit the expression to 32767 characters; a longer string makes the
        ' implicit conversion of an InStr result throw OverflowException.
        Dim mac_FoundPos As Short
        Dim mac_Pos As Short
        Dim mac_CodeText As String
        Dim mac_Expr As String
        Dim mac_Chr As Byte()

        '-----Initialize Variables-----
        mac_FoundPos = 1
        mac_Pos = 1
        mac_Expr = Trim$(mac_String)
        mac_Data = ""

        '----- Cutout print data strings -----
        If Not (mac_Expr = "") Then
            ' mac_FoundPos starts at 1 and becomes 0 only when an InStr search fails, so a token with
            ' no following "+" ends the loop. The other exit is stepping past the last character
            ' below.
            Do While (mac_FoundPos <> 0)
                ' Trim$ turns a single blank into "", so a blank is never taken as a quote and
                ' falls through to the one-step skip.
                If (Trim$(Mid$(mac_Expr, mac_Pos, 1)) = Chr(34)) Then

                    '----- Cut Out a Character string(Search '"') -----
                    mac_Pos = mac_Pos + 1
                    ' The closing quote is searched from the first character after the opening
                    ' one, so an empty pair "" adds nothing.
                    mac_FoundPos = InStr(mac_Pos, mac_Expr, Chr(34), CompareMethod.Text)
                    ' With no closing quote, mac_FoundPos is 0 here and the loop ends after this
                    ' pass.
                    If Not (mac_FoundPos = 0) Then

                        '----- Add a Character string up to ' " ' to Print data -----
                        mac_Data = mac_Data + Mid$(mac_Expr, mac_Pos, mac_FoundPos - mac_Pos)
                        '----- Cut Out a Character string(Search '+') -----
                        mac_Pos = mac_FoundPos + 1
                        ' Text between a token and the next "+" is ignored. If there is no "+",
                        ' mac_FoundPos becomes 0 and parsing stops.
                        mac_FoundPos = InStr(mac_Pos, mac_Expr, "+", CompareMethod.Text)
                        mac_Pos = mac_FoundPos + 1
                    Else

                        '----- When a Character string that has ' " ' end is found -----
                        If (Len(mac_Expr) >= mac_Pos) Then

                            '----- Add the last Character string to Print data -----
                            mac_Data = mac_Data + Mid$(mac_Expr, mac_Pos, Len(mac_Expr) - mac_Pos + 1)
                            mac_Pos = mac_FoundPos + 1
                        End If
                    End If
                Else
                    ' The four-character window is trimmed, so " Chr" does not match; a leading
                    ' blank is consumed by the one-step skip first, and Chr( is matched on the
                    ' next pass.
                    If (Trim$(Mid$(mac_Expr, mac_Pos, 4)) = "Chr(") Then

                        '----- Selected Character code -----
                        mac_Pos = mac_Pos + 4
                        ' Without a ")" mac_FoundPos is 0, so the tail is handled once and the loop
                        ' ends.
                        mac_FoundPos = InStr(mac_Pos, mac_Expr, ")", CompareMethod.Text)
                        If Not (mac_FoundPos = 0) Then

                            '----- Cut out a character code -----
                            mac_CodeText = Trim$(Mid$(mac_Expr, mac_Pos, mac_FoundPos - mac_Pos))

                            '----- Numeric judgement -----
                            If (IsNumeric(mac_CodeText)) Then

                                '----- Add a character corresponding this code to Print data -----
                                If (Val(mac_CodeText) = 27) Or (Val(mac_CodeText) = 10) Or (Val(mac_CodeText) = 13) _
                                     Then
                                    '------------------------------------------------------------
                                    mac_Data = mac_Data + Chr(Val(mac_CodeText))
                                    '------------------------------------------------------------
                                Else
                                    ' Codes other than ESC (27), LF (10) and CR (13) are decoded
                                    ' as a byte through the display's code page. Only the first of
                                    ' the array's two elements is decoded. A code outside 0-255
                                    ' makes CByte throw, and nothing here catches it.
                                    mac_Chr = New Byte(1) {}
                                    mac_Chr(0) = CByte(Val(mac_CodeText))
                                    Dim mac_Encoding As Text.Encoding
                                    Try
                                        ' GetEncoding throws for a code page the platform does not
                                        ' know; the system default code page is used instead.
                                        mac_Encoding = Text.Encoding.GetEncoding(mac_CodePage)
                                    Catch ex As Exception
                                        mac_Encoding = Text.Encoding.GetEncoding(Text.Encoding.Default.CodePage)
                                    End Try
                                    mac_Data = mac_Data + mac_Encoding.GetString(mac_Chr, 0, 1)
                                    '------------------------------------------------------------
                                End If
                            End If

                            '----- Cut Out a character string next to Selected Character code ----- 
                            mac_Pos = mac_FoundPos + 1
                            ' Resumes after the ")" and jumps past the next "+". If there is none,
                            ' mac_FoundPos becomes 0 and parsing stops.
                            mac_FoundPos = InStr(mac_Pos, mac_Expr, "+", CompareMethod.Text)
                            mac_Pos = mac_FoundPos + 1
                        Else

                            '----- 2Byte last -----
                            If (Len(mac_Expr) >= mac_Pos) Then

                                '----- Cutout To end of character string  -----
                                mac_CodeText = Trim$(Mid$(mac_Expr, mac_Pos, Len(mac_Expr) - mac_Pos + 1))

                                '----- Numeric Judgement -----
                                If (IsNumeric(mac_CodeText)) Then

                                    '----- Add a Character data to the character corresponding to code -----
                                    mac_Data = mac_Data + Chr(Val(mac_CodeText))
                                End If

                                mac_Pos = mac_FoundPos + 1
                            End If
                        End If
                    Else
                        ' Chr$( is tested after Chr(, because the four-character test never
                        ' matches "Chr$". Unlike Chr(, this form always goes through Chr and never
                        ' through the display's code page.
                        If (Trim$(Mid$(mac_Expr, mac_Pos, 5)) = "Chr$(") Then

                            '----- Selected Character code -----
                            mac_Pos = mac_Pos + 5
                            ' As with Chr(, a missing ")" leaves mac_FoundPos at 0 and ends the loop
                            ' after this pass.
                            mac_FoundPos = InStr(mac_Pos, mac_Expr, ")", CompareMethod.Text)
                            If Not (mac_FoundPos = 0) Then

                                '----- Cut out a character code -----
                                mac_CodeText = Trim$(Mid$(mac_Expr, mac_Pos, mac_FoundPos - mac_Pos))

                                '----- Numeric Judgement -----
                                If (IsNumeric(mac_CodeText)) Then

                                    '----- Add a Character data to the character corresponding to code -----
                                    mac_Data = mac_Data + Chr(CInt(mac_CodeText))
                                End If

                                '----- Cut Out a Character string next to Selected Character code -----
                                mac_Pos = mac_FoundPos + 1
                                mac_FoundPos = InStr(mac_Pos, mac_Expr, "+", CompareMethod.Text)
                                mac_Pos = mac_FoundPos + 1
                            Else

                                '----- Judgment last 1Byte -----
                                If (Len(mac_Expr) >= mac_Pos) Then

                                    '----- Cutout To end of character string  -----
                                    mac_CodeText = Trim$(Mid$(mac_Expr, mac_Pos, Len(mac_Expr) - mac_Pos + 1))
                                    If (IsNumeric(mac_CodeText)) Then

                                        '----- Add a Character data to the character corresponding to code -----
                                        mac_Data = mac_Data + Chr(CInt(mac_CodeText))
                                    End If
                                    mac_Pos = mac_FoundPos + 1
                                End If
                            End If
                        Else

                            '----- Process when not special -----
                            mac_Pos = mac_Pos + 1
                            ' This is the only exit when the string ends without a token that
                            ' stops the loop.
                            If (mac_Pos > Len(mac_Expr)) Then
                                Exit Do
                            End If
                        End If
                    End If
                End If
            Loop
        End If

        '-----  Macro End -----
        Return mac_Data

    End Function

End Module
