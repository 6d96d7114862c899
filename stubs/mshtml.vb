' Stand-in for the mshtml COM interop type HTMLDocument (the MSHTML COM library is Windows-only and
' can't be had here): the type alone, so a field of it can be declared. No COM here.
Namespace mshtml

    Public Class HTMLDocument
    End Class

End Namespace
