Imports System.IO
Imports Mono.Data.Sqlite
Imports ConfigPrice.Unit_ConfiguratorDataSetTableAdapters
Imports ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters

Namespace Tests

    ''' <summary>Makes the 007 databases from the shipped scripts in a temporary folder that |DataDirectory| names.</summary>
    Public Class TestDatabases
        Implements IDisposable

        ''' <summary>
        ''' Each fixture gets its own folder in the temp path, named by a fresh GUID in "N" format
        ''' (hex digits, no dashes), so separate runs never share database files.
        ''' </summary>
        Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "cp-" & Guid.NewGuid().ToString("N"))

        Public Sub New()
            Directory.CreateDirectory(Path.Combine(Folder, "databases"))
            ' Each entry pairs a script shipped beside the test assembly with the database file it
            ' builds, separated by a bar: part 0 is the script and part 1 the target file.
            For Each script In {"Unit Configurator.sql|Unit Configurator.MDB", "Unit Configurator Selections.sql|Unit Configurator Selections.mdb"}
                Dim parts = script.Split("|"c)
                ' Opening the connection creates the database file, and the whole script runs as
                ' one command, so each database starts from its script alone.
                Using cn As New SqliteConnection("Data Source=" & Path.Combine(Folder, "databases", parts(1)))
                    cn.Open()
                    Using cmd = cn.CreateCommand()
                        cmd.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "databases", parts(0)))
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            Next
            ' This is set only after both databases exist; adapters created afterwards resolve
            ' |DataDirectory| in their connection strings to this folder.
            AppDomain.CurrentDomain.SetData("DataDirectory", Folder)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The recursive delete removes both database files along with the folder.
            Directory.Delete(Folder, True)
        End Sub
    End Class

    Public Class DataLayerTests
        Implements IClassFixture(Of TestDatabases)

        <Fact>
        Public Sub UnitTypesAndTheirScreensComeFromTheConfiguratorDatabase()
            Dim types = New UnitTypesTableAdapter().GetData()
            ' The comparison is positional, so the three unit types must come back from GetData in
            ' exactly this order.
            Assert.Equal({"BV Belt", "DV Direct", "VP None"}, types.Select(Function(r) r.UnitType & " " & r.DriveType).ToArray())
            ' Access compares text without case, so a lower-case unit type finds the same screens.
            Dim screens = New DefinitionsTableAdapter().GetDataByUnitType("bv")
            ' The BV unit has eleven screens, with BasicUnit first and Accessories last, so the
            ' query's ordering is part of what is checked.
            Assert.Equal(11, screens.Count)
            Assert.Equal("BasicUnit", screens(0).TableName)
            Assert.Equal("Accessories", screens(screens.Count - 1).TableName)
        End Sub

        <Fact>
        Public Sub LineItemIsSavedReadBackAndDeletedWithItsDetailsAndPerformance()
            ' As dlgConfigurator.9 SetLineItemRecord, .8 SetDetailsRecord and modCommonTasks SetLinePerformanceRecord.
            Dim items As New LineItemsTableAdapter()
            Assert.Equal(1, items.Insert("TAG-1", "BVA20BFCWHTS1AN", 2, 100, 0.5, 50, "", 0, "", "BV", 20, "4 Row Chilled Water Coil", "", "", "", "", 0))
            ' The new row's id is read back as the largest id, which holds only while nothing else
            ' inserts a line item in between.
            Dim id As Integer = items.GetMaxLineItemId()
            Assert.Equal("BVA20BFCWHTS1AN", items.GetDataByLineItem(id)(0).ModelCode)

            Dim details As New LineItemDetailsTableAdapter()
            details.Insert(id, 0, "I", "Unit Size", "SIZE", "20", "Size 20", 2450, 260, "", "BasicUnit")
            Dim detailTable As New Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable()
            Assert.Equal(1, details.FillByScreenOrderDetailID(detailTable, id, "basicunit", 0))
            detailTable(0)("OptionCode") = "21"
            ' Passing a single row makes the adapter run its update command for that row's change
            ' and return the count, 1.
            Assert.Equal(1, details.Update(detailTable.Rows(0)))
            Assert.Equal("21", details.GetDataByScreenOrderDetailID(id, "BasicUnit", 0)(0).OptionCode)

            Dim perf As New LineItemPerformanceTableAdapter()
            perf.Insert(id, "4 Pipe", 1, 1, 1, 60, 2, 0, 180, 9000, 1.5, 160, 90, 0, 0.5, "1/2", 1000, 1, 4, 80, 67, 4, 0, 45, 20000, 26000, 55, 56, 5, 57, 0, 0, 115, 0.5, 6, 1, 60, 4.4, 0, 0, 0, 0, 0, 0, 15, 0, 0, 0.4, 350)
            Assert.Equal(1, perf.GetDataByLineItemID(id).Count)

            ' The details and the performance record are deleted by line item id before the line
            ' item itself; one row of each was inserted, so each delete reports 1.
            Assert.Equal(1, details.DeleteQuerybyLineItemID(id))
            Assert.Equal(1, perf.DeleteQuerybyLineItemID(id))
            Dim itemTable As New Unit_Configurator_SelectionsDataSet.LineItemsDataTable()
            items.FillByLineItem(itemTable, id)
            ' Delete only marks the row; the adapter's Update then issues the delete, and the
            ' later lookup finds no row.
            itemTable(0).Delete()
            Assert.Equal(1, items.Update(itemTable))
            Assert.Equal(0, items.GetDataByLineItem(id).Count)
        End Sub

    End Class

End Namespace
