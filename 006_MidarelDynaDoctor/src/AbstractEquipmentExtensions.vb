' Derives a short display name for equipment: names beginning with "R32 " are kept whole, and any
' other name loses every character before its first digit.
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports Midarel.DynaDoctor.Entity

Public Module AbstractEquipmentExtensions
    <Extension()>
    Public Function GetShortName(target As AbstractEquipment) As String
        If target Is Nothing Then Throw New ArgumentNullException(NameOf(target))
        If target.Name.StartsWith("R32 ", StringComparison.OrdinalIgnoreCase) Then Return target.Name

        ' For example "Tank 200L" gives "200L", and a name without digits gives an empty string.
        Return target.Name.SkipWhile(Function(c) Not Integer.TryParse(c, NumberStyles.Any, CultureInfo.InvariantCulture, New Integer())).Aggregate("", Function(acc, c) acc + c)

    End Function
End Module
