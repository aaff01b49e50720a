Imports System.Runtime.Remoting
Imports EnvDTE

Partial Module EnvironmentEvents
    Sub Main()
        ' DTE gets its own proxy of the DTE2 interface before the properties below are filled.
        DTE = New HostObject(GetType(EnvDTE80.DTE2)).GetTransparentProxy()
        ' Assigning each module property a fresh proxy of its type runs the WithEvents setter,
        ' which subscribes the Handles methods below via the proxy's add_ call.
        For Each Field In GetType(EnvironmentEvents).GetProperties()
            Field.SetValue(Nothing, New HostObject(Field.PropertyType).GetTransparentProxy())
        Next
        Dim Item = New HostObject(GetType(ProjectItem)).GetTransparentProxy()
        CType(RemotingServices.GetRealProxy(SolutionItemsEvents), HostObject).Raise("ItemAdded", Item)
        ' The proxy is kept here so it can still be raised after the property is cleared.
        Dim Build As HostObject = RemotingServices.GetRealProxy(BuildEvents)
        Build.Raise("OnBuildBegin", vsBuildScope.vsBuildScopeSolution, vsBuildAction.vsBuildActionBuild)
        CType(RemotingServices.GetRealProxy(MiscFilesEvents), HostObject).Raise("ItemAdded", Item)
        ' Clearing the property removes OnBuildBegin's only handler, leaving Nothing stored, so
        ' the clean raise below prints nothing.
        BuildEvents = Nothing
        Build.Raise("OnBuildBegin", vsBuildScope.vsBuildScopeProject, vsBuildAction.vsBuildActionClean)
    End Sub

    Private Sub BuildEvents_OnBuildBegin(Scope As vsBuildScope, Action As vsBuildAction) Handles BuildEvents.OnBuildBegin
        Console.WriteLine("Build begins: {0} {1}", Scope, Action)
    End Sub

    Private Sub MiscFilesEvents_ItemAdded(Item As ProjectItem) Handles MiscFilesEvents.ItemAdded
        Console.WriteLine("Miscellaneous file added: {0}", TypeName(Item))
    End Sub
End Module
