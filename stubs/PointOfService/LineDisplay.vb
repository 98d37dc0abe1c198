Option Strict Off
Option Explicit On
' Stand-in for POS for .NET (Microsoft.PointOfService): LineDisplay. A Rows x Columns text
' screen (DeviceRows x DeviceColumns from the configuration, else 2 x 20) with windows, cursor,
' descriptors, glyphs and bitmaps. Each change is written to the device's text file: the screen's
' rows after a text change, a "DESCRIPTORS ..." line after a descriptor change, and a line for
' each other setting.

Imports System.Text

Namespace Microsoft.PointOfService

    Public Class LineDisplay
        Inherits PosCommon

        Public Const CharacterSetUnicode As Integer = 997
        Public Const CharacterSetAscii As Integer = 998
        Public Const CharacterSetAnsi As Integer = 999

        ' One window: its viewport on the screen, its text and its cursor
        Private Class DisplayWindow
            Public VpRow, VpColumn, VpHeight, VpWidth As Integer
            Public Cells(,) As Char
            Public CursorRow, CursorColumn As Integer

            Public Sub New(ByVal intVpRow As Integer, ByVal intVpColumn As Integer, ByVal intVpHeight As Integer, ByVal intVpWidth As Integer, _
                           ByVal intRows As Integer, ByVal intColumns As Integer)
                VpRow = intVpRow : VpColumn = intVpColumn : VpHeight = intVpHeight : VpWidth = intVpWidth
                ReDim Cells(intRows - 1, intColumns - 1)
                Clear()
            End Sub

            Public ReadOnly Property Rows As Integer
                Get
                    Return Cells.GetLength(0)
                End Get
            End Property

            Public ReadOnly Property Columns As Integer
                Get
                    Return Cells.GetLength(1)
                End Get
            End Property

            Public Sub Clear()
                Scroll(Rows, 0)
                CursorRow = 0 : CursorColumn = 0
            End Sub

            ' Moves the text intRowStep rows up (negative: down) and intColumnStep columns left
            ' (negative: right); cells moved in are blank
            Public Sub Scroll(ByVal intRowStep As Integer, ByVal intColumnStep As Integer)
                Dim chrOld(,) As Char = CType(Cells.Clone(), Char(,))
                For r As Integer = 0 To Rows - 1
                    For c As Integer = 0 To Columns - 1
                        Dim r2 As Integer = r + intRowStep
                        Dim c2 As Integer = c + intColumnStep
                        Cells(r, c) = If(r2 >= 0 And r2 < Rows And c2 >= 0 And c2 < Columns, chrOld(r2, c2), " "c)
                    Next
                Next
            End Sub
        End Class

        Private arrWindows() As DisplayWindow          ' index = window number, 0 the whole screen
        Private intCurrent As Integer
        Private chrScreen(,) As Char
        Private arrDescriptors() As DisplaySetDescriptor
        Private ReadOnly dicBitmaps As New Dictionary(Of Integer, String)
        Private ReadOnly dicGlyphs As New Dictionary(Of Integer, Byte())

        Friend Sub New(ByVal info As DeviceInfo)
            MyBase.New(info)
            NewScreen()
        End Sub

        '===================== Capabilities =====================
        Public ReadOnly Property CapBitmap As Boolean = CfgBool("CapBitmap", True)
        Public ReadOnly Property CapBlink As DisplayBlink = CfgInt("CapBlink", DisplayBlink.Each)
        Public ReadOnly Property CapBlinkRate As Boolean = CfgBool("CapBlinkRate", True)
        Public ReadOnly Property CapBrightness As Boolean = CfgBool("CapBrightness", True)
        Public ReadOnly Property CapCharacterSet As CharacterSetCapability = CfgInt("CapCharacterSet", CharacterSetCapability.Kanji)
        Public ReadOnly Property CapCursorType As DisplayCursors = CfgInt("CapCursorType", DisplayCursors.Fixed Or DisplayCursors.Block Or DisplayCursors.Underline)
        Public ReadOnly Property CapCustomGlyph As Boolean = CfgBool("CapCustomGlyph", True)
        Public ReadOnly Property CapDescriptors As Boolean = CfgBool("CapDescriptors", True)
        Public ReadOnly Property CapHMarquee As Boolean = CfgBool("CapHMarquee", True)
        Public ReadOnly Property CapICharWait As Boolean = CfgBool("CapICharWait", True)
        Public ReadOnly Property CapMapCharacterSet As Boolean = CfgBool("CapMapCharacterSet", True)
        Public ReadOnly Property CapReadBack As DisplayReadBack = CfgInt("CapReadBack", DisplayReadBack.Single)
        Public ReadOnly Property CapReverse As DisplayReverse = CfgInt("CapReverse", DisplayReverse.Each)
        Public ReadOnly Property CapScreenMode As Boolean = CfgBool("CapScreenMode", True)
        Public ReadOnly Property CapVMarquee As Boolean = CfgBool("CapVMarquee", True)

        '===================== Plain settings =====================
        Public ReadOnly Property DeviceWindows As Integer = CfgInt("DeviceWindows", 4)
        Public ReadOnly Property DeviceDescriptors As Integer = CfgInt("DeviceDescriptors", 4)
        ' The codes DefineGlyph may define, configured as hex ranges, e.g. "E0-EF"
        Public ReadOnly Property CustomGlyphList As RangeOfCharacters() = Array.ConvertAll(ConfigProperty("CustomGlyphList", "E0-EF").Split(","c), _
            Function(s) New RangeOfCharacters(Convert.ToInt32(s.Split("-"c)(0).Trim(), 16), Convert.ToInt32(s.Split("-"c).Last().Trim(), 16)))
        Public ReadOnly Property GlyphHeight As Integer = CfgInt("GlyphHeight", 7)
        Public ReadOnly Property GlyphWidth As Integer = CfgInt("GlyphWidth", 5)
        Public ReadOnly Property MaximumX As Integer = CfgInt("MaximumX", 160)
        Public ReadOnly Property MaximumY As Integer = CfgInt("MaximumY", 32)
        ' ScreenMode 1, 2, ..., configured as rows x columns, e.g. "2x20,4x20"
        Public ReadOnly Property ScreenModeList As DisplayScreenMode() = Array.ConvertAll(ConfigProperty("ScreenModeList", "2x20,4x20").Split(","c), _
            Function(s) New DisplayScreenMode(CInt(s.Split("x"c)(0)), CInt(s.Split("x"c)(1))))
        Public ReadOnly Property CharacterSetList As Integer() = Array.ConvertAll(ConfigProperty("CharacterSetList", "932,997,998").Split(","c), Function(s) CInt(s.Trim()))
        ''' <summary>
        ''' MapCharacterSet is only stored in this stub and no text is mapped to CharacterSet. In
        ''' UPOS, true makes the service map the characters it is sent to the current character set.
        ''' </summary>
        Public Property MapCharacterSet As Boolean = True
        ''' <summary>
        ''' CursorUpdate is ignored here. DisplayText moves the cursor past the text whatever this
        ''' value is, while in UPOS false leaves CursorRow and CursorColumn where they were.
        ''' </summary>
        Public Property CursorUpdate As Boolean = True
        Private intCharacterSet As Integer = CfgInt("CharacterSet", 932)
        Private intScreenMode As Integer
        Private intBlinkRate As Integer = 500
        Private intBrightness As Integer = 100
        Private intCharWait As Integer
        Private cursorTypeNow As DisplayCursors = DisplayCursors.None
        Private marqueeTypeNow As DisplayMarqueeType = DisplayMarqueeType.None
        Private marqueeFormatNow As DisplayMarqueeFormat = DisplayMarqueeFormat.Walk
        Private intUnitWait As Integer
        Private intRepeatWait As Integer

        '===================== Screen size and windows =====================
        Public ReadOnly Property DeviceRows As Integer
            Get
                If intScreenMode = 0 Then Return CfgInt("DeviceRows", 2)
                Return ScreenModeList(intScreenMode - 1).Rows
            End Get
        End Property

        Public ReadOnly Property DeviceColumns As Integer
            Get
                If intScreenMode = 0 Then Return CfgInt("DeviceColumns", 20)
                Return ScreenModeList(intScreenMode - 1).Columns
            End Get
        End Property

        Public ReadOnly Property Rows As Integer
            Get
                Return arrWindows(intCurrent).Rows
            End Get
        End Property

        Public ReadOnly Property Columns As Integer
            Get
                Return arrWindows(intCurrent).Columns
            End Get
        End Property

        ' 0 the device's default size, n the n-th entry of ScreenModeList; set while disabled
        Public Property ScreenMode As Integer
            Get
                Return intScreenMode
            End Get
            Set(ByVal value As Integer)
                If Not CapScreenMode Then Throw Illegal("The display has one screen mode.")
                If DeviceEnabled Then Throw Illegal("ScreenMode can be set only while the device is disabled.")
                If value < 0 Or value > ScreenModeList.Length Then Throw Illegal("Invalid ScreenMode: " & value)
                intScreenMode = value
                NewScreen()
                Show("ScreenMode " & value & ": " & DeviceRows & "x" & DeviceColumns)
            End Set
        End Property

        Public Property CurrentWindow As Integer
            Get
                Return intCurrent
            End Get
            Set(ByVal value As Integer)
                CheckWindow(value)
                intCurrent = value
            End Set
        End Property

        Public Sub CreateWindow(ByVal viewportRow As Integer, ByVal viewportColumn As Integer, ByVal viewportHeight As Integer, _
                                ByVal viewportWidth As Integer, ByVal windowHeight As Integer, ByVal windowWidth As Integer)
            VerifyState(True, True)
            If viewportRow < 0 Or viewportColumn < 0 Or viewportHeight < 1 Or viewportWidth < 1 Or _
               viewportRow + viewportHeight > DeviceRows Or viewportColumn + viewportWidth > DeviceColumns Then
                Throw Illegal("The viewport lies outside the screen.")
            End If
            ' the window may be larger than its viewport in one direction only (marquee)
            If windowHeight < viewportHeight Or windowWidth < viewportWidth Or _
               (windowHeight > viewportHeight And windowWidth > viewportWidth) Then
                Throw Illegal("Invalid window size.")
            End If
            Dim intWindow As Integer = Array.IndexOf(arrWindows, Nothing, 1)
            If intWindow < 0 Then Throw Illegal("All " & DeviceWindows & " windows are in use.")
            arrWindows(intWindow) = New DisplayWindow(viewportRow, viewportColumn, viewportHeight, viewportWidth, windowHeight, windowWidth)
            intCurrent = intWindow
            WriteDevice("CreateWindow " & intWindow & ": viewport " & viewportRow & "," & viewportColumn & " " & viewportHeight & "x" & _
                        viewportWidth & ", window " & windowHeight & "x" & windowWidth)
        End Sub

        ' Destroys the current window; window 0 becomes current and is shown again
        Public Sub DestroyWindow()
            VerifyState(True, True)
            If intCurrent = 0 Then Throw Illegal("Window 0 cannot be destroyed.")
            arrWindows(intCurrent) = Nothing
            intCurrent = 0
            Show("DestroyWindow")
        End Sub

        Public Sub RefreshWindow(ByVal window As Integer)
            VerifyState(True, True)
            CheckWindow(window)
            intCurrent = window
            Show("RefreshWindow " & window)
        End Sub

        '===================== Text and cursor =====================
        Public Sub DisplayText(ByVal data As String, ByVal attribute As DisplayTextMode)
            VerifyState(True, True)
            If attribute < DisplayTextMode.Normal Or attribute > DisplayTextMode.BlinkReverse Or _
               ((attribute And DisplayTextMode.Blink) <> 0 And CapBlink = DisplayBlink.None) Or _
               ((attribute And DisplayTextMode.Reverse) <> 0 And CapReverse = DisplayReverse.None) Then
                Throw Illegal("Unsupported attribute: " & CInt(attribute))
            End If
            Dim w As DisplayWindow = arrWindows(intCurrent)
            For Each ch As Char In If(data, "")
                Select Case ch
                    Case ControlChars.Cr
                        w.CursorColumn = 0
                    Case ControlChars.Lf
                        NextRow(w)
                    Case Else
                        ' a full row wraps to the next one, the bottom row scrolls the window up
                        If w.CursorColumn >= w.Columns Then
                            w.CursorColumn = 0
                            NextRow(w)
                        End If
                        ' In this stub every character below code 32 is stored as "?", so an ESC
                        ' sequence in data lands on the screen as text instead of being acted on.
                        ' The attribute is only checked and named in the written line. In UPOS the
                        ' display interprets ESC sequences and shows the text blinking or reversed
                        ' as the attribute asks.
                        w.Cells(w.CursorRow, w.CursorColumn) = If(AscW(ch) < 32, "?"c, ch)
                        w.CursorColumn += 1
                End Select
            Next
            Show("DisplayText """ & If(data, "").Replace(vbCr, "\r").Replace(vbLf, "\n") & """ " & attribute.ToString())
        End Sub

        Public Sub DisplayTextAt(ByVal row As Integer, ByVal column As Integer, ByVal data As String, ByVal attribute As DisplayTextMode)
            VerifyState(True, True)
            CursorRow = row
            CursorColumn = column
            DisplayText(data, attribute)
        End Sub

        Public Sub ClearText()
            VerifyState(True, True)
            arrWindows(intCurrent).Clear()
            Show("ClearText")
        End Sub

        Public Sub ScrollText(ByVal direction As DisplayScrollText, ByVal units As Integer)
            VerifyState(True, True)
            If units < 1 Then Throw Illegal("Invalid units: " & units)
            Dim w As DisplayWindow = arrWindows(intCurrent)
            Select Case direction
                Case DisplayScrollText.Up : w.Scroll(units, 0)
                Case DisplayScrollText.Down : w.Scroll(-units, 0)
                Case DisplayScrollText.Left : w.Scroll(0, units)
                Case DisplayScrollText.Right : w.Scroll(0, -units)
                Case Else
                    Throw Illegal("Invalid direction: " & CInt(direction))
            End Select
            Show("ScrollText " & direction.ToString() & " " & units)
        End Sub

        ' The character code at the cursor of the current window
        Public Function ReadCharacterAtCursor() As Integer
            VerifyState(True, True)
            If CapReadBack = DisplayReadBack.None Then Throw Illegal("The display cannot read back.")
            Dim w As DisplayWindow = arrWindows(intCurrent)
            Return AscW(w.Cells(w.CursorRow, Math.Min(w.CursorColumn, w.Columns - 1)))
        End Function

        Public Property CursorRow As Integer
            Get
                Return arrWindows(intCurrent).CursorRow
            End Get
            Set(ByVal value As Integer)
                If value < 0 Or value >= Rows Then Throw Illegal("Invalid CursorRow: " & value)
                arrWindows(intCurrent).CursorRow = value
            End Set
        End Property

        Public Property CursorColumn As Integer
            Get
                Return arrWindows(intCurrent).CursorColumn
            End Get
            Set(ByVal value As Integer)
                If value < 0 Or value >= Columns Then Throw Illegal("Invalid CursorColumn: " & value)
                arrWindows(intCurrent).CursorColumn = value
            End Set
        End Property

        Public Property CursorType As DisplayCursors
            Get
                Return cursorTypeNow
            End Get
            Set(ByVal value As DisplayCursors)
                If (value And Not CapCursorType) <> 0 Then Throw Illegal("Unsupported cursor type: " & CInt(value))
                cursorTypeNow = value
                WriteDevice("CursorType " & value.ToString())
            End Set
        End Property

        '===================== Descriptors =====================
        Public Sub SetDescriptor(ByVal descriptor As Integer, ByVal attribute As DisplaySetDescriptor)
            VerifyState(True, True)
            If Not CapDescriptors Then Throw Illegal("The display has no descriptors.")
            If descriptor < 0 Or descriptor >= DeviceDescriptors Then Throw Illegal("Invalid descriptor: " & descriptor)
            If attribute < DisplaySetDescriptor.Off Or attribute > DisplaySetDescriptor.Blink Then Throw Illegal("Invalid attribute: " & CInt(attribute))
            arrDescriptors(descriptor) = attribute
            WriteDescriptors()
        End Sub

        Public Sub ClearDescriptors()
            VerifyState(True, True)
            If Not CapDescriptors Then Throw Illegal("The display has no descriptors.")
            Array.Clear(arrDescriptors, 0, arrDescriptors.Length)
            WriteDescriptors()
        End Sub

        Private Sub WriteDescriptors()
            WriteDevice("DESCRIPTORS " & String.Join(" ", Array.ConvertAll(arrDescriptors, Function(d) d.ToString().ToUpper())))
        End Sub

        '===================== Glyphs and bitmaps =====================
        Public Sub DefineGlyph(ByVal glyphCode As Integer, ByVal glyph() As Byte)
            VerifyState(True, True)
            If Not CapCustomGlyph Then Throw Illegal("The display has no custom glyphs.")
            If glyph Is Nothing OrElse glyph.Length = 0 Then Throw Illegal("No glyph data.")
            Dim blnInList As Boolean = False
            For Each rngCodes As RangeOfCharacters In CustomGlyphList
                If glyphCode >= rngCodes.StartingCharacter And glyphCode <= rngCodes.EndingCharacter Then blnInList = True
            Next
            If Not blnInList Then Throw Illegal("The code is outside CustomGlyphList: " & Hex(glyphCode))
            ' The glyph is only kept and written to the device file; DisplayText never draws it.
            ' In UPOS, displaying a glyph code afterwards shows the defined dot pattern.
            dicGlyphs(glyphCode) = glyph
            WriteDevice("GLYPH " & Hex(glyphCode) & ": " & BitConverter.ToString(glyph))
        End Sub

        ' Stores bitmap 1 to 20
        Public Sub SetBitmap(ByVal bitmapNumber As Integer, ByVal fileName As String, ByVal width As Integer, _
                             ByVal alignmentX As Integer, ByVal alignmentY As Integer)
            VerifyState(True, True)
            If bitmapNumber < 1 Or bitmapNumber > 20 Then Throw Illegal("The bitmap number must be 1 to 20.")
            ' Only a text line describing the bitmap is kept. The ESC sequence that shows a stored
            ' bitmap in UPOS is turned into "?" and text by DisplayText here, so a stored bitmap
            ' never appears on the screen.
            dicBitmaps(bitmapNumber) = BitmapText(fileName, width, alignmentX, alignmentY)
            WriteDevice("SetBitmap " & bitmapNumber & ": " & dicBitmaps(bitmapNumber))
        End Sub

        Public Sub DisplayBitmap(ByVal fileName As String, ByVal width As Integer, ByVal alignmentX As Integer, ByVal alignmentY As Integer)
            VerifyState(True, True)
            WriteDevice("BITMAP " & BitmapText(fileName, width, alignmentX, alignmentY))
        End Sub

        ' width -11 as is; alignment -1 left/top, -2 centre, -3 right/bottom, else a position in dots
        Private Function BitmapText(ByVal fileName As String, ByVal width As Integer, ByVal alignmentX As Integer, ByVal alignmentY As Integer) As String
            If Not CapBitmap Then Throw Illegal("The display shows no bitmaps.")
            If width <> -11 And (width < 1 Or width > MaximumX) Then Throw Illegal("Invalid bitmap width: " & width)
            If alignmentX < -3 Or alignmentX > MaximumX Or alignmentY < -3 Or alignmentY > MaximumY Then Throw Illegal("Invalid bitmap alignment.")
            Return PosPrinter.BitmapSize(fileName) & If(width = -11, " as is", " width " & width) & " at " & alignmentX & "," & alignmentY
        End Function

        '===================== Other settings =====================
        Public Property CharacterSet As Integer
            Get
                Return intCharacterSet
            End Get
            Set(ByVal value As Integer)
                If Array.IndexOf(CharacterSetList, value) < 0 Then Throw Illegal("CharacterSet is not in CharacterSetList: " & value)
                intCharacterSet = value
            End Set
        End Property

        Public Property BlinkRate As Integer
            Get
                Return intBlinkRate
            End Get
            Set(ByVal value As Integer)
                If Not CapBlinkRate Or value < 1 Then Throw Illegal("Invalid BlinkRate: " & value)
                intBlinkRate = value
                WriteDevice("BlinkRate " & value)
            End Set
        End Property

        Public Property DeviceBrightness As Integer
            Get
                Return intBrightness
            End Get
            Set(ByVal value As Integer)
                If value < 0 Or value > 100 Then Throw Illegal("Invalid DeviceBrightness: " & value)
                ' without brightness control the display is on or off
                intBrightness = If(CapBrightness Or value = 0, value, 100)
                WriteDevice("DeviceBrightness " & intBrightness)
            End Set
        End Property

        Public Property InterCharacterWait As Integer
            Get
                Return intCharWait
            End Get
            Set(ByVal value As Integer)
                If Not CapICharWait Or value < 0 Then Throw Illegal("Invalid InterCharacterWait: " & value)
                ' Stored and written only. DisplayText puts all characters on the screen at once
                ' in this stub, unlike UPOS, where each character appears after this many
                ' milliseconds' wait.
                intCharWait = value
                WriteDevice("InterCharacterWait " & value)
            End Set
        End Property

        Public Property MarqueeType As DisplayMarqueeType
            Get
                Return marqueeTypeNow
            End Get
            Set(ByVal value As DisplayMarqueeType)
                Select Case value
                    Case DisplayMarqueeType.None, DisplayMarqueeType.Init
                    Case DisplayMarqueeType.Up, DisplayMarqueeType.Down
                        If Not CapVMarquee Then Throw Illegal("The display has no vertical marquee.")
                    Case DisplayMarqueeType.Left, DisplayMarqueeType.Right
                        If Not CapHMarquee Then Throw Illegal("The display has no horizontal marquee.")
                    Case Else
                        Throw Illegal("Invalid MarqueeType: " & CInt(value))
                End Select
                ' The type is recorded only and no marquee runs in this stub. Show copies just the
                ' top-left part of a window larger than its viewport. In UPOS, setting Up, Down,
                ' Left or Right scrolls the window's text through the viewport.
                marqueeTypeNow = value
                WriteDevice("MarqueeType " & value.ToString())
            End Set
        End Property

        Public Property MarqueeFormat As DisplayMarqueeFormat
            Get
                Return marqueeFormatNow
            End Get
            Set(ByVal value As DisplayMarqueeFormat)
                If value <> DisplayMarqueeFormat.Walk And value <> DisplayMarqueeFormat.Place Then Throw Illegal("Invalid MarqueeFormat: " & CInt(value))
                marqueeFormatNow = value
                WriteDevice("MarqueeFormat " & value.ToString())
            End Set
        End Property

        Public Property MarqueeUnitWait As Integer
            Get
                Return intUnitWait
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw Illegal("Invalid MarqueeUnitWait: " & value)
                intUnitWait = value
                WriteDevice("MarqueeUnitWait " & value)
            End Set
        End Property

        Public Property MarqueeRepeatWait As Integer
            Get
                Return intRepeatWait
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw Illegal("Invalid MarqueeRepeatWait: " & value)
                intRepeatWait = value
                WriteDevice("MarqueeRepeatWait " & value)
            End Set
        End Property

        Protected Overrides Sub OnClose()
            NewScreen()
        End Sub

        '===================== Screen =====================
        ' A blank screen of the current size with window 0 only and all descriptors off
        Private Sub NewScreen()
            ReDim arrWindows(DeviceWindows)
            arrWindows(0) = New DisplayWindow(0, 0, DeviceRows, DeviceColumns, DeviceRows, DeviceColumns)
            intCurrent = 0
            ReDim chrScreen(DeviceRows - 1, DeviceColumns - 1)
            ReDim arrDescriptors(Math.Max(DeviceDescriptors, 1) - 1)
            For r As Integer = 0 To DeviceRows - 1
                For c As Integer = 0 To DeviceColumns - 1
                    chrScreen(r, c) = " "c
                Next
            Next
        End Sub

        Private Sub NextRow(ByVal w As DisplayWindow)
            If w.CursorRow < w.Rows - 1 Then
                w.CursorRow += 1
            Else
                w.Scroll(1, 0)
            End If
        End Sub

        ' Copies the current window's viewport onto the screen and writes the screen's rows
        Private Sub Show(ByVal strWhat As String)
            Dim w As DisplayWindow = arrWindows(intCurrent)
            For r As Integer = 0 To w.VpHeight - 1
                For c As Integer = 0 To w.VpWidth - 1
                    chrScreen(w.VpRow + r, w.VpColumn + c) = w.Cells(r, c)
                Next
            Next
            Dim sb As New StringBuilder("[" & strWhat & "]" & vbCrLf)
            For r As Integer = 0 To chrScreen.GetLength(0) - 1
                sb.Append("|")
                For c As Integer = 0 To chrScreen.GetLength(1) - 1
                    sb.Append(chrScreen(r, c))
                Next
                sb.Append("|").Append(vbCrLf)
            Next
            WriteDevice(sb.ToString())
        End Sub

        Private Sub CheckWindow(ByVal intWindow As Integer)
            If intWindow < 0 OrElse intWindow > DeviceWindows OrElse arrWindows(intWindow) Is Nothing Then
                Throw Illegal("No such window: " & intWindow)
            End If
        End Sub

        Private Function CfgInt(ByVal strName As String, ByVal intDefault As Integer) As Integer
            Return CInt(ConfigProperty(strName, CStr(intDefault)))
        End Function

        Private Function CfgBool(ByVal strName As String, ByVal blnDefault As Boolean) As Boolean
            Return CBool(ConfigProperty(strName, CStr(blnDefault)))
        End Function

    End Class

End Namespace
