' Stand-in for the Server component of the Dart.Sockets library, which no package registry serves.
' It holds only what WelnoZa's Main calls: Listen on a TCP port, Abort, and a Connection event for
' each client that connects (raised on the thread that called Listen when that thread has a
' synchronization context, such as a form's).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class ConnectionEventArgs
    Inherits EventArgs
    Public ReadOnly RemoteEndPoint As IPEndPoint
    Public Sub New(ByVal remote As IPEndPoint)
        RemoteEndPoint = remote
    End Sub
End Class

Public Class Server
    Inherits System.ComponentModel.Component

    Public Event Connection(ByVal sender As Object, ByVal e As ConnectionEventArgs)
    Private Listener As TcpListener
    Private Context As SynchronizationContext

    Public Sub Listen(ByVal port As Integer)
        Abort()
        Context = SynchronizationContext.Current
        Listener = New TcpListener(IPAddress.Any, port)
        Listener.Start()
        Listener.BeginAcceptTcpClient(AddressOf Accepted, Listener)
    End Sub

    Public Sub Abort()
        If Listener IsNot Nothing Then Listener.Stop()
        Listener = Nothing
    End Sub

    Private Sub Accepted(ByVal ar As IAsyncResult)
        Dim l As TcpListener = ar.AsyncState
        Dim client As TcpClient
        Try
            client = l.EndAcceptTcpClient(ar)
            l.BeginAcceptTcpClient(AddressOf Accepted, l)
        Catch ex As Exception
            Exit Sub ' stopped by Abort
        End Try
        Dim args As New ConnectionEventArgs(CType(client.Client.RemoteEndPoint, IPEndPoint))
        client.Close()
        If Context Is Nothing Then
            RaiseEvent Connection(Me, args)
        Else
            Context.Post(Sub() RaiseEvent Connection(Me, args), Nothing)
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Abort()
        MyBase.Dispose(disposing)
    End Sub
End Class
