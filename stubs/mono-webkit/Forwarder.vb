Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies

Namespace Mono.WebKit

    ''' <summary>
    ''' Hands each call on one of Mono.WebBrowser's interfaces to the member of the same name and
    ''' signature of a plain object. Visual Basic cannot implement IWebBrowser itself (its
    ''' CreateNewWindow event returns a value), and the engine answers only what the control calls:
    ''' subscriptions to events it never raises are taken and dropped, any other member it lacks
    ''' throws NotSupportedException.
    ''' </summary>
    Public Class Forwarder
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Private ReadOnly target As Object

        Public Sub New(ByVal proxied As Type, ByVal target As Object)
            MyBase.New(proxied)
            Me.target = target
        End Sub

        ''' <summary>The object seen through interface T.</summary>
        Public Shared Function [As](Of T)(ByVal target As Object) As T
            Return CType(New Forwarder(GetType(T), target).GetTransparentProxy(), T)
        End Function

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            ' The construction of the engine itself: the object is the target, nothing to run.
            If TypeOf msg Is IConstructionCallMessage Then Return New Constructed()
            Dim make As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim member As Reflection.MethodInfo = target.GetType().GetMethod(make.MethodName, CType(make.MethodSignature, Type()))
            If member IsNot Nothing Then
                Try
                    Return New ReturnMessage(member.Invoke(target, make.Args), Nothing, 0, make.LogicalCallContext, make)
                Catch ex As Reflection.TargetInvocationException
                    Return New ReturnMessage(ex.InnerException, make)
                End Try
            End If
            If make.MethodName.StartsWith("add_") Or make.MethodName.StartsWith("remove_") Then
                Return New ReturnMessage(Nothing, Nothing, 0, make.LogicalCallContext, make)
            End If
            Return New ReturnMessage(New NotSupportedException(make.MethodName), make)
        End Function

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

        ''' <summary>The engine's class passes for IWebBrowser, which its target answers.</summary>
        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType.IsInterface
        End Function

    End Class

    ''' <summary>Makes "New WebBrowser" give a Forwarder to an Engine.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class EngineAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return CType(New Forwarder(serverType, New Engine()).GetTransparentProxy(), MarshalByRefObject)
        End Function

    End Class

    ''' <summary>The answer to the construction of a forwarded object: nothing to report.</summary>
    Public Class Constructed
        Implements IConstructionReturnMessage

        Public ReadOnly Property Properties As IDictionary Implements IMessage.Properties
        Public ReadOnly Property Uri As String Implements IMethodMessage.Uri
        Public ReadOnly Property MethodName As String Implements IMethodMessage.MethodName
        Public ReadOnly Property TypeName As String Implements IMethodMessage.TypeName
        Public ReadOnly Property MethodSignature As Object Implements IMethodMessage.MethodSignature
        Public ReadOnly Property ArgCount As Integer Implements IMethodMessage.ArgCount
        Public ReadOnly Property Args As Object() Implements IMethodMessage.Args
        Public ReadOnly Property HasVarArgs As Boolean Implements IMethodMessage.HasVarArgs
        Public ReadOnly Property LogicalCallContext As LogicalCallContext Implements IMethodMessage.LogicalCallContext
        Public ReadOnly Property MethodBase As Reflection.MethodBase Implements IMethodMessage.MethodBase
        Public ReadOnly Property OutArgCount As Integer Implements IMethodReturnMessage.OutArgCount
        Public ReadOnly Property OutArgs As Object() Implements IMethodReturnMessage.OutArgs
        Public ReadOnly Property Exception As System.Exception Implements IMethodReturnMessage.Exception
        Public ReadOnly Property ReturnValue As Object Implements IMethodReturnMessage.ReturnValue

        Public Function GetArgName(ByVal index As Integer) As String Implements IMethodMessage.GetArgName
            Return Nothing
        End Function

        Public Function GetArg(ByVal argNum As Integer) As Object Implements IMethodMessage.GetArg
            Return Nothing
        End Function

        Public Function GetOutArgName(ByVal index As Integer) As String Implements IMethodReturnMessage.GetOutArgName
            Return Nothing
        End Function

        Public Function GetOutArg(ByVal argNum As Integer) As Object Implements IMethodReturnMessage.GetOutArg
            Return Nothing
        End Function

    End Class

End Namespace
