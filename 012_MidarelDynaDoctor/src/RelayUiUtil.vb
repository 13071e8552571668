' Offers a shared entry point that runs an update by delegating directly to WebActivatorUtils.
Imports Midarel.DynaDoctor.Utils

Public Class RelayUiUtil

    Public Shared Sub ExecuteUpdate()
        WebActivatorUtils.ExecuteUpdate()
    End Sub

End Class
