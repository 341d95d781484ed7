' Stand-in for the soft keyboard of the Windows CE device (Microsoft.WindowsCE.Forms.InputPanel).
' There is no such device here: it only keeps the Enabled state and raises EnabledChanged when it
' changes, as the device's panel does.
Public Class InputPanel
    Private _enabled As Boolean

    Public Event EnabledChanged As EventHandler

    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            If value <> _enabled Then
                _enabled = value
                RaiseEvent EnabledChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
End Class
