' The host's part, as CATIA plays it: a window that fits and holds the TALNORA control.
Public Class HostForm
    Inherits Form

    Public Sub New()
        Text = "TALNORA"
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Controls.Add(New TALNORA.Application())
    End Sub

    <STAThread>
    Shared Sub Main()
        System.Windows.Forms.Application.Run(New HostForm())
    End Sub
End Class
