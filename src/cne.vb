''' <summary>This computer's identity, sent with each request, and the count of server answers taken.</summary>
Module cne
    Public cpuid As String = New md().mdCode(Environment.MachineName)
    Public answers As Integer

    Public Sub AddI()
        answers += 1
    End Sub
End Module
