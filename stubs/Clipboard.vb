' Stand-in for the Windows Forms clipboard as the program calls it, for Mono's X11 driver. That driver keeps the
' clearing of the clipboard back until its next exchange with the X server, so a helper that fills the clipboard
' right after (ODBCs.exe) would be wiped: asking the clipboard once sends the clearing at once.
Friend Class Clipboard

    Public Shared Sub Clear()
        System.Windows.Forms.Clipboard.Clear()
        System.Windows.Forms.Clipboard.ContainsText()
    End Sub

    Public Shared Function GetText() As String
        Return System.Windows.Forms.Clipboard.GetText()
    End Function

End Class
