' Supplies operating system information for IOpenAppUtil by passing the call straight to
' WebActivatorUtils.
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Utils

Public Class OpenAppUtil
    Implements IOpenAppUtil

    ''' <summary>
    ''' Private, so callers reach it only through an IOpenAppUtil reference.
    ''' </summary>
    Private Function GetOsInformations() As String Implements IOpenAppUtil.GetOsInformations
        Return WebActivatorUtils.GetOsInformations()
    End Function

End Class
