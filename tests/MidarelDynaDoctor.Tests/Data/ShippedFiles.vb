Imports System.IO
Imports Midarel.DynaDoctor.Common.Util

Namespace ShippedData
    ''' <summary>
    ''' Where the program's shipped settings and data files (012_MidarelDynaDoctor/data and src/App.config) are,
    ''' and how the program resolves a path named in them.
    ''' </summary>
    Friend Module ShippedFiles

        ''' <summary>The program's data folder, found from the test's output folder up to the repository.</summary>
        Friend ReadOnly Property Root As String
            Get
                Dim folder = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
                While folder IsNot Nothing AndAlso Not Directory.Exists(Path.Combine(folder.FullName, "012_MidarelDynaDoctor", "data"))
                    folder = folder.Parent
                End While
                Return Path.Combine(folder.FullName, "012_MidarelDynaDoctor", "data")
            End Get
        End Property

        ''' <summary>A path as the program's own folder holds it (relative names with "/").</summary>
        Friend Function PlainPath(relative As String) As String
            Return Path.Combine(Root, relative)
        End Function

        ''' <summary>A localized path: &lt;dir&gt;/en/&lt;file&gt;, as LocalizeUtil makes it for the language of Initial.xml.</summary>
        Friend Function LocalizedPath(relative As String) As String
            Preference.Language = "en"
            Return LocalizeUtil.ConvertToLocalizePath(PlainPath(relative))
        End Function

    End Module
End Namespace
