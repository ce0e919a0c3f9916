' Stand-in for MSXML2.DOMDocument, the COM XML document that Utilitys declares and never uses.
Namespace MSXML2

    Public Class DOMDocument
    End Class

End Namespace
