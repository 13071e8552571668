Imports System.IO
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Database.Migrations
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Table.DataSet
Imports VALRIVIA.Framework.Dao.SQLite
Imports Xunit

Namespace ReportDatabase
    ''' <summary>
    ''' The report database as ReportProjectDialog and ReportListDialog use it: each test runs in a domain of its own
    ''' whose settings point the ConnectionString at a temp folder.
    ''' </summary>
    Public Class ReportDatabaseTests

        ''' <summary>
        ''' Runs a test body in a fresh application domain whose configuration file points
        ''' ConnectionString at Report.db in a new temp folder, so every parameterless SQLiteAccess
        ''' in the body opens that file; the domain is unloaded and the folder deleted even when the
        ''' body fails.
        ''' </summary>
        Private Shared Sub RunWithDatabaseIn(callback As CrossAppDomainDelegate)
            ' GetRandomFileName gives each run its own folder, so no two tests share a database
            ' file.
            Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
            Dim config = Path.Combine(folder, "program.config")
            ' The Data Source is the temp folder plus Report.db, the same file that DatabasePath
            ' names inside the domain.
            IO.File.WriteAllText(config, String.Format("<configuration><appSettings><add key=""ConnectionString"" value=""Data Source={0}/Report.db""/></appSettings></configuration>", folder))
            ' ApplicationBase stays the test's output folder, so the domain loads the same
            ' assemblies; only the configuration file differs.
            Dim domain = AppDomain.CreateDomain("program", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
            Try
                ' Must be set before DoCallBack, because DatabasePath reads "folder" back from
                ' inside the new domain.
                domain.SetData("folder", folder)
                ' Runner is serializable, so it is copied with its delegate into the other domain
                ' and Run executes there.
                domain.DoCallBack(AddressOf New Runner With {.Callback = callback}.Run)
                ' A null "failure" entry means the body finished; otherwise the recorded exception
                ' text becomes the assertion message.
                Assert.True(domain.GetData("failure") Is Nothing, CStr(domain.GetData("failure")))
            Finally
                ' Unloading comes before the recursive delete, which removes the database and
                ' program.config together.
                AppDomain.Unload(domain)
                Directory.Delete(folder, True)
            End Try
        End Sub

        ''' <summary>Hands a failure in the other domain back as text (xunit's exceptions don't cross domains).</summary>
        <Serializable>
        Private Class Runner
            ''' <summary>
            ''' The delegate is carried into the other domain with the Runner, so RunWithDatabaseIn
            ''' is given Shared methods only.
            ''' </summary>
            Public Callback As CrossAppDomainDelegate
            Public Sub Run()
                Try
                    Callback()
                Catch ex As Exception
                    ' The full exception text, stack included, is left as domain data for the
                    ' caller to read after DoCallBack returns.
                    AppDomain.CurrentDomain.SetData("failure", ex.ToString())
                End Try
            End Sub
        End Class

        ''' <summary>
        ''' Has a value only inside a domain made by RunWithDatabaseIn, which is the one that sets
        ''' "folder".
        ''' </summary>
        Private Shared ReadOnly Property DatabasePath As String
            Get
                Return Path.Combine(CStr(AppDomain.CurrentDomain.GetData("folder")), "Report.db")
            End Get
        End Property

        ''' <summary>As ReportProjectDialog.Register: version, client and tester, then the report, in one transaction.</summary>
        Private Shared Sub Register(access As SQLiteAccess, dataset As ReportDataSet)
            ' All four writes share one transaction and are committed together.
            Using trn As New DbTransaction(access.BeginTransaction())
                Call New VersionAccess(access).Regist(trn, New Table.Version With {.SystemType = dataset.Report.SystemType, .Name = "1.0"})
                ' The client and tester IDs come from the project, so the later GetData calls by
                ' ClientID and TesterID find these companies.
                Call New ClientAccess(access).Regist(trn, New Client With {.ID = dataset.Project.ClientID, .Company = dataset.Project.Customer})
                Call New TesterAccess(access).Regist(trn, New Tester With {.ID = dataset.Project.TesterID, .Company = "Service Ltd"})
                ' RoundTrip calls this twice with the same report number; the second call must
                ' save over the first rather than add a report.
                Call New DataSetAccess(access).Register(trn, dataset)
                trn.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' The results are put into a list so that callers can apply Single or Empty to them.
        ''' </summary>
        Private Shared Function Find(access As SQLiteAccess, condition As SearchConditionEntity) As List(Of SearchResultEntity)
            Return New ReportInformationAccess(access).GetCollection(condition).ToList()
        End Function

        ''' <summary>
        ''' Each test hands a Shared method to RunWithDatabaseIn, because its body has to run inside
        ''' the other domain.
        ''' </summary>
        <Fact>
        Public Sub Report_is_registered_found_by_number_project_client_and_date_modified_and_deleted()
            RunWithDatabaseIn(AddressOf RoundTrip)
        End Sub

        ''' <summary>
        ''' Registers a report, finds it by number, project, customer and test date, saves it again
        ''' under a new name, reopens it and deletes it.
        ''' </summary>
        Private Shared Sub RoundTrip()
            ' First use: the shipped master database is copied to the documents folder.
            IO.File.Copy(ShippedData.PlainPath("Report.db"), DatabasePath)
            Dim start As New Date(2026, 12, 1)
            Dim dataset As New ReportDataSet
            Using access As New SQLiteAccess()
                ' The new number is applied to the dataset with ChangeReportNo before anything is
                ' saved.
                Dim no = New ReportAccess(access).GetNewNo()
                dataset.ChangeReportNo(no)
                dataset.Report.SystemType = 3
                dataset.Project.Name = "Tower A"
                dataset.Project.Customer = "Harbour Co"
                ' The dates are stored as ToBinary values two days apart; the date search below
                ' uses exactly that start and final date.
                dataset.Project.TestStartDate = start.ToBinary()
                dataset.Project.TestFinalDate = start.AddDays(2).ToBinary()
                dataset.Project.ClientID = 1
                dataset.Project.TesterID = 1
                dataset.Outdoor.Information.Quantity = 2
                dataset.Indoor.Information.TestType = 1
                dataset.Indoor.Information.BreakerResult = 30
                Register(access, dataset)

                ' Single fails on zero or several results, so exactly the new report must match
                ' its number.
                Dim byNumber = Find(access, New SearchConditionEntity With {.StartNo = no}).Single()
                Assert.Equal({"Tower A", "Harbour Co"}, {byNumber.Project, byNumber.Customer})
                ' Type carries the SystemType of 3 and OutdoorQuantity the outdoor Quantity of 2.
                Assert.Equal({3, 2}, {byNumber.Type, byNumber.OutdoorQuantity})
                Dim byProject As New SearchConditionEntity
                ' A condition group takes part in the search only when its Use flag is True.
                byProject.Project.Use = True
                byProject.Project.Name = "Tower A"
                Assert.Equal(no, Find(access, byProject).Single().No)
                Dim byClient As New SearchConditionEntity
                byClient.Customer.Use = True
                byClient.Customer.Name = "Harbour Co"
                Assert.Equal(no, Find(access, byClient).Single().No)
                Dim byDate As New SearchConditionEntity
                byDate.TestDate.Use = True
                byDate.TestDate.StartDate = start
                byDate.TestDate.FinalDate = start.AddDays(2)
                Assert.Equal(no, Find(access, byDate).Single().No)
                Assert.Equal("Harbour Co", New ClientAccess(access).GetData(dataset.Project.ClientID).Company)
                Assert.Equal("Service Ltd", New TesterAccess(access).GetData(dataset.Project.TesterID).Company)

                dataset.Project.Name = "Tower B"
                Register(access, dataset)
                ' After the rename, the old project name matches no report.
                Assert.Empty(Find(access, byProject))
                ' Reopened from the list, the report holds what was saved.
                Dim reopened = New DataSetAccess(access).GetData(no)
                ' Both checks rely on value equality of the project and indoor information
                ' records.
                Assert.Equal(dataset.Project, reopened.Project)
                Assert.Equal(dataset.Indoor.Information, reopened.Indoor.Information)

                Using trn As New DbTransaction(access.BeginTransaction())
                    Call New DataSetAccess(access).Delete(trn, {no})
                    trn.Commit()
                End Using
                ' Searching by the deleted number finds nothing.
                Assert.Empty(Find(access, New SearchConditionEntity With {.StartNo = no}))
            End Using
        End Sub

        <Fact>
        Public Sub Deleting_a_report_deletes_its_outdoor_capacity()
            RunWithDatabaseIn(AddressOf DeleteCapacity)
        End Sub

        ''' <summary>
        ''' Capacity is written for report number 7 while no report 7 is registered; Delete on that
        ''' number must still remove it.
        ''' </summary>
        Private Shared Sub DeleteCapacity()
            IO.File.Copy(ShippedData.PlainPath("Report.db"), DatabasePath)
            Using access As New SQLiteAccess()
                Using trn As New DbTransaction(access.BeginTransaction())
                    Call New OutdoorCapacityAccess(access).Regist(trn, New OutdoorCapacity With {.ReportNo = 7, .CapacityNo = 3})
                    Call New DataSetAccess(access).Delete(trn, {7})
                    trn.Commit()
                End Using
                Assert.Null(New OutdoorCapacityAccess(access).GetData(7))
            End Using
        End Sub

        <Fact>
        Public Sub Database_of_version_0_is_migrated_to_6_and_keeps_its_report()
            RunWithDatabaseIn(AddressOf MigrateVersion0)
        End Sub

        ''' <summary>
        ''' Builds a fresh file with no user_version set, which SQLite reads as 0.
        ''' </summary>
        Private Shared Sub MigrateVersion0()
            ' A version 0 database holds the tables the migrations alter, before their added columns.
            Using access As New SQLiteAccess("Data Source=" & DatabasePath)
                Using cmd = access.CreateCommand("CREATE TABLE Report (No INTEGER, SystemType INTEGER, VersionNo INTEGER, PRIMARY KEY(No));" &
                                                 "CREATE TABLE OutdoorModel (ReportNo INTEGER, UnitNo INTEGER, ModelName TEXT, SerialNo TEXT, Horsepower REAL, PRIMARY KEY(ReportNo, UnitNo));")
                    cmd.ExecuteNonQuery()
                End Using
                ' The parameters fill the columns in order: No 7, SystemType 3, VersionNo 1.
                Using cmd = access.CreateCommand("INSERT INTO Report VALUES(?, ?, ?);")
                    cmd.AddParameter(7)
                    cmd.AddParameter(3)
                    cmd.AddParameter(1)
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            ' Runs after the setup connection has been closed by its Using block.
            Call New MigrationManager().Up()

            Using access As New SQLiteAccess()
                Using cmd = access.CreateCommand("PRAGMA user_version;")
                    ' Six is the version the migrations leave in user_version.
                    Assert.Equal(6, Convert.ToInt32(cmd.ExecuteScalar()))
                End Using
                ' The report written before the migrations keeps its SystemType.
                Assert.Equal(3, New ReportAccess(access).GetData(7).SystemType)
            End Using
        End Sub

        <Fact>
        Public Sub Outdoor_capacity_saved_in_a_migrated_database_reads_back_as_saved()
            RunWithDatabaseIn(AddressOf SaveCapacityAfterMigration)
        End Sub

        ''' <summary>
        ''' Reusing MigrateVersion0 also checks version 6, so the capacity is written into the
        ''' migrated table layout.
        ''' </summary>
        Private Shared Sub SaveCapacityAfterMigration()
            ' The migrations add Kind after the refrigerant columns, unlike the shipped database.
            MigrateVersion0()
            ' Kind and the refrigerant fields all get distinct non-default values, so a value read
            ' back from the wrong column fails the equality check.
            Dim capacity As New OutdoorCapacity With {.ReportNo = 7, .CapacityNo = 3, .Kind = 2,
                .IndoorSelectionMode = IndoorSelectionMode.AllFresh, .AddtionalRefrigerantType = "R32", .AddtionalRefrigerantPower = 1.5}
            Using access As New SQLiteAccess()
                Using trn As New DbTransaction(access.BeginTransaction())
                    Call New OutdoorCapacityAccess(access).Regist(trn, capacity)
                    trn.Commit()
                End Using
                ' Relies on value equality of OutdoorCapacity across every field set above.
                Assert.Equal(capacity, New OutdoorCapacityAccess(access).GetData(7))
            End Using
        End Sub

    End Class
End Namespace
