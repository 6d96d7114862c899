''' <summary>The request signature and the plain HTTP GET that every server call goes through.</summary>
Public Class md
    ''' <summary>MD5 of the UTF-8 text as 32 lowercase hex digits; the server checks mc with it.</summary>
    Public Function mdCode(ByVal s As String) As String
        Using hash = Security.Cryptography.MD5.Create()
            Return String.Concat(hash.ComputeHash(Text.Encoding.UTF8.GetBytes(s)).Select(Function(b) b.ToString("x2")))
        End Using
    End Function

    ''' <summary>The body of a GET as UTF-8 text, or "HttpFalse" on any failure.</summary>
    Public Shared Function GetHttpInfo(ByVal url As String) As String
        Try
            Using client As New Net.WebClient
                client.Encoding = Text.Encoding.UTF8
                Return client.DownloadString(url)
            End Using
        Catch ex As Exception
            Return "HttpFalse"
        End Try
    End Function
End Class
