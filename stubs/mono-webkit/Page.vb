Imports System.Text.RegularExpressions

Namespace Mono.WebKit

    ''' <summary>
    ''' A loaded page: its address and HTML, seen by the control as IDocument (Url, Title,
    ''' DocumentElement) and as its root IElement (OuterHTML, which is the control's DocumentText).
    ''' Nothing is parsed beyond the title.
    ''' </summary>
    Public Class Page

        Public Sub New(ByVal url As String, ByVal html As String)
            Me.Url = url
            OuterHTML = html
        End Sub

        Public ReadOnly Property Url As String
        Public Property OuterHTML As String

        Public ReadOnly Property Title As String
            Get
                Dim found As Match = Regex.Match(OuterHTML, "<title>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Return If(found.Success, Net.WebUtility.HtmlDecode(found.Groups(1).Value.Trim()), String.Empty)
            End Get
        End Property

        Public ReadOnly Property DocumentElement As IElement
            Get
                Return Forwarder.As(Of IElement)(Me)
            End Get
        End Property

    End Class

End Namespace
