' Stand-in for the maker's meeting server, which cannot be had: a SignalR 2 hub "vHub", self-hosted
' with OWIN on the address FormMain's ServerUrl setting names (default http://localhost:8089/).
' It does the real work for the calls the client makes, and nothing else.
Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Threading.Tasks
Imports Microsoft.AspNet.SignalR
Imports Microsoft.AspNet.SignalR.Hubs
Imports Microsoft.Owin.Hosting
Imports Owin

Public Class Startup
    Public Sub Configuration(app As IAppBuilder)
        app.MapSignalR()
    End Sub
End Class

<HubName("vHub")>
Public Class VHub
    Inherits Hub

    ' connection id -> (user name, group)
    Private Shared ReadOnly members As New ConcurrentDictionary(Of String, Tuple(Of String, String))

    Private Shared Function Names(group As String) As String()
        Return members.Values.Where(Function(m) m.Item2 = group).Select(Function(m) m.Item1).ToArray()
    End Function

    Private Function Group(name As String) As IClientProxy
        Return DirectCast(Clients.Group(name), IClientProxy)
    End Function

    Private Function Caller() As IClientProxy
        Return DirectCast(Clients.Caller, IClientProxy)
    End Function

    ' The recognition page's connection: a name with no group.
    Public Sub Join(name As String)
        members(Context.ConnectionId) = Tuple.Create(name, "")
    End Sub

    Public Function ReUserSet(uname As String, grname As String) As Task
        members(Context.ConnectionId) = Tuple.Create(uname, grname)
        Return Groups.Add(Context.ConnectionId, grname)
    End Function

    ' Relays the line to every connection in the group, the sender too.
    Public Function Send(grname As String, message As String) As Task
        Return Group(grname).Invoke("Receive", grname, message)
    End Function

    Public Function CheckMe(uname As String, grname As String) As Task
        Return Caller().Invoke("CheckMe", Names(grname).Contains(uname))
    End Function

    Public Function AllUsersName(grname As String) As Task
        Return Group(grname).Invoke("AllUsersName", New Object() {Names(grname)})
    End Function

    Public Function GroupCount(grname As String) As Task
        Return Caller().Invoke("GroupCount", Names(grname).Length)
    End Function

    Public Function Leave(grname As String) As Task
        Dim removed As Tuple(Of String, String) = Nothing
        members.TryRemove(Context.ConnectionId, removed)
        Groups.Remove(Context.ConnectionId, grname).Wait()
        Return AllUsersName(grname)
    End Function

    Public Overrides Function OnDisconnected(stopCalled As Boolean) As Task
        Dim removed As Tuple(Of String, String) = Nothing
        If members.TryRemove(Context.ConnectionId, removed) AndAlso removed.Item2 <> "" Then
            AllUsersName(removed.Item2).Wait()
        End If
        Return MyBase.OnDisconnected(stopCalled)
    End Function

End Class

Public Module Program

    Public Function Start(url As String) As IDisposable
        Return WebApp.Start(Of Startup)(url)
    End Function

    Sub Main(args As String())
        Dim url As String = If(args.Length > 0, args(0), "http://localhost:8089/")
        Using Start(url)
            Console.WriteLine("vHub: " & url)
            Thread.Sleep(Timeout.Infinite)
        End Using
    End Sub

End Module
