' Stand-in for the Visual Basic runtime's My.Computer.Network.UploadFile: under Mono its progress dialog
' (showUI True) throws a NullReferenceException. The program's own calls reach this one, which uploads
' through the runtime without that dialog.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Network As New RedSinDialogo
    End Class

    Friend Class RedSinDialogo
        Inherits Microsoft.VisualBasic.Devices.Network

        Public Shadows Sub UploadFile(ByVal sourceFileName As String, ByVal address As String, ByVal userName As String, ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer)
            MyBase.UploadFile(sourceFileName, address, userName, password, False, connectionTimeout)
        End Sub
    End Class

End Namespace
