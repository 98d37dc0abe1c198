' Plain carriers: each constructor stores its arguments and the read-only properties hand them
' back unchanged, with DeviceErrorEventArgs.ErrorResponse the only value a handler can write back
' before the raiser reads it.
Option Strict Off
Option Explicit On
' Stand-in for POS for .NET (Microsoft.PointOfService): the exception, the event argument
' types, Statistic and the line display's list entries (RangeOfCharacters, DisplayScreenMode).

Namespace Microsoft.PointOfService

    Public Class PosControlException
        Inherits Exception

        Private codeNow As ErrorCode
        Private intExtendedNow As Integer

        Public Sub New(ByVal strMessage As String, ByVal code As ErrorCode)
            Me.New(strMessage, code, 0)
        End Sub

        Public Sub New(ByVal strMessage As String, ByVal code As ErrorCode, ByVal intExtended As Integer)
            MyBase.New(strMessage)
            codeNow = code
            intExtendedNow = intExtended
        End Sub

        Public ReadOnly Property ErrorCode() As ErrorCode
            Get
                Return codeNow
            End Get
        End Property

        Public ReadOnly Property ErrorCodeExtended() As Integer
            Get
                Return intExtendedNow
            End Get
        End Property
    End Class

    Public Class StatusUpdateEventArgs
        Inherits EventArgs

        Private intStatusNow As Integer

        Public Sub New(ByVal intStatus As Integer)
            intStatusNow = intStatus
        End Sub

        Public ReadOnly Property Status() As Integer
            Get
                Return intStatusNow
            End Get
        End Property
    End Class

    Public Class DeviceErrorEventArgs
        Inherits EventArgs

        Private codeNow As ErrorCode
        Private intExtendedNow As Integer
        Private locusNow As ErrorLocus
        Private responseNow As ErrorResponse

        Public Sub New(ByVal code As ErrorCode, ByVal intExtended As Integer, ByVal locus As ErrorLocus, ByVal response As ErrorResponse)
            codeNow = code
            intExtendedNow = intExtended
            locusNow = locus
            responseNow = response
        End Sub

        Public ReadOnly Property ErrorCode() As ErrorCode
            Get
                Return codeNow
            End Get
        End Property

        Public ReadOnly Property ErrorCodeExtended() As Integer
            Get
                Return intExtendedNow
            End Get
        End Property

        Public ReadOnly Property ErrorLocus() As ErrorLocus
            Get
                Return locusNow
            End Get
        End Property

        ' The handler may change the response (Retry / Clear)
        Public Property ErrorResponse() As ErrorResponse
            Get
                Return responseNow
            End Get
            Set(ByVal value As ErrorResponse)
                responseNow = value
            End Set
        End Property
    End Class

    Public Class OutputCompleteEventArgs
        Inherits EventArgs

        Private intOutputIdNow As Integer

        Public Sub New(ByVal intOutputId As Integer)
            intOutputIdNow = intOutputId
        End Sub

        Public ReadOnly Property OutputId() As Integer
            Get
                Return intOutputIdNow
            End Get
        End Property
    End Class

    ' One statistic for UpdateStatistics: name and new value
    Public Class Statistic
        Private strNameNow As String
        Private objValueNow As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            strNameNow = name
            objValueNow = value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return strNameNow
            End Get
        End Property

        Public ReadOnly Property Value() As Object
            Get
                Return objValueNow
            End Get
        End Property
    End Class

    ' One range of character codes in LineDisplay.CustomGlyphList
    Public Structure RangeOfCharacters
        Public ReadOnly Property StartingCharacter As Integer
        Public ReadOnly Property EndingCharacter As Integer

        Public Sub New(ByVal intStart As Integer, ByVal intEnd As Integer)
            StartingCharacter = intStart
            EndingCharacter = intEnd
        End Sub
    End Structure

    ' One entry of LineDisplay.ScreenModeList: its rows and columns
    Public Class DisplayScreenMode
        Public ReadOnly Property Rows As Integer
        Public ReadOnly Property Columns As Integer

        Public Sub New(ByVal intRows As Integer, ByVal intColumns As Integer)
            Rows = intRows
            Columns = intColumns
        End Sub
    End Class

End Namespace
