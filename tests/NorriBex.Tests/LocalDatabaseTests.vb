''' <summary>The shipped schema, read and written through the program's own MobileIO.</summary>
Public Class LocalDatabaseTests

    <Fact>
    Public Sub MasterFileRefresh_StoresEveryTable_AndQueriesReadThemBack()
        ' FreshDatabase copies the template schema over the test database and points the DBConn
        ' setting at it, so io and the Scalar helper read and write the same empty tables.
        Dim io As New MobileIO(FreshDatabase())
        io.UpdateStations("<msg><liststations road='NRX'><station id='ALBANY'>Albany Yard</station><station id='BOSTON'>Boston Terminal</station></liststations></msg>")
        io.UpdateTracks("<msg><listtracks><track station='ALBANY' id='Y1' type='Y'>Yard One</track><track station='ALBANY' id='P1' type='P'>Plant</track></listtracks></msg>")
        io.UpdateBadOrderCodes("<msg><listbadorders><badorder code='BR'>Brakes</badorder></listbadorders></msg>")
        io.UpdateChargeCodes("<msg><listchargecodes><chargecode code='DM'>Demurrage</chargecode></listchargecodes></msg>")
        ' Both cars sit on track Y1 with sequence 1 and 2, which is why NRXU, the sequence-1 car,
        ' is expected first further down.
        io.UpdateInventory("<msg><listinventory road='NRX' stations='ALBANY'><station id='ALBANY'><inv>" & InventoryRecord("NRXU", 100234, "Y1", 1, "L") &
                           "</inv><inv>" & InventoryRecord("GATX", 7, "Y1", 2, "E") & "</inv></station></listinventory></msg>", "ALBANY")
        ' The cntrl attribute 5001 is what the query below finds in TrainControlNbr.
        io.UpdateTrainHeader("<msg><listtrainheaders><train id='Q101' cntrl='5001'>AAALBANY BOSTON L</train></listtrainheaders></msg>")

        ' Stations without tracks are left out of the list.
        Assert.Equal(1, io.GetStationList().Rows.Count)
        Assert.Equal("1", Scalar("select count(*) from BadOrderCodes where code = 'BR'"))
        Assert.Equal("1", Scalar("select count(*) from ChargeCodes where code = 'DM'"))
        Assert.Equal("Q101", Scalar("select trainid from TrainHeader where TrainControlNbr = 5001"))
        ' The track list pads id and name with the T-SQL string forms (+, space, len).
        Dim tracks As DataTable = io.GetTargetedTrackList("ALBANY")
        Assert.Equal(2, tracks.Rows.Count)
        ' P1 comes first although Y1 was stored first, and its id is padded to ten characters
        ' before the separating space and the name.
        Assert.StartsWith("P1         Plant", CStr(tracks.Rows(0)("TrackNameID")))
        ' Inventory for the station is stamped fresh and its cars come back in track order.
        Assert.True(io.IsInventoryDataFresh("ALBANY", 4))
        Dim cars As DataSet = io.GetInventoryCarsByStationIDandTrackID("ALBANY", "Y1", "MOVEINV")
        Assert.Equal(2, cars.Tables(0).Rows.Count)
        Assert.Equal("NRXU", CStr(cars.Tables(0).Rows(0)("equipinit")).Trim)
        Assert.Equal("BOSTON 01", CStr(cars.Tables(0).Rows(0)("blockto")).Trim)
    End Sub

    <Fact>
    Public Sub StationRefresh_StampsTheStations_ButLeavesTheirInventoryDateToTheInventoryRefresh()
        Dim io As New MobileIO(FreshDatabase())
        io.UpdateStations("<msg><liststations road='NRX'><station id='ALBANY'>Albany Yard</station></liststations></msg>")
        ' The station refresh alone leaves InventoryLastUpdate null, as the next assert checks, so
        ' the station does not count as fresh.
        Assert.False(io.IsInventoryDataFresh("ALBANY", 4))
        Assert.Equal("1", Scalar("select count(*) from Stations where LastUpdate is not null and InventoryLastUpdate is null"))
    End Sub

    <Fact>
    Public Sub InventoryRefresh_OnADayFirstDevice_StoresTheCarsWithTheirInterchangeTime()
        Dim io As New MobileIO(FreshDatabase())
        ' The culture is saved here and put back in Finally so that en-GB does not outlive this
        ' test and change how later tests handle dates.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            ' Remove and Insert replace the 12 characters at offset 112, inside the record's
            ' 135-space tail, with the stamp 202612171430, so the record keeps its length.
            io.UpdateInventory("<msg><listinventory road='NRX' stations='ALBANY'><station id='ALBANY'><inv>" &
                               InventoryRecord("NRXU", 100234, "Y1", 1, "L").Remove(112, 12).Insert(112, "202612171430") & "</inv></station></listinventory></msg>", "ALBANY")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Day 17 cannot be a month, so getting back 17 December 14:30 shows the stamp was read as
        ' year, month, day, hour and minute, not in the day-first culture's order.
        Assert.Equal(New Date(2026, 12, 17, 14, 30, 0), io.GetGenericDataSet("select icdatetime from Inventory").Tables(0).Rows(0)(0))
    End Sub

End Class
