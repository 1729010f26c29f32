Imports System.IO
Imports Mono.Data.Sqlite

Namespace Tests

    ''' <summary>The start-up database checks of modCommonTasks on the shipped Unit Configurator data.</summary>
    Public Class StartupCheckTests
        Implements IClassFixture(Of TestDatabases)

        ''' <summary>
        ''' The fixture is kept for its Folder, which becomes DataDirectory for every test here.
        ''' </summary>
        Private ReadOnly db As TestDatabases

        Public Sub New(databases As TestDatabases)
            db = databases
            AppDomain.CurrentDomain.SetData("DataDirectory", db.Folder)
            gbShowExpirationMsg = False
        End Sub

        <Fact>
        Public Sub DBVersionLookupReadsTheVersionRowThatMySettingsNames()
            DBVersion_Lookup()
            ' These values come from the version row of the fixture's Unit Configurator data.
            Assert.Equal("2026.12", gDBVersion)
            Assert.Equal(#12/14/2026#, CDate(gDBDateCode))
            Assert.Equal("365", gExpireDays)
        End Sub

        <Fact>
        Public Sub UnknownPricingKeyLeavesGeneralUserWithoutPricing()
            DBVersion_Lookup()
            Assert.False(PricingKeyLookup("NO-SUCH-KEY"))
            Assert.Equal("General User", gKeyCompanyName)
            Assert.False(gbAllowPricing)
        End Sub

        <Fact>
        Public Sub DateCodeOlderThanExpireDaysMarksTheDatabaseExpired()
            ' A private set of databases, so the DateCode change cannot reach the shared fixture
            ' used by the other tests.
            Using own As New TestDatabases()
                ' The Unit Configurator file is opened as SQLite despite its .MDB extension.
                Using cn As New SqliteConnection("Data Source=" & Path.Combine(own.Folder, "databases", "Unit Configurator.MDB"))
                    cn.Open()
                    Using cmd = cn.CreateCommand()
                        ' SQLite's date modifier puts the date code 400 days back, past the 365
                        ' expire days the version row carries.
                        cmd.CommandText = "UPDATE DBValidate SET DateCode = date('now', '-400 days')"
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                ' The version globals are read again after the update and before the expiration
                ' check.
                DBVersion_Lookup()
                CheckExpirationDate()
                Assert.True(CBool(gDBHasExpired))
            End Using
        End Sub

    End Class

End Namespace
