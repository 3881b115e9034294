''' <summary>
''' Sends form-encoded text by POST, or fetches a URL by GET, using a new WebClient for each call.
''' Replies are decoded as UTF-8 and the body is returned, and network failures surface as
''' WebException.
''' </summary>
Public Class Web

    Function PostDadosWeb(ByVal url As String, ByVal dados As String) As String
        Using cliente As New Net.WebClient
            cliente.Encoding = Text.Encoding.UTF8
            cliente.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Return cliente.UploadString(url, dados)
        End Using
    End Function

    Function RequestDadosWeb(ByVal url As String) As String
        Using cliente As New Net.WebClient
            cliente.Encoding = Text.Encoding.UTF8
            Return cliente.DownloadString(url)
        End Using
    End Function

End Class
