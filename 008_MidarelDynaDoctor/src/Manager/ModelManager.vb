' Loads the model definition from an XML file and answers questions about the outdoor model that
' matches a system type. Every query goes through GetOutdoorModel, which calls Read() and so
' deserializes the file at the default localized path again. Repeated calls therefore each read
' from disk, and they see any change made to the file between calls. When no outdoor model
' matches, the queries fall back to 0, False or -1, except GetOutdoorSingleGroupNo, which throws.
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.Serialization

Namespace Manager

    Public Class ModelManager
        Public Function Read() As Model
            Return Read(GetDefaultPath())
        End Function

        Public Function Read(filePath As String) As Model
            Return (New XmlFileSerializer(Of Model)).Deserialize(filePath)
        End Function

        Public Function GetOutdoorGroupCount(systemType As Integer) As Integer
            Dim model = GetOutdoorModel(systemType)
            If model Is Nothing Then Return 0 Else Return model.Groups.Count
        End Function

        Public Function GetOutdoorSingleGroupNo(systemType As Integer) As Integer
            Dim model = GetOutdoorModel(systemType)
            If model Is Nothing Then Throw New ArgumentException(String.Format("モデルが存在しません。{0}:{1}", "systemType", systemType))
            ' Single throws unless the model has exactly one group, so this suits only models with
            ' one group.
            Return model.Groups.Single.No
        End Function

        ''' <summary>
        ''' True only when the group numbered selectNo lists searchNo among its compatible numbers.
        ''' A group does not count as compatible with itself unless its list holds its own number.
        ''' </summary>
        Public Function HasSelectGroupCompatibility(systemType As Integer,
                             selectNo As Integer, searchNo As Integer) As Boolean
            Dim model = GetOutdoorModel(systemType)
            If model Is Nothing Then Return False

            Return model.Groups.Any(Function(g)
                                        Return _
                                            g.No = selectNo AndAlso
                                            g.CompatibilityNo.Any(Function(n) n = searchNo)
                                    End Function)
        End Function

        ''' <summary>
        ''' Resolves searchNo to a group number: first an exact group match, then the first group
        ''' whose compatibility list holds searchNo. For example, with groups {No=1, compat [3]} and
        ''' {No=2, compat [3]}, searchNo 2 gives 2, searchNo 3 gives 1 (list order decides), and
        ''' searchNo 5 gives -1 and False.
        ''' </summary>
        Public Function TryGetOutdoorGroup(systemType As Integer,
                                           searchNo As Integer,
                                           ByRef matchNo As Integer) As Boolean
            Dim model = GetOutdoorModel(systemType)
            If model Is Nothing Then
                matchNo = -1
                Return False
            End If

            If model.Groups.Any(Function(g) g.No = searchNo) Then
                matchNo = searchNo
                Return True
            End If

            matchNo = model.Groups.FirstOrDefault(Function(g) g.CompatibilityNo.Any(Function(n) n = searchNo)) _
                .GetOrElse(Function(x) x.No, -1)
            ' -1 marks that no group was found, so success is judged by matchNo being above it.
            Return matchNo > -1
        End Function

        Private Function GetDefaultPath() As String
            Return Common.Util.LocalizeUtil.GetLocalizedPath("Model")
        End Function

        Private Function GetOutdoorModel(systemType As Integer) As OutdoorModel
            Dim model = Read()
            If model Is Nothing Then Return Nothing
            Return model.OutdoorModels.FirstOrDefault(Function(m) m.SystemType = systemType)
        End Function

    End Class

End Namespace
