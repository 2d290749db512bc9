Imports System.Windows.Forms

Namespace Mono.WebKit

    ''' <summary>
    ''' Stand-in for the engine behind Mono's WebBrowser control, which Debian's Mono lacks: with
    ''' MONO_BROWSER_ENGINE=webkit, Mono.WebBrowser.Manager creates this class of the assembly
    ''' mono-webkit and uses it as its IWebBrowser, which an Engine answers through a Forwarder.
    ''' </summary>
    <Engine>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    ''' <summary>
    ''' The engine: it fetches each address with WebClient (so http_proxy applies), keeps the page's
    ''' HTML, its address and a history for back and forward, and raises the load events later,
    ''' from the message loop, as a browser does. It draws nothing.
    ''' </summary>
    Public Class Engine

        Private handle As IntPtr
        Private page As New Page("about:blank", String.Empty)
        Private ReadOnly history As New List(Of String)
        Private position As Integer = -1

        Public Event LoadStarted As LoadStartedEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler

        ''' <summary>The control that this engine serves.</summary>
        Private ReadOnly Property Owner As Windows.Forms.WebBrowser
            Get
                Return CType(Control.FromHandle(handle), Windows.Forms.WebBrowser)
            End Get
        End Property

        Public Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean
            Me.handle = handle
            ' Mono's control answers DocumentTitle only once its Document has been read: read it
            ' before the program's own DocumentCompleted handlers run.
            AddHandler Owner.DocumentCompleted, Sub(sender, e)
                                                    Dim document As HtmlDocument = Owner.Document
                                                End Sub
            Return True
        End Function

        Public ReadOnly Property Document As IDocument
            Get
                Return Forwarder.As(Of IDocument)(page)
            End Get
        End Property

        Public ReadOnly Property Navigation As INavigation
            Get
                Return Forwarder.As(Of INavigation)(Me)
            End Get
        End Property

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return position > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return position < history.Count - 1
            End Get
        End Property

        Public Sub Go(ByVal url As String)
            history.RemoveRange(position + 1, history.Count - position - 1)
            history.Add(url)
            Visit(position + 1)
        End Sub

        Public Function Back() As Boolean
            If Not CanGoBack Then Return False
            Visit(position - 1)
            Return True
        End Function

        Public Function Forward() As Boolean
            If Not CanGoForward Then Return False
            Visit(position + 1)
            Return True
        End Function

        ''' <summary>
        ''' The control asks for this on every Refresh, even when its form is only disabled: with
        ''' ReloadOption.None (refresh if expired) a page here never expires.
        ''' </summary>
        Public Sub Reload(ByVal [option] As ReloadOption)
            If [option] <> ReloadOption.None And position >= 0 Then Visit(position)
        End Sub

        ''' <summary>Moves to a place in the history; the page loads later, from the message loop.</summary>
        Private Sub Visit(ByVal index As Integer)
            Dim couldGoBack As Boolean = CanGoBack
            Dim couldGoForward As Boolean = CanGoForward
            position = index
            Dim url As String = history(index)
            Owner.BeginInvoke(New MethodInvoker(Sub() Fetch(url, couldGoBack, couldGoForward)))
        End Sub

        Private Sub Fetch(ByVal url As String, ByVal couldGoBack As Boolean, ByVal couldGoForward As Boolean)
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, String.Empty))
            Dim html As String
            Try
                Using client As New Net.WebClient()
                    client.Encoding = Text.Encoding.UTF8
                    html = client.DownloadString(url)
                End Using
            Catch ex As System.Exception
                html = "<html><head><title>Problem loading page</title></head><body><p>" & Net.WebUtility.HtmlEncode(url) & "</p><p>" & Net.WebUtility.HtmlEncode(ex.Message) & "</p></body></html>"
            End Try
            page = New Page(url, html)
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(url))
            ' Mono's control never raises these itself: have it raise them when they change.
            If couldGoBack <> CanGoBack Then RaiseOnOwner("OnCanGoBackChanged")
            If couldGoForward <> CanGoForward Then RaiseOnOwner("OnCanGoForwardChanged")
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
        End Sub

        Private Sub RaiseOnOwner(ByVal onEvent As String)
            GetType(Windows.Forms.WebBrowser).GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Owner, {EventArgs.Empty})
        End Sub

        Public Sub [Stop]()
        End Sub

        Public Sub Resize(ByVal width As Integer, ByVal height As Integer)
        End Sub

        Public Sub Activate()
        End Sub

        Public Sub Deactivate()
        End Sub

        Public Sub FocusOut()
        End Sub

        Public Sub Shutdown()
        End Sub

    End Class

End Namespace
