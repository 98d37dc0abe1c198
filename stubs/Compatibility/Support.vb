' Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 compatibility library), which is not
' available on this machine. Only the members SamplePro calls are here.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        ' Twips per pixel at the screen's resolution (1440 twips to the inch).
        Private Function TwipsPerPixel(ByVal blnX As Boolean) As Single
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return 1440.0F / If(blnX, g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixel(True)
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixel(False)
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixel(True)
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixel(False)
        End Function

        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            Dim style As FontStyle = CurrentFont.Style
            If Bold Then style = style Or FontStyle.Bold Else style = style And Not FontStyle.Bold
            Return New Font(CurrentFont, style)
        End Function

        Public Function FontChangeName(ByVal CurrentFont As Font, ByVal Name As String) As Font
            Return New Font(Name, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit)
        End Function

        ' Text of a list item as the list box shows it.
        Public Function GetItemString(ByVal LB As ListBox, ByVal Index As Integer) As String
            Return LB.GetItemText(LB.Items(Index))
        End Function
    End Module

    ' A string that always holds exactly its declared number of characters.
    Public Class FixedLengthString
        Private m_strValue As String
        Private ReadOnly m_intLength As Integer

        Public Sub New(ByVal MaxChars As Integer)
            m_intLength = MaxChars
            Value = ""
        End Sub

        Public Property Value() As String
            Get
                Return m_strValue
            End Get
            Set(ByVal strValue As String)
                m_strValue = Left(If(strValue, "") & Space(m_intLength), m_intLength)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_strValue
        End Function
    End Class

    ' Control array of combo boxes: each combo box is filed under its index, as the forms' designers
    ' set it with SetIndex.
    Public Class ComboBoxArray
        Inherits System.ComponentModel.Component

        Private ReadOnly m_dicItems As New System.Collections.Generic.Dictionary(Of Short, ComboBox)

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            Container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As ComboBox
            Get
                Return m_dicItems(Index)
            End Get
        End Property

        Public Sub SetIndex(ByVal o As ComboBox, ByVal Index As Short)
            m_dicItems(Index) = o
        End Sub

        Public Function GetIndex(ByVal o As ComboBox) As Short
            For Each pair As System.Collections.Generic.KeyValuePair(Of Short, ComboBox) In m_dicItems
                If pair.Value Is o Then Return pair.Key
            Next
            Return -1
        End Function
    End Class

End Namespace
