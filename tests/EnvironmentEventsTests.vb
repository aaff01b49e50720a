Imports System.IO
Imports System.Runtime.Remoting.Contexts
Imports Xunit

Public Class EnvironmentEventsTests
    <Fact>
    Public Sub HandlersRunOnlyForTheFieldTheyNameWhileItIsSet()
        Dim Output As New StringWriter
        Console.SetOut(Output)
        EnvironmentEvents.Main()
        ' Only two lines are expected, because the SolutionItemsEvents raise and the raise after
        ' BuildEvents is cleared write nothing.
        Assert.Equal("Build begins: vsBuildScopeSolution vsBuildActionBuild" & vbLf & "Miscellaneous file added: ProjectItem" & vbLf, Output.ToString())
    End Sub

    <Fact>
    Public Sub EventFieldsBelongToTheirContextAndDTEToAll()
        DTE = New HostObject(GetType(EnvDTE80.DTE2)).GetTransparentProxy()
        Dim Mine = New HostObject(GetType(EnvDTE.BuildEvents)).GetTransparentProxy()
        BuildEvents = Mine
        ' The Synchronization attribute places OtherContext in a new context, so its calls run
        ' there.
        Dim Other As New OtherContext
        Assert.True(Other.SeesOnlyDTE())
        ' The assignment made in the other context must leave this context's BuildEvents
        ' unchanged.
        Assert.Same(Mine, BuildEvents)
    End Sub
End Class

<Synchronization>
Public Class OtherContext
    Inherits ContextBoundObject

    Public Function SeesOnlyDTE() As Boolean
        ' The result is taken before the assignment below, so it reflects that context's state on
        ' entry.
        SeesOnlyDTE = BuildEvents Is Nothing AndAlso DTE IsNot Nothing
        BuildEvents = New HostObject(GetType(EnvDTE.BuildEvents)).GetTransparentProxy()
    End Function
End Class
