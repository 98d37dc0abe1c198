Option Strict Off
Option Explicit On

' The macro runner's rules.
Public Class MacroTests
    <Fact>
    Public Sub FileReadSkipsCommentsAndBlanksAndParsesPropertyAndMethodLines()
        Dim strFile As String = IO.Path.GetTempFileName()
        ' The comment and blank lines are skipped, leaving three steps. Mac_FileRead returns 2S,
        ' the index of the last step, since MacroData runs from 0 to 2.
        IO.File.WriteAllLines(strFile, {"# comment", "", "Printer.DeviceEnabled = True", "  Printer.PrintNormal(PTR_S_RECEIPT, Hello, World)  ", "Drawer.OpenDrawer()"})
        Try
            Assert.Equal(2S, SamplePro.Mac_FileRead(strFile))
            With SamplePro.MacroData(0)
                Assert.Equal("Printer", .ObjectType)
                Assert.Equal("DeviceEnabled", .ProcessName)
                ' A property line keeps the text after = as its first argument.
                Assert.Equal("True", .aData(0))
            End With
            With SamplePro.MacroData(1)
                Assert.Equal("PrintNormal", .ProcessName)
                ' Arguments are split at commas and trimmed, along with the whole line, and need
                ' no quotes. Unused slots stay Nothing.
                Assert.Equal({"PTR_S_RECEIPT", "Hello", "World"}, { .aData(0), .aData(1), .aData(2)})
                Assert.Null(.aData(3))
            End With
            Assert.Equal("OpenDrawer", SamplePro.MacroData(2).ProcessName)
            ' Empty parentheses give one empty argument rather than Nothing.
            Assert.Equal("", SamplePro.MacroData(2).aData(0))
            ' A line with more arguments than a step holds fails, and the file is read again after it.
            Dim strLong As String = IO.Path.GetTempFileName()
            ' 32 arguments are more than a step holds, so reading this file throws.
            IO.File.WriteAllText(strLong, "Printer.PrintNormal(" & String.Join(",", Enumerable.Repeat("1", 32)) & ")")
            Assert.ThrowsAny(Of Exception)(Function() SamplePro.Mac_FileRead(strLong))
            IO.File.Delete(strLong)
            ' After the failed read, the first file still reads as before and again returns 2S.
            Assert.Equal(2S, SamplePro.Mac_FileRead(strFile))
        Finally
            IO.File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub PrintDataKeepsQuotedBlanksAndAddsOneCharacterACode()
        ' The quoted part keeps its two leading blanks and the blank before the closing quote, and
        ' + Chr(66) adds the single character B, giving "  A B".
        Dim strExpression As String = """  A "" + Chr(66)"
        Assert.Equal("  A B", SamplePro.Mac_GetPrintData(strExpression, 932))
    End Sub
End Class
