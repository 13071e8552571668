' Builds the migrator chain for every version above currentVersion by looking up classes named
' V1Migrator, V2Migrator and so on, stopping at the first missing number; returns Nothing when
' none is newer.
Namespace Database.Migrations
Public Module MigratorFactory
    Public Function Create(currentVersion As Integer) As AbstractMigrator
        Dim migrator As AbstractMigrator = Nothing

        For i As Integer = currentVersion + 1 To Integer.MaxValue
            Dim classType = Type.GetType(String.Format("Midarel.DynaDoctor.Database.Migrations.V{0}Migrator", i))
            If classType Is Nothing Then Exit For

            migrator = CType(Activator.CreateInstance(classType, New Object() {migrator}), AbstractMigrator)
        Next
        Return migrator
    End Function
End Module
End Namespace
