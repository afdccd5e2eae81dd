' Stand-in for My.Computer.Network.DownloadFile: Mono 6.8's VB runtime throws a
' NullReferenceException inside it whenever showUI is True. Only the overload that 检查更新 calls
' is here; a WebClient does the download, without a progress window.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Network As New MyNetwork
    End Class

    Friend Class MyNetwork
        Public Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer, ByVal overwrite As Boolean)
            If Not overwrite AndAlso IO.File.Exists(destinationFileName) Then Throw New IO.IOException("The file '" & destinationFileName & "' already exists.")
            Using Client As New TimedWebClient With {.Timeout = connectionTimeout}
                If userName <> "" Then Client.Credentials = New Net.NetworkCredential(userName, password)
                Client.DownloadFile(address, destinationFileName)
            End Using
        End Sub

        Private Class TimedWebClient
            Inherits Net.WebClient
            Public Timeout As Integer
            Protected Overrides Function GetWebRequest(ByVal address As Uri) As Net.WebRequest
                Dim Request As Net.WebRequest = MyBase.GetWebRequest(address)
                Request.Timeout = Timeout
                Return Request
            End Function
        End Class
    End Class

End Namespace
