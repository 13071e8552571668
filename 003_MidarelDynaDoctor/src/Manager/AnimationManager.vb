' Loads animation definitions from a localized XML file and picks the motion sequence to play for
' a given text value. Load must run before any lookup, and it sorts the collection after
' deserializing. GetMotionCollection walks an animation's triggers in order and returns the
' motions of the first trigger whose comparison matches the value. When no trigger matches, it
' falls back to a trigger named "Else".
Imports System.Text.RegularExpressions
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class AnimationManager

        Private _path As String

        Private _collection As AnimationCollection

        Public Sub New()
            _path = LocalizeUtil.GetLocalizedPath("Animation")
        End Sub

        Public Sub Load()
            Dim serializer As New XmlFileSerializer(Of AnimationCollection)
            _collection = serializer.Deserialize(_path)
            _collection.Sort()
        End Sub

        Public Function GetAnimation(ByVal identifier As String) As AnimationEntity
            Return _collection.GetEntity(identifier)
        End Function

        Public Function GetMotionCollection(identifier As String, value As String) As MotionCollection
            Return GetMotionCollection(GetAnimation(identifier), value)
        End Function

        Public Function GetMotionCollection(animation As AnimationEntity, value As String) As MotionCollection
            ' A missing animation gives Nothing rather than an exception here.
            If animation Is Nothing Then Return Nothing

            Dim elseTrigger As TriggerEntity = Nothing
            ' Triggers are tried in collection order, and the first match returns at once.
            For Each trigger As TriggerEntity In animation.Items
                Select Case trigger.CompareMethod
                    Case CompareMethod.Equal
                        ' Only Equal ignores case; the Contains, StartsWith and EndsWith checks
                        ' are case-sensitive.
                        If String.Equals(trigger.Trigger, value, StringComparison.InvariantCultureIgnoreCase) Then
                            Return trigger.Items
                        End If
                    Case CompareMethod.Contains
                        If value.Contains(trigger.Trigger) Then
                            Return trigger.Items
                        End If
                    Case CompareMethod.StartWith
                        If value.StartsWith(trigger.Trigger) Then
                            Return trigger.Items
                        End If
                    Case CompareMethod.EndWith
                        If value.EndsWith(trigger.Trigger) Then
                            Return trigger.Items
                        End If
                    Case CompareMethod.Regex
                        ' The trigger text is used as a regex pattern, and an invalid pattern
                        ' makes IsMatch throw.
                        If Regex.IsMatch(value, trigger.Trigger, RegexOptions.CultureInvariant) Then
                            Return trigger.Items
                        End If
                End Select
                ' This check runs after the comparison, so an Else trigger can still match through
                ' its own method first. If several triggers are named Else, the last one found
                ' wins.
                If String.Equals(trigger.Trigger, "Else", StringComparison.InvariantCultureIgnoreCase) Then
                    elseTrigger = trigger
                End If
            Next
            If elseTrigger IsNot Nothing Then
                Return elseTrigger.Items
            Else
                Return Nothing
            End If
        End Function

    End Class
End Namespace
