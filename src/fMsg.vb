Option Strict Off
Option Explicit On
''' <summary>
''' Progress dialog of printing: ShowProgressForm sets the bar and the two captions, and Cancel
''' stops the print through CancelPrint. It has no close box, so it is hidden, never closed.
''' </summary>
Friend Class fMsg
    Inherits System.Windows.Forms.Form

    Private Sub fMsg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        LoadResStrings(Me)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        OposModule.CancelPrint()
    End Sub
End Class
