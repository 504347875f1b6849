' Stand-in for the mshtml interfaces that the add-in names (types only: Mono's
' HtmlDocument.DomDocument throws, so nothing ever hands out an instance of them).
Namespace mshtml
    Public Interface IHTMLDocument2
        ReadOnly Property selection As IHTMLSelectionObject
    End Interface

    Public Interface IHTMLSelectionObject
        Function createRange() As Object
    End Interface

    Public Interface IHTMLTxtRange
        ReadOnly Property htmlText As String
        Property text As String
        Function findText(s As String, Optional count As Integer = 1073741823, Optional Flags As Integer = 0) As Boolean
        Sub [select]()
        Sub pasteHTML(html As String)
    End Interface
End Namespace
