Imports System.Web
Imports System.Web.UI
Imports System.Text.RegularExpressions

Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The page class reads its static markup and client script from the string resource that the
    ''' ASP.NET compiler would have embedded, by offset. Mono does not serve that resource, so these
    ''' members take over: they serve each piece from Casualty/CAReVisit.view.html, where every piece
    ''' follows a marker line that holds the offset, and ends before the next marker line.
    ''' </summary>
    Private Shared _viewPieces As Dictionary(Of Integer, String)

    Private Shared Function ViewPieces() As Dictionary(Of Integer, String)
        If _viewPieces Is Nothing Then
            Dim pieces As New Dictionary(Of Integer, String)
            Dim text As String = IO.File.ReadAllText(IO.Path.Combine(HttpRuntime.AppDomainAppPath, "Casualty", "CAReVisit.view.html"))
            ' Split gives the text before the first marker, then each offset followed by its piece.
            Dim parts As String() = Regex.Split(text, "^<!--@(\d+)-->\r?\n", RegexOptions.Multiline)
            For i As Integer = 1 To parts.Length - 2 Step 2
                ' The line break before the next marker belongs to the marker, not to the piece.
                pieces(CInt(parts(i))) = Regex.Replace(parts(i + 1), "\r?\n\z", "")
            Next
            _viewPieces = pieces
        End If
        Return _viewPieces
    End Function

    Protected Shadows Function ReadStringResource() As Object
        Return ViewPieces()
    End Function

    Protected Shadows Function CreateResourceBasedLiteralControl(ByVal offset As Integer, ByVal size As Integer, ByVal fAsciiOnly As Boolean) As LiteralControl
        Return New LiteralControl(ViewPieces()(offset))
    End Function

    Protected Shadows Sub WriteUTF8ResourceString(ByVal output As HtmlTextWriter, ByVal offset As Integer, ByVal size As Integer, ByVal fAsciiOnly As Boolean)
        output.Write(ViewPieces()(offset))
    End Sub

End Class
