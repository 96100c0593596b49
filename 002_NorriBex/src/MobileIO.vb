' Wraps a local SQL Server Compact database for the rest of the program and does three kinds of
' work. Read queries return DataTables, DataSets or readers that list stations, tracks, trains,
' inventory cars, messages, printers, reports and employees. XML loaders parse a message and
' replace a whole table inside one transaction. Car-movement functions move cars between Inventory
' and TrainDetail and renumber the sequences. No connection is kept in a field: database calls
' build one from sqlconn each time, and only GetGenericDataReader's reader and
' SetupGenericDynamicDS's adapter outlive the call. Failures are not raised; each method turns
' them into Nothing, False, a rollback or an exception message.
Imports System.Data.SqlServerCe
Imports System.Xml

Public Class MobileIO
    ''' <summary>
    ''' Connection string given to the constructor. Methods that open a connection first test
    ''' Trim(sqlconn) and stop at once when it is blank, so an instance built with an empty string
    ''' does no database work and each such method returns its failure value.
    ''' </summary>
    Private sqlconn As String = String.Empty

    ''' <summary>
    ''' Stores the string exactly as passed, with no check. A malformed string only shows up later,
    ''' when a method's Open or Fill throws and that method returns its failure value.
    ''' </summary>
    Public Sub New(ByVal argconnection As String)
        sqlconn = argconnection
    End Sub

    ''' <summary>
    ''' Lists stations that have at least one row in Tracks, as id, name, a padded StationNameID
    ''' display column and empty LastUpdate and checked columns. The join repeats a station once per
    ''' track, and distinct collapses those repeats to one row. Returns Nothing when the connection
    ''' string is blank or the query fails.
    ''' </summary>
    Public Function GetStationList(Optional bShowAllStations As Boolean = True) As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand()
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        Dim sSql As String = String.Empty

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect

            ' StationNameID is 14 spaces, then the trimmed station id padded to 14, then the
            ' trimmed name padded to 19. A null or empty value becomes a block of blanks of the
            ' same width. Example: id 'CHI01' (5 characters) and name 'Central' (7) give 14 spaces
            ' + 'CHI01' + 9 spaces + 'Central' + 12 spaces, 47 characters in all, so names line up
            ' in a list.
            sSql = "select distinct stations.stationid, stations.stationname, space(14) + "
            sSql = sSql &
                " case when stations.stationid is null or stations.stationid = '' then  space(14) else "
            sSql = sSql & " " & SetNVC("stations.stationid") &
                " + Space(14-len(" & SetNVC("stations.stationid") & ")) end + "
            sSql = sSql &
                " case when stations.stationname is null or stations.stationname = '' then  space(19) else "
            sSql = sSql & "" & SetNVC("stations.stationname") & " + Space(19-len(" &
                SetNVC("stations.stationname") & ")) end "

            sSql = sSql & " as StationNameID, '' as LastUpdate, '' as checked "
            sSql = sSql & " from stations inner join tracks on stations.stationid = tracks.stationid "

            ' With bShowAllStations False, this condition is appended straight after the join's ON
            ' condition. For an inner join that filters the same way a WHERE would, keeping only
            ' stations whose inventorylastupdate is set. UpdateInventory stamps that column after
            ' it loads a station's cars.
            If bShowAllStations = False Then sSql = sSql & " and stations.inventorylastupdate is not null "

            sSql = sSql & " order by stationid"
            sqlComm.CommandText = sSql
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists stations straight from Stations, whether or not they have tracks. It returns the raw
    ''' InventoryLastUpdate as LastUpdate and an empty Checked column, ordered by station id.
    ''' Distinct applies to the whole row, so it only removes rows that match in every column.
    ''' </summary>
    Public Function GetStations() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        Dim sSql As String = ""

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sSql = "Select Distinct StationId, StationName, InventoryLastUpdate As LastUpdate, '' As Checked"
            sSql = sSql & " From Stations "
            sSql = sSql & "Order By Stationid"
            sqlComm.CommandText = sSql
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the same rows as GetStations. The only difference is column order: the empty Checked
    ''' column comes first, ahead of StationId, StationName and LastUpdate.
    ''' </summary>
    Public Function GetStationsCE() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        Dim sSql As String = ""

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sSql = "Select Distinct '' As Checked, StationId, StationName, InventoryLastUpdate As LastUpdate "
            sSql = sSql & " From Stations "
            sSql = sSql & "Order By Stationid"
            sqlComm.CommandText = sSql
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the id and name of stations that have at least one track. The inner join gives one
    ''' row per track, and distinct brings each station back to a single row. Unlike GetStationList
    ''' there is no padded display column, no inventory filter and no LastUpdate or checked column.
    ''' </summary>
    Public Function GetStationListCE() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        Dim sSql As String = ""

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sSql = "Select distinct stations.stationid, stations.stationname "
            sSql = sSql & " From Stations "
            sSql = sSql & "Inner Join Tracks On Stations.stationid = Tracks.stationid "
            sSql = sSql & "Order By stationid"
            sqlComm.CommandText = sSql
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty table whose only content is its schema. The condition 1 = 2 matches no row,
    ''' so Fill creates a table with columns stationid, stationname, LastUpdate and checked and no
    ''' data. Those are the same column names GetStations returns.
    ''' </summary>
    Public Function GetStationsES() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        Dim sSql As String = ""

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sSql = "select '' as stationid, '' as stationname, "
            sSql = sSql & " '' as LastUpdate, '' as checked "
            sSql = sSql & " from stations  "
            sSql = sSql & " where 1 = 2 "
            sqlComm.CommandText = sSql
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Summarises each train header with car counts, total length and total weight. The first half
    ''' of the UNION joins headers to their TrainDetail rows and aggregates them per header. The
    ''' second half adds headers with no detail rows, with zero in every total, so a train without
    ''' cars still appears. Both halves keep only headers whose lastupdate is set, which
    ''' UpdateTrainDetails stamps for the trains it loads.
    ''' </summary>
    Public Function GetTrainsDG() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing
        Dim strsql As String = ""

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect


            ' status is 'PENDING ' when activepending is 'P'; otherwise it is 'ARRIVED ' or
            ' 'DEPARTED' from arrivedeparted, or eight blanks when that is null or empty, so the
            ' column stays eight wide. COUNT skips the nulls that a CASE without ELSE produces, so
            ' each total counts only matching cars. Example: cars with loadempty L, L, E and D
            ' give TotalLE 4, TotalLoad 2, TotalEmpty 1 and TotalOperating 1. A code such as 'X'
            ' counts only in TotalLE.
            strsql = "Select th.headerid,th.traincontrolNbr, " &
                     "(ltrim(rtrim(th.trainid))) as trainid,  " &
                     " case th.activepending when 'P' then 'PENDING ' else " &
                     " case isnull(th.arrivedeparted, '') " &
                     " when 'A' then 'ARRIVED ' when 'D' then 'DEPARTED' " &
                     " when null then space(8)  when '' then space(8) end  end as status, " &
                     " case isnull(ltrim(rtrim(th.location)), '')  when null then ''" &
                     " when '' then '' else ltrim(rtrim(th.location)) end " &
                     "as Location, " &
                     " Count(isnull(td.trainsequence,0)) as TotalLE," &
                     "Count(Case When loadempty like 'L%' Then  isnull(td.trainsequence,0) " &
                     "End) as TotalLoad," &
                     "Count(Case When (loadempty like 'E%' Or  loadempty = 'W' Or loadempty = '' Or loadempty Is Null) " &
                     "Then isnull(td.trainsequence,0) End) as TotalEmpty, " &
                     " Count(Case loadempty When 'D' Then isnull(td.trainsequence,0) " &
                     "When 'O' Then isnull(td.trainsequence,0) End) as TotalOperating, " &
                    " Sum(carlength) as length, Sum(carweight) as weight " &
                     "From trainheader th Inner join traindetail td " &
                     " On td.headerid = th.headerid And th.lastupdate is not null" &
                     " Group By th.headerid,th.traincontrolNbr, " &
                     " th.trainid, th.activepending, th.location,th.arrivedeparted  " &
                     " UNION  " &
                     "Select th.headerid,th.traincontrolNbr, " &
                     "(ltrim(rtrim(th.trainid))) as trainid,  " &
                      " case th.activepending when 'P' then 'PENDING ' else " &
                      " case isnull(th.arrivedeparted, '') when 'A' then 'ARRIVED ' " &
                      " when 'D' then 'DEPARTED' " &
                     " when null then space(8) when '' then space(8) end  end as status, " &
                    "  case isnull(ltrim(rtrim(th.location)), '') when null then ''" &
                    " when '' then '' else ltrim(rtrim(th.location)) end  as Location, " &
                          " 0 as TotalLE,0 as TotalLoad,0 as TotalEmpty,0 as TotalOperating,0 as length,0 as weight  " &
                          " from  trainheader th where th.headerid not" &
                           " in (select headerid from traindetail) and th.lastupdate  is not null" &
                           " Order By th.headerid,th.traincontrolNbr"

            sqlComm.CommandText = strsql
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch ex As Exception
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists every train header with no lastupdate filter and no car totals, ordered by headerid.
    ''' It uses GetTrainsDG's status and location rules but spells status in mixed case ('Pending ',
    ''' 'Arrived ', 'Departed'). It also returns the raw lastupdate and an empty checked column.
    ''' </summary>
    Public Function GetTrains() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = "select headerid, TrainControlNbr, (ltrim(rtrim(trainid))) as trainID," &
                                  "case activepending when 'P' then 'Pending ' else case isnull(arrivedeparted, '') " &
                                  "when 'A'  then 'Arrived ' when 'D' then 'Departed' when null then space(8)" &
                                  " when '' then space(8) end  end as status," &
                                  " case isnull(ltrim(rtrim(location)), '') when null then '' when '' then '' else ltrim(rtrim(location)) end as Location, lastupdate, '' as checked " &
                                  " from trainheader order by headerid, traincontrolNbr"
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole DataSet, not just a table, holding the name of one station. Single quotes
    ''' in the id are doubled before it is placed between quotes in the SQL. An unknown id gives a
    ''' DataSet whose first table has no rows, not Nothing.
    ''' </summary>
    Public Function GetStationInfoByOrigin(ByVal strStationID As String) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = "select stationname" & _
            " from stations where stationid = '" & Replace(strStationID, "'", "''") & "'"
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Takes the base inventory-car query for one station and track from RetrieveSQL_InvCars and
    ''' narrows it by event type. It appends the order by tracksequence, equipinit, equipnbr and
    ''' returns the filled DataSet, or Nothing on failure.
    ''' </summary>
    Public Function GetTargetedCarListINV(sStationID As String, sTrackID As String, sEventType As String) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing
        Dim Sql As String = String.Empty

        If (Trim(sqlconn) = "") Then Return Nothing
        Try
            Sql = RetrieveSQL_InvCars(sStationID, sTrackID)

            ' The event type is compared upper-cased. LOADINV keeps cars whose loadempty starts
            ' with E or is null or empty; UNLOADINV keeps those starting with L. The parentheses
            ' keep LOADINV's OR terms bound to the station and track conditions already in the
            ' WHERE. Example: UNLOADINV appends " and (loadempty like 'L%')". An event type not
            ' listed adds no filter, so all cars on the track come back.
            Select Case UCase(sEventType)
                Case "LOADINV", "UNLOADINV"
                    Sql = Sql & " and (loadempty like '" &
                    IIf(UCase(sEventType) = "LOADINV", "E%", "L%") & "'" &
                             IIf(UCase(sEventType) = "LOADINV",
                             " or LoadEmpty is null or LoadEmpty = ''", "") & ")"
                ' These inventory events drop cars coded D or O. Under SQL's NOT IN rules a row
                ' with a null loadempty is also dropped, because the comparison is not true for
                ' null.
                Case "STOREINV", "CONSTRUCTIVEINV", "ACTUALINV"
                    Sql = Sql & " and loadempty not in ('D','O') "
            End Select
            Sql = Sql & "  order by tracksequence, equipinit, equipnbr"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = Sql

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Filters and orders exactly like GetTargetedCarListINV but starts from RetrieveSQL_InvCarsCE.
    ''' The rows are the same; the columns carry bracketed captions and begin with an empty Sel
    ''' column.
    ''' </summary>
    Public Function GetTargetedCarListINVCE(sStationID As String, sTrackID As String, sEventType As String) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing
        Dim Sql As String = String.Empty

        If (Trim(sqlconn) = "") Then Return Nothing
        Try
            Sql = RetrieveSQL_InvCarsCE(sStationID, sTrackID)

            Select Case UCase(sEventType)
                Case "LOADINV", "UNLOADINV"
                    Sql = Sql & " and (loadempty like '" &
                    IIf(UCase(sEventType) = "LOADINV", "E%", "L%") & "'" &
                             IIf(UCase(sEventType) = "LOADINV",
                             " or LoadEmpty is null or LoadEmpty = ''", "") & ")"
                Case "STOREINV", "CONSTRUCTIVEINV", "ACTUALINV"
                    Sql = Sql & " and loadempty not in ('D','O') "
            End Select
            Sql = Sql & "  order by tracksequence, equipinit, equipnbr"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = Sql

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only builds and returns SQL text; nothing runs here. The query lists one train's cars from
    ''' TrainDetail with an empty Sel column, seqNo and seqID both taken from trainsequence, and
    ''' block and switch destinations joined to their addresses. It also adds a fixed-width
    ''' confirmation line and an empty checked column. The caller must run the text itself.
    ''' </summary>
    Public Function ResequenceSQL_TrainMenu(intHeaderID As Integer) As String
        Dim Sql As String = ""
        Sql = "select '' as Sel,trainsequence as seqNo, equipinit, equipnbr, "
        Sql = Sql & " loadempty, cartype, " &
        " blockto + ' ' +  blocktoaddr as blockto, switchto + ' ' + " &
         "switchtoaddr as switchto, "
        Sql = Sql & " UNNAnbr, "

        ' The confirmation line is: sequence right-aligned in 5, a space, init left-aligned in 4,
        ' a space, number right-aligned in 6, a space, then loadempty in 3, car type in 4,
        ' commodity in 13 and UN number in 8, all left-aligned. Example: sequence 7, init 'ABCX'
        ' and number 1234 begin the line as four spaces, '7 ABCX', two spaces and '1234 '. A null
        ' or empty field (other than the sequence) becomes blanks of its width, so later fields
        ' stay aligned.
        Sql = Sql & "  Space(5 - len(" & SetNVC("trainsequence") & "))  + " & SetNVC("trainsequence")
        Sql = Sql & " + ' ' +  "
        Sql = Sql & " case when equipinit is null or equipinit = '' then  space(4) else "
        Sql = Sql & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
        Sql = Sql & " + ' ' +  "
        Sql = Sql & " case when equipnbr is null or equipnbr = '' then  space(6) else "
        Sql = Sql & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
        Sql = Sql & " +  ' ' +  "
        Sql = Sql & " case when loadempty is null or loadempty = '' then  space(3) else "
        Sql = Sql & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
        Sql = Sql & " +  "
        Sql = Sql & " case when cartype is null or cartype = '' then  space(4) else "
        Sql = Sql & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
        Sql = Sql & " +  "
        Sql = Sql & " case when stccdesc is null or stccdesc = '' then  space(13) else "

        ' stccdesc is trimmed, cut to its first 12 characters and trimmed again, then padded to
        ' 13. A description that fills all 12 characters therefore still leaves one blank before
        ' the UN number.
        Sql = Sql & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
        Sql = Sql & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

        Sql = Sql & " +  "
        Sql = Sql & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
        Sql = Sql & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
        Sql = Sql & " as confirmation,trainsequence as seqID, "
        Sql = Sql & " '' as checked "
        ' intHeaderID is an Integer, so concatenating it adds only digits to the SQL.
        Sql = Sql & " from traindetail where headerid = " & intHeaderID & ""
        Sql = Sql & "  order by trainsequence, equipinit, equipnbr"

        Return Sql
    End Function

    ''' <summary>
    ''' Builds, but does not run, the base query over Inventory for one station and track. It
    ''' returns the raw car columns plus the same fixed-width confirmation line as
    ''' ResequenceSQL_TrainMenu, here built from tracksequence instead of trainsequence.
    ''' </summary>
    Public Function RetrieveSQL_InvCars(sStationID As String, sTrackID As String) As String
        Dim Sql As String = "select inventoryid, tracksequence, equipinit, equipnbr, loadempty, cartype,"
        Sql = Sql & " blockto + ' ' +  blocktoaddr as blockto, switchto + ' ' + switchtoaddr as switchto,  "
        Sql = Sql & " switchinstructions, substring(stccdesc, 1, 12) as stccdesc,  UNNANbr, "
        Sql = Sql & "  badorderind, specialinstructions, ai, track, spot, lastmove, icroad, icdatetime, "

        Sql = Sql & "  Space(5 - len(" & SetNVC("tracksequence") & "))  + " & SetNVC("tracksequence")

        Sql = Sql & " + ' ' +  "
        Sql = Sql & " case when equipinit is null or equipinit = '' then  space(4) else "
        Sql = Sql & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
        Sql = Sql & " + ' ' +  "
        Sql = Sql & " case when equipnbr is null or equipnbr = '' then  space(6) else "
        Sql = Sql & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
        Sql = Sql & " +  ' ' +  "
        Sql = Sql & " case when loadempty is null or loadempty = '' then space(3) else "
        Sql = Sql & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
        Sql = Sql & " +  "
        Sql = Sql & " case when cartype is null or cartype = '' then space(4) else "
        Sql = Sql & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
        Sql = Sql & " +  "
        Sql = Sql & " case when stccdesc is null or stccdesc = '' then  space(13) else "

        Sql = Sql & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
        Sql = Sql & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

        Sql = Sql & " +  "
        Sql = Sql & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
        Sql = Sql & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
        Sql = Sql & " as confirmation ,"
        Sql = Sql & " '' as checked "
        ' Single quotes in the station and track ids are doubled before the ids go between quotes.
        ' The text ends right after the track condition, with no ORDER BY, because
        ' GetTargetedCarListINV appends ' and ...' filters and then its own order clause.
        Sql = Sql & " from Inventory  where stationid = '" & Replace(sStationID, "'", "''") & "' and "
        Sql = Sql & " trackid = '" & Replace(sTrackID, "'", "''") & "'"
        Return Sql

    End Function

    ''' <summary>
    ''' Selects the same rows and builds the same confirmation and checked columns as
    ''' RetrieveSQL_InvCars, and also stops after the WHERE. The raw columns are renamed to
    ''' bracketed captions such as [Car Init] and [Interchange Date], an empty Sel column leads, and
    ''' the trimmed stccdesc appears as Commodity.
    ''' </summary>
    Public Function RetrieveSQL_InvCarsCE(sStationID As String, sTrackID As String) As String
        Dim Sql As String = "select '' as Sel, inventoryid as [ID], tracksequence as Seq, equipinit as [Car Init], equipnbr as [Car Nbr], loadempty as LE, cartype as [Type],"
        Sql = Sql & " blockto + ' ' +  blocktoaddr as [Block To], switchto + ' ' + switchtoaddr as [Switch To],  "
        Sql = Sql & " switchinstructions as [Switch Instructions], substring(stccdesc, 1, 12) as Commodity,  UNNANbr as [UN Nbr], "
        Sql = Sql & "  badorderind as [Bad Order],  specialinstructions as [Special Instructions], ai as [AI], track as [Track], "
        Sql = Sql & " spot as [Spot], lastmove as [Last Move], icroad as [Interchange Road], icdatetime as [Interchange Date], "

        Sql = Sql & "  Space(5 - len(" & SetNVC("tracksequence") & "))  + " & SetNVC("tracksequence")

        Sql = Sql & " + ' ' +  "
        Sql = Sql & " case when equipinit is null or equipinit = '' then  space(4) else "
        Sql = Sql & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
        Sql = Sql & " + ' ' +  "
        Sql = Sql & " case when equipnbr is null or equipnbr = '' then  space(6) else "
        Sql = Sql & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
        Sql = Sql & " +  ' ' +  "
        Sql = Sql & " case when loadempty is null or loadempty = '' then space(3) else "
        Sql = Sql & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
        Sql = Sql & " +  "
        Sql = Sql & " case when cartype is null or cartype = '' then space(4) else "
        Sql = Sql & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
        Sql = Sql & " +  "
        Sql = Sql & " case when stccdesc is null or stccdesc = '' then  space(13) else "

        Sql = Sql & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
        Sql = Sql & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

        Sql = Sql & " +  "
        Sql = Sql & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
        Sql = Sql & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
        Sql = Sql & " as confirmation ,"
        Sql = Sql & " '' as checked "
        Sql = Sql & " from Inventory  where stationid = '" & Replace(sStationID, "'", "''") & "' and "
        Sql = Sql & " trackid = '" & Replace(sTrackID, "'", "''") & "'"
        Return Sql

    End Function

    ''' <summary>
    ''' Lists all of one station's tracks with counts of loaded, empty, operating and total cars
    ''' plus summed length and weight. The first half of the UNION aggregates tracks that have
    ''' inventory rows with a non-empty trackid. The second half adds the station's tracks that have
    ''' no inventory rows, with zero in every total. Returns Nothing on a blank connection string or
    ''' a failed query.
    ''' </summary>
    Public Function GetTargetedTrackList(sStationID As String, Optional bTrackNameId As Boolean = True) As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing
        Dim strsql As String = String.Empty

        If (Trim(sqlconn) = "") Then Return Nothing
        Try
            strsql = " SELECT tracks.Trackid as TrackID, tracks.trackname as TrackName,  " &
                    "count(CASE WHEN loadempty Like 'L%' THEN isnull(Inventory.tracksequence,0) END) as TotalLoaded, " &
                      "count(Case WHEN (loadempty Like 'E%' or loadempty = 'W'  " &
                      "or loadempty = '' or loadempty Is Null)  " &
                      "THEN isnull(Inventory.tracksequence,0) END) as TotalEmpty, " &
                      "count(CASE loadempty WHEN 'D' Then isnull(Inventory.tracksequence,0) When 'O' Then  " &
                      "isnull(Inventory.tracksequence,0) END) as TotalOperating," &
                      "count(isnull(Inventory.tracksequence,0)) as TotalCount, " &
                      "sum(carlength) as TotalLength,sum(carweight) as TotalWeight,"
            ' When bTrackNameId is True, both halves gain TrackNameID: the trimmed track id padded
            ' to 10, a space, then the trimmed name padded to 19. Example: 'T1' and 'Yard' give
            ' 'T1' + 8 spaces + ' ' + 'Yard' + 15 spaces, 30 characters. The same flag must add
            ' the column to both halves, because UNION requires the halves to have equal column
            ' counts.
            If bTrackNameId Then
                strsql += "ltrim(rtrim(tracks.Trackid)) + space(10-len(ltrim(rtrim(tracks.Trackid)))) + ' ' +  " &
                                "ltrim(rtrim(tracks.trackname)) + space(19-len(ltrim(rtrim(tracks.trackname)))) as TrackNameID,"
            End If
            strsql += " '' as checked " &
                    "FROM tracks Inner Join inventory on inventory.stationid = tracks.stationid  " &
                    "And inventory.trackid = tracks.trackid " &
                    "Where Inventory.StationID = '" & Replace(sStationID, "'", "''") & "' " &
                    " And inventory.trackid <> '' " &
                    "Group By tracks.Trackid, tracks.trackname " &
                    " UNION " &
                    " select tracks.Trackid as TrackID, tracks.trackname as TrackName, 0 as TotalLoaded, 0 as TotalEmpty, " &
                    " 0 as TotalOperating, 0 as TotalCount, 0 as TotalLength, 0 as TotalWeight, "
            If bTrackNameId Then
                strsql = strsql &
                         "ltrim(rtrim(tracks.Trackid)) + space(10-len(ltrim(rtrim(tracks.Trackid)))) + ' ' +  " &
                         "ltrim(rtrim(tracks.trackname)) + space(19-len(ltrim(rtrim(tracks.trackname)))) as TrackNameID,"
            End If

            ' The zero half takes the station's tracks whose id appears in none of that station's
            ' Inventory rows. The NOT IN subquery gets the same doubled-quote station literal. The
            ' final ORDER BY sorts the merged result.
            strsql = strsql & " '' as checked From tracks Where StationId = '" & Replace(sStationID, "'", "''") & "' And " &
                     "TrackId Not In (Select Distinct TrackId From Inventory Where StationId = '" & Replace(sStationID, "'", "''") & "') " &
                     "Order By tracks.Trackid, tracks.trackname"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = strsql

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Aggregates the same columns as GetTargetedTrackList but has no zero-row UNION half. Only
    ''' tracks that hold at least one inventory row with a non-empty trackid appear, sorted by track
    ''' id and name.
    ''' </summary>
    Public Function GetTargetedTrackListWCarCount(sStationID As String, Optional bTrackNameId As Boolean = True, Optional bCustomerTracksOnly As Boolean = False) As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing
        Dim strsql As String = String.Empty

        If (Trim(sqlconn) = "") Then Return Nothing
        Try
            strsql = " SELECT tracks.Trackid as TrackID, tracks.trackname as TrackName,  " &
                     "count(CASE WHEN loadempty Like 'L%' THEN isnull(Inventory.tracksequence,0) END) as TotalLoaded, " &
                      "count(Case WHEN (loadempty Like 'E%' or loadempty = 'W'  " &
                      "or loadempty = '' or loadempty Is Null)  " &
                      "THEN isnull(Inventory.tracksequence,0) END) as TotalEmpty, " &
                      "count(CASE loadempty WHEN 'D' Then isnull(Inventory.tracksequence,0) When 'O' Then  " &
                      "isnull(Inventory.tracksequence,0) END) as TotalOperating," &
                      "count(isnull(Inventory.tracksequence,0)) as TotalCount, " &
                      "sum(carlength) as TotalLength,sum(carweight) as TotalWeight,"
            If bTrackNameId Then
                strsql += "ltrim(rtrim(tracks.Trackid)) + space(10-len(ltrim(rtrim(tracks.Trackid)))) + ' ' +  " &
                                "ltrim(rtrim(tracks.trackname)) + space(19-len(ltrim(rtrim(tracks.trackname)))) as TrackNameID,"
            End If
            strsql += " '' as checked  " &
                    " FROM tracks  " &
                    "Inner Join inventory on inventory.stationid = tracks.stationid   " &
                    " And inventory.trackid = tracks.trackid  " &
                    "Where Inventory.StationID = '" & Replace(sStationID, "'", "''") & "'   " &
                    " And inventory.trackid <> '' "

            ' bCustomerTracksOnly adds the type test before GROUP BY, so it filters car rows
            ' before they are counted. With the flag off, tracks of every type are included.
            If bCustomerTracksOnly Then strsql += " And tracks.type = 'P' "

            strsql += "   Group By tracks.Trackid, tracks.trackname " &
                    " Order By tracks.Trackid, tracks.trackname"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = strsql

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The connection is opened for the returned reader to read through, and closing the reader
    ''' closes it. Returns Nothing when the connection string is blank or the query fails.
    ''' </summary>
    Public Function GetGenericDataReader(sSQL As String) As SqlCeDataReader
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            ' The connection is opened here, unlike the Fill-based methods where the adapter opens
            ' it as needed, because ExecuteReader needs an open connection.
            ' CommandBehavior.CloseConnection hands the connection's closing to the returned
            ' reader.
            sqlConnect.Open()
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = sSQL
            Return sqlComm.ExecuteReader(CommandBehavior.CloseConnection)
        Catch
            ' The connection is closed only on failure. On success nothing here may close it,
            ' since the caller's reader still reads through it.
            If Not sqlConnect Is Nothing Then sqlConnect.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs the given SELECT text unchanged and returns the filled DataSet, one table per result.
    ''' Any values in the text must already be quoted and escaped by the caller. Returns Nothing on
    ''' a blank connection string or any error.
    ''' </summary>
    Public Function GetGenericDataSet(sSQL As String) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If (Trim(sqlconn) = "") Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = sSQL

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs one non-query statement in its own transaction and returns True after commit. Any error
    ''' rolls the transaction back and returns False, so a statement that touches many rows applies
    ''' in full or not at all. A blank connection string returns False before anything opens.
    ''' </summary>
    Public Function ExecuteGenericSQL(ByVal sSQL As String) As Boolean
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlTrans As SqlCeTransaction = Nothing

        If Trim(sqlconn) = "" Then Return False
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction()
            ' CreateCommand replaces the command made at declaration with one bound to this
            ' connection. It is then given the transaction, so the Rollback in the Catch undoes
            ' its work.
            sqlComm = sqlConnect.CreateCommand()
            sqlComm.CommandText = sSQL
            sqlComm.Transaction = sqlTrans
            sqlComm.ExecuteNonQuery()
            sqlTrans.Commit()
            Return True
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
            Return False
        Finally
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs a scalar query and writes the first column of the first row, converted by CType to
    ''' String, into sSingleValue. With no rows, ExecuteScalar gives Nothing and the value becomes
    ''' Nothing. With a blank connection string, or any error such as converting a null column, the
    ''' Catch swallows it and the ByRef value stays as the caller passed it. Callers therefore
    ''' pre-set it: CheckInventory and IsInventoryDataFresh start from String.Empty.
    ''' </summary>
    Public Sub ReturnSingleValue(ByVal sSQL As String, ByRef sSingleValue As String)
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand

        If Trim(sqlconn) = "" Then Return
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = sSQL
            sSingleValue = CType(sqlComm.ExecuteScalar, String)
        Catch ex As Exception
        Finally
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs one INSERT and returns the identity value it generated. The return value starts at -1
    ''' and stays -1 on a blank connection string or any failure, and on failure the insert is
    ''' rolled back.
    ''' </summary>
    Public Function InsertSQLReturnIdentity(ByVal sSQL As String) As Integer
        InsertSQLReturnIdentity = -1

        If Trim(sqlconn) = "" Then Return InsertSQLReturnIdentity

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing

        Dim sqlComm As New SqlCeCommand

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction()
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = sSQL
            sqlComm.Transaction = sqlTrans
            sqlComm.ExecuteNonQuery()
            ' Runs on the same connection and transaction as the insert, and before Commit,
            ' because @@IDENTITY reports the last identity value generated on this connection.
            sqlComm.CommandText = "Select @@IDENTITY"
            InsertSQLReturnIdentity = CInt(sqlComm.ExecuteScalar)
            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            If Not sqlTrans Is Nothing Then
                If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
                sqlTrans = Nothing
            End If

            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Fills a new DataSet from sSQL through a new SqlCeDataAdapter and hands both back through the
    ''' ByRef parameters. The caller can then edit rows and pass the same pair to
    ''' WriteBackGenericDynamicDS. The adapter is built from the connection string and opens and
    ''' closes its own connection during Fill. Returns True after a successful fill, False on a
    ''' blank string or any error.
    ''' </summary>
    Public Function SetupGenericDynamicDS(ByRef dstData As DataSet,
                                          ByRef sqlAdptr As SqlCeDataAdapter,
                                          ByVal sSQL As String,
                                          ByVal sTable As String) As Boolean
        Dim sqlConnect As SqlCeConnection = Nothing

        SetupGenericDynamicDS = False

        If Trim(sqlconn) = "" Then Return False

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlAdptr = New SqlCeDataAdapter(sSQL, sqlconn)
            ' With this setting, Update marks each row it writes as unchanged. A later Update on
            ' the same DataSet therefore does not send those edits again.
            sqlAdptr.AcceptChangesDuringUpdate = True

            dstData = New DataSet
            sqlAdptr.Fill(dstData)

            SetupGenericDynamicDS = True
        Catch ex As Exception
            SetupGenericDynamicDS = False
        Finally
            sqlConnect.Close()
            sqlConnect.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Wraps the adapter in a SqlCeCommandBuilder so Update can generate INSERT, UPDATE and DELETE
    ''' commands from the adapter's SELECT, then writes all pending changes in dstdata. Generated
    ''' commands need the SELECT to return a primary-key or unique column; without one Update throws
    ''' and this returns False. The move methods select InventoryID or HeaderID alongside the
    ''' sequence column they renumber. Returns True on success.
    ''' </summary>
    Public Function WriteBackGenericDynamicDS(ByVal sqlAdptr As SqlCeDataAdapter, dstdata As DataSet)
        Dim sqlDataCmdBuilder As New SqlCeCommandBuilder(sqlAdptr)

        WriteBackGenericDynamicDS = False
        Try
            sqlAdptr.Update(dstdata)
            sqlDataCmdBuilder.Dispose()
            Return True
        Catch
            Return False
        Finally
            sqlDataCmdBuilder.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Replaces the whole BadOrderCodes table inside one transaction. All rows are deleted, then
    ''' one row is inserted per badorder element: the trimmed code attribute at ordinal 0 and the
    ''' trimmed element text at ordinal 1. Any failure rolls back and keeps the old codes, including
    ''' malformed XML or a missing code attribute (GetNamedItem gives Nothing and .Value throws).
    ''' </summary>
    Public Sub UpdateBadOrderCodes(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From BadOrderCodes"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            ' TableDirect with an updatable result set opens the base table itself, so rows go in
            ' through SqlCeUpdatableRecord without INSERT statements. The ordinals given to
            ' SetString follow the table's column order.
            sqlComm.CommandText = "BadOrderCodes"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            ' One record is reused for all rows. Each pass overwrites the ordinals it uses before
            ' Insert adds a row from the record's current values.
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmldoc As New XmlDocument
            Dim xmlnodelist As XmlNodeList
            Dim xmlNode As XmlNode
            ' Setting XmlResolver to Nothing stops LoadXml from fetching any external DTD or
            ' entity the message refers to. The other XML loaders in this class do the same.
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(psData)

            ' The path starts at the document node, so the root element must be msg. A message
            ' with another root, or with no badorder elements, inserts nothing, and the committed
            ' delete leaves the table empty.
            xmlnodelist = xmldoc.SelectNodes("msg/listbadorders/badorder")
            For Each xmlNode In xmlnodelist
                sqlUpdtRec.SetString(0, xmlNode.Attributes.GetNamedItem("code").Value.Trim)
                sqlUpdtRec.SetString(1, xmlNode.InnerText.Trim)
                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            ' Commit runs only after every insert succeeded and the result set is closed, so the
            ' delete and the new rows become visible together.
            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Stations inside one transaction, as UpdateBadOrderCodes does for its table. It
    ''' reads station elements under msg/liststations, writing the trimmed id attribute at ordinal
    ''' 0, the trimmed text at ordinal 1 and this call's timestamp at ordinal 2. Any failure rolls
    ''' back to the previous stations.
    ''' </summary>
    Public Sub UpdateStations(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        ' Captured once, before any row is written, so all stations inserted by this call share
        ' one timestamp to the millisecond. CDate turns the text back into a date for each row.
        Dim dtmLastUpdateDateTime As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From Stations"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "Stations"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmldoc As New XmlDocument
            Dim xmlnodelist As XmlNodeList
            Dim xmlNode As XmlNode
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(psData)
            xmlnodelist = xmldoc.SelectNodes("msg/liststations/station")
            For Each xmlNode In xmlnodelist
                sqlUpdtRec.SetString(0, xmlNode.Attributes.GetNamedItem("id").Value.Trim)
                sqlUpdtRec.SetString(1, xmlNode.InnerText.Trim)
                sqlUpdtRec.SetSqlDateTime(2, CDate(dtmLastUpdateDateTime))
                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Tracks from track elements under msg/listtracks, all within one transaction. The
    ''' station attribute goes to ordinal 0, id to 1, the element text to 2, this call's timestamp
    ''' to 5 and the type attribute to 6. Ordinals 3 and 4 are not set here.
    ''' </summary>
    Public Sub UpdateTracks(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim dtmLastUpdateDateTime As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From Tracks"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "Tracks"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmldoc As New XmlDocument
            Dim xmlnodelist As XmlNodeList
            Dim xmlNode As XmlNode
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(psData)

            xmlnodelist = xmldoc.SelectNodes("msg/listtracks/track")
            For Each xmlNode In xmlnodelist
                sqlUpdtRec.SetString(0, xmlNode.Attributes.GetNamedItem("station").Value.Trim)
                sqlUpdtRec.SetString(1, xmlNode.Attributes.GetNamedItem("id").Value.Trim)
                sqlUpdtRec.SetString(2, xmlNode.InnerText.Trim)
                sqlUpdtRec.SetSqlDateTime(5, CDate(dtmLastUpdateDateTime))
                ' A track element without a type attribute throws here, and the whole load rolls
                ' back, not only that track.
                sqlUpdtRec.SetString(6, xmlNode.Attributes.GetNamedItem("type").Value.Trim)
                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads inventory cars from an XML message in one transaction. It first deletes old Inventory
    ''' rows, either all of them or only those of the stations the message names. It then inserts
    ''' one row per inv element, parsing the fixed-width text by character position, and finally
    ''' stamps inventorylastupdate on the same stations. psStationList is overwritten from the
    ''' message before use, so the caller's value has no effect.
    ''' </summary>
    Public Sub UpdateInventory(ByVal psData As String, ByVal psStationList As String)
        If Trim(sqlconn) = "" Then Return

        Dim strStationID As String = String.Empty
        Dim strCarData As String = String.Empty
        Dim strActualMoveDateTime As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            Dim xmlDoc As New XmlDocument
            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode
            Dim xmlNode1 As XmlNode
            Dim dtmMovementDate As String = String.Empty
            Dim dtmMovementTime As String = String.Empty
            Dim strMovementDate As String = String.Empty

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(psData)
            xmlNodeList = xmlDoc.SelectNodes("msg/listinventory")
            ' The number of attributes on the first listinventory element sets the scope. With
            ' exactly one attribute the whole table is cleared and every station is stamped later.
            ' Otherwise the stations attribute becomes a quoted IN list; with no attributes at all
            ' that lookup gives Nothing, .Value throws and the load rolls back. Item(0) also
            ' throws when the message has no listinventory element.
            If xmlNodeList.Item(0).Attributes.Count = 1 Then
                psStationList = String.Empty
                sqlComm.CommandText = "Delete From Inventory"
            Else
                ' Quotes are doubled, then each comma becomes ',' so the list fits inside ('...').
                ' Example: AB,C'D becomes AB','C''D, and the format below yields In ('AB','C''D').
                ' A space after a comma is kept inside the quotes and becomes part of the id being
                ' matched.
                psStationList = xmlNodeList.Item(0).Attributes.GetNamedItem("stations").Value.Replace("'", "''").Replace(",", "','")
                sqlComm.CommandText = String.Format("Delete From Inventory Where StationId In ('{0}')", psStationList)
            End If

            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "Inventory"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            ' Each station element's id is trimmed once and written to ordinal 3 of each car under
            ' it. The cars are that station's inv child elements, so one message can load several
            ' stations.
            xmlNodeList = xmlDoc.SelectNodes("msg/listinventory/station")
            For Each xmlNode In xmlNodeList
                strStationID = xmlNode.Attributes.GetNamedItem("id").Value.Trim
                For Each xmlNode1 In xmlNode.SelectNodes("inv")
                    strCarData = xmlNode1.InnerText
                    ' Each inv text is a fixed-width record read with Substring, so it must be at
                    ' least 224 characters; a shorter one throws and rolls back the whole load.
                    ' The ordinals match the ones SetoutCarsForTrain fills by name. Characters 0-3
                    ' go to ordinal 1 (equipinit there), and 4-9 are parsed as an integer for
                    ' ordinal 2 (equipnbr).
                    sqlUpdtRec.SetString(1, strCarData.Substring(0, 4).Trim)
                    sqlUpdtRec.SetInt32(2, CInt(strCarData.Substring(4, 6).Trim))
                    sqlUpdtRec.SetString(3, strStationID)
                    ' Characters 10-19 go to ordinal 4, the ordinal SetoutCarsForTrain fills with
                    ' the track id. Characters 20-22 are parsed as an integer for ordinal 5, the
                    ' track sequence. A blank number field at ordinal 2 or 5 makes CInt throw and
                    ' aborts the load.
                    sqlUpdtRec.SetString(4, strCarData.Substring(10, 10).Trim)
                    sqlUpdtRec.SetInt32(5, CInt(strCarData.Substring(20, 3).Trim))
                    ' Characters 25-27 are the car type at ordinal 6, and 35-49 the commodity
                    ' description at ordinal 7. Characters 56-64 and 65-67 give the block
                    ' destination and its address at ordinals 8 and 9.
                    sqlUpdtRec.SetString(6, strCarData.Substring(25, 3).Trim)
                    sqlUpdtRec.SetString(7, strCarData.Substring(35, 15).Trim)
                    sqlUpdtRec.SetString(8, strCarData.Substring(56, 9).Trim)
                    sqlUpdtRec.SetString(9, strCarData.Substring(65, 3).Trim)
                    ' The positions are out of order here: characters 23-24, the load/empty code,
                    ' go to ordinal 10. Then come 68-76 and 77-79 for the switch destination and
                    ' address at 11 and 12, 28-34 for the commodity code at 13, and 50-55 for the
                    ' UN number at 14.
                    sqlUpdtRec.SetString(10, strCarData.Substring(23, 2).Trim)
                    sqlUpdtRec.SetString(11, strCarData.Substring(68, 9).Trim)
                    sqlUpdtRec.SetString(12, strCarData.Substring(77, 3).Trim)
                    sqlUpdtRec.SetString(13, strCarData.Substring(28, 7).Trim)
                    sqlUpdtRec.SetString(14, strCarData.Substring(50, 6).Trim)
                    ' Length (80-82) and weight (83-88) may be blank. IIf turns a blank into 0
                    ' before CInt, so a car without them is stored with 0 at ordinals 15 and 16
                    ' rather than aborting the load.
                    sqlUpdtRec.SetInt32(15, CInt(IIf(strCarData.Substring(80, 3).Trim = String.Empty, 0, strCarData.Substring(80, 3).Trim)))
                    sqlUpdtRec.SetInt32(16, CInt(IIf(strCarData.Substring(83, 6).Trim = String.Empty, 0, strCarData.Substring(83, 6).Trim)))
                    ' Ordinals 17 to 22 take characters 89, 90-91, 92-101, 102-103, 104-107 and
                    ' 108-111 as trimmed text, with no conversion.
                    sqlUpdtRec.SetString(17, strCarData.Substring(89, 1).Trim)
                    sqlUpdtRec.SetString(18, strCarData.Substring(90, 2).Trim)
                    sqlUpdtRec.SetString(19, strCarData.Substring(92, 10).Trim)
                    sqlUpdtRec.SetString(20, strCarData.Substring(102, 2).Trim)
                    sqlUpdtRec.SetString(21, strCarData.Substring(104, 4).Trim)
                    sqlUpdtRec.SetString(22, strCarData.Substring(108, 4).Trim)
                    ' Characters 112-119 hold a date as yyyyMMdd and 120-123 a time as HHmm. A
                    ' blank date stores DBNull at ordinal 23. A non-blank date with a blank time
                    ' throws when the time is sliced, and the load rolls back.
                    dtmMovementDate = strCarData.Substring(112, 8).Trim
                    dtmMovementTime = strCarData.Substring(120, 4).Trim
                    If String.IsNullOrEmpty(dtmMovementDate) Then
                        sqlUpdtRec.SetValue(23, DBNull.Value)
                    Else
                        ' The date slices are reordered into MM/dd/yyyy HH:mm and parsed with the
                        ' invariant culture, so the device's regional settings cannot swap month
                        ' and day.
                        sqlUpdtRec.SetDateTime(23, Date.Parse(String.Format("{0}/{1}/{2} {3}:{4}", dtmMovementDate.Substring(4, 2), dtmMovementDate.Substring(6, 2), dtmMovementDate.Substring(0, 4), dtmMovementTime.Substring(0, 2), dtmMovementTime.Substring(2, 2)), System.Globalization.CultureInfo.InvariantCulture))
                    End If
                    ' Characters 124-163 and 164-223 are the last two text fields, 40 and 60 wide.
                    ' The second one sets the 224-character minimum record length.
                    sqlUpdtRec.SetString(24, strCarData.Substring(124, 40).Trim)
                    sqlUpdtRec.SetString(25, strCarData.Substring(164, 60).Trim)

                    sqlResults.Insert(sqlUpdtRec)
                Next
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            ' The stamp runs in the same transaction, after the inserts, so a station's
            ' inventorylastupdate changes only when its load succeeds. With no station list, every
            ' station is stamped, including those the message carried no cars for.
            sqlComm.CommandType = CommandType.Text
            If psStationList.Trim.Length = 0 Then
                sqlComm.CommandText = String.Format("Update Stations Set inventorylastupdate = '{0}'", strActualMoveDateTime)
            Else
                sqlComm.CommandText = String.Format("Update Stations Set inventorylastupdate = '{0}' Where stationid in ('{1}')", strActualMoveDateTime, psStationList)
            End If
            sqlComm.ExecuteNonQuery()

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces all train data. Every TrainDetail row is deleted before every TrainHeader row, so
    ''' no detail is left referring to a removed header. Then one header row is inserted per train
    ''' element under msg/listtrainheaders. All of this is one transaction, and any failure restores
    ''' the previous trains.
    ''' </summary>
    Public Sub UpdateTrainHeader(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim strStationID As String = String.Empty

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From TrainDetail"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "Delete From TrainHeader"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "TrainHeader"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmlDoc As New XmlDocument
            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode
            Dim strData As String = String.Empty

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(psData)
            xmlNodeList = xmlDoc.SelectNodes("msg/listtrainheaders/train")
            For Each xmlNode In xmlNodeList
                ' The element text is fixed-width and needs at least 17 characters. Character 0
                ' goes to ordinal 2, character 1 to 3, characters 2-8 to 5, 9-15 to 7 and 16 to 8.
                ' The id attribute goes to ordinal 1, and ordinal 0 is not set.
                strData = xmlNode.InnerText
                sqlUpdtRec.SetString(1, xmlNode.Attributes.GetNamedItem("id").Value.Trim)
                sqlUpdtRec.SetString(2, strData.Substring(0, 1).Trim)
                sqlUpdtRec.SetString(3, strData.Substring(1, 1).Trim)
                sqlUpdtRec.SetValue(4, DBNull.Value)
                sqlUpdtRec.SetString(5, strData.Substring(2, 7).Trim)
                ' The cntrl attribute is parsed as an integer for ordinal 6. A missing or
                ' non-numeric value rolls back the whole load. Ordinal 4 was set to DBNull just
                ' above.
                sqlUpdtRec.SetInt32(6, CInt(xmlNode.Attributes.GetNamedItem("cntrl").Value.Trim))
                sqlUpdtRec.SetString(7, strData.Substring(9, 7).Trim)
                sqlUpdtRec.SetString(8, strData.Substring(16, 1).Trim)
                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads car lists for the trains a message names, in one transaction. It deletes their
    ''' existing TrainDetail rows and inserts one row per detail element under each train. It then
    ''' stamps lastupdate on those headers and finally removes the headers and details of trains
    ''' flagged exists='NO'. Any failure rolls back all of it, including the first delete. The
    ''' headers must already exist, as UpdateTrainHeader loads them.
    ''' </summary>
    Public Sub UpdateTrainDetails(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim intHeaderID As Integer = 0
        Dim strControlNo As String = String.Empty
        Dim strTrainExists As String = String.Empty
        Dim strDetail As String = String.Empty
        Dim strTrainControlNos As String = String.Empty
        Dim strDeleteInProgress As String = String.Empty
        Dim strActualMoveDateTime As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing
        Dim sqlComm2 As New SqlCeCommand

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            Dim xmlDoc As New XmlDocument
            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode
            Dim xmlNode1 As XmlNode

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(psData)
            xmlNodeList = xmlDoc.SelectNodes("msg/listtraindetails")
            ' The cntrl attribute on listtraindetails is a comma list of control numbers.
            ' FormatIntegerList reparses each one as a number, so the list can go into IN (...)
            ' without quotes. Example: ' 12, 7 ,' becomes '12,7'. A non-numeric entry throws and
            ' rolls back; an empty list gives 'In ()', which the SQL engine rejects.
            strTrainControlNos = FormatIntegerList(xmlNodeList.Item(0).Attributes.GetNamedItem("cntrl").Value)

            sqlComm.CommandText = String.Format("Delete From TrainDetail Where HeaderId In (Select HeaderId From TrainHeader Where TrainControlNBr In ({0}))", strTrainControlNos)
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm2.Connection = sqlConnect
            sqlComm2.CommandType = CommandType.Text
            ' Prepared once on the same connection and then run once per detail row, looking up
            ' the header id for the current control number.
            sqlComm2.CommandText = "Select HeaderId from TrainHeader Where TrainControlNbr = @TrainCtlNo"
            sqlComm2.Parameters.Add(New SqlCeParameter("@TrainCtlNo", SqlDbType.Int))
            sqlComm2.Prepare()

            sqlComm.CommandText = "TrainDetail"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            xmlNodeList = xmlDoc.SelectNodes("msg/listtraindetails/train")
            For Each xmlNode In xmlNodeList
                strControlNo = xmlNode.Attributes.GetNamedItem("cntrl").Value.Trim
                strTrainExists = xmlNode.Attributes.GetNamedItem("exists").Value.Trim
                For Each xmlNode1 In xmlNode.SelectNodes("detail")
                    strDetail = xmlNode1.InnerText
                    ' The control number text goes into an Int parameter, so it must be numeric.
                    ' When no header has that number, ExecuteScalar gives Nothing, CInt turns it
                    ' into 0, and the details are written with header id 0.
                    sqlComm2.Parameters(0).Value = strControlNo
                    intHeaderID = CInt(sqlComm2.ExecuteScalar)
                    sqlUpdtRec.SetInt32(0, intHeaderID)
                    ' The seq attribute gives ordinal 1, the train sequence. The detail text is
                    ' fixed-width and needs at least 91 characters. The ordinals match
                    ' PickupCarsForTrain's mapping: 0-3 init at ordinal 2 and 4-9 number (parsed
                    ' as an integer) at 3. Then come 22-36 commodity description at 4, 10-11
                    ' load/empty at 5 and 12-14 car type at 6.
                    sqlUpdtRec.SetInt32(1, CInt(xmlNode1.Attributes.GetNamedItem("seq").Value.Trim))
                    sqlUpdtRec.SetString(2, strDetail.Substring(0, 4).Trim)
                    sqlUpdtRec.SetInt32(3, CInt(strDetail.Substring(4, 6).Trim))
                    sqlUpdtRec.SetString(4, strDetail.Substring(22, 15).Trim)
                    sqlUpdtRec.SetString(5, strDetail.Substring(10, 2).Trim)
                    sqlUpdtRec.SetString(6, strDetail.Substring(12, 3).Trim)
                    ' The text continues: 67-81 go to ordinal 7, 43-51 and 52-54 give the block
                    ' destination and address at 8 and 9, and 55-63 and 64-66 the switch
                    ' destination and address at 10 and 11. Characters 15-21 are the commodity
                    ' code at 12 and 37-42 the UN number at 13.
                    sqlUpdtRec.SetString(7, strDetail.Substring(67, 15).Trim)
                    sqlUpdtRec.SetString(8, strDetail.Substring(43, 9).Trim)
                    sqlUpdtRec.SetString(9, strDetail.Substring(52, 3).Trim)
                    sqlUpdtRec.SetString(10, strDetail.Substring(55, 9).Trim)
                    sqlUpdtRec.SetString(11, strDetail.Substring(64, 3).Trim)
                    sqlUpdtRec.SetString(12, strDetail.Substring(15, 7).Trim)
                    sqlUpdtRec.SetString(13, strDetail.Substring(37, 6).Trim)
                    ' Length (82-84) and weight (85-90) become 0 when blank before CInt, so a
                    ' detail without them still loads.
                    sqlUpdtRec.SetInt32(14, CInt(IIf(strDetail.Substring(82, 3).Trim = String.Empty, 0, strDetail.Substring(82, 3).Trim)))
                    sqlUpdtRec.SetInt32(15, CInt(IIf(strDetail.Substring(85, 6).Trim = String.Empty, 0, strDetail.Substring(85, 6).Trim)))
                    sqlResults.Insert(sqlUpdtRec)
                Next
                ' Trains whose exists attribute is 'NO' in any letter case are gathered into a
                ' comma list. Their details are still inserted above and are removed after the
                ' loop. A train element without an exists attribute throws and rolls back the
                ' load.
                If strTrainExists.ToUpper = "NO" Then
                    If String.IsNullOrEmpty(strDeleteInProgress) Then
                        strDeleteInProgress = strControlNo
                    Else
                        strDeleteInProgress = String.Format("{0},{1}", strDeleteInProgress, strControlNo)
                    End If
                End If
            Next

            sqlComm.CommandType = CommandType.Text
            ' Every control number in the cntrl list is stamped, including trains that had no
            ' detail elements. Those then show in GetTrainsDG through its zero-total half.
            sqlComm.CommandText = String.Format("Update TrainHeader Set lastupdate = '{0}' Where TrainControlNbr In ({1})", strActualMoveDateTime, strTrainControlNos)
            sqlComm.ExecuteNonQuery()
            ' Flagged trains are removed last, details first and then headers. The details just
            ' inserted for them are deleted too, so nothing of those trains remains after the
            ' commit.
            If Not String.IsNullOrEmpty(strDeleteInProgress) Then
                strDeleteInProgress = FormatIntegerList(strDeleteInProgress)
                sqlComm.CommandType = CommandType.Text
                sqlComm.CommandText = String.Format("Delete From TrainDetail Where HeaderId In (Select HeaderId From TrainHeader Where TrainControlNbr In ({0}))", strDeleteInProgress)
                sqlComm.ExecuteNonQuery()

                sqlComm.CommandText = String.Format("Delete From TrainHeader Where TrainControlNbr In ({0})", strDeleteInProgress)
                sqlComm.ExecuteNonQuery()
            End If

            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Moves chosen cars from a station track into a train. It opens a gap in the train's sequence
    ''' at the front, at the back or after a given car, copies the selected Inventory rows into
    ''' TrainDetail numbered from the gap's start, deletes them from Inventory and commits. It then
    ''' renumbers the cars left on the track 1, 2, 3 and so on. Returns an empty string on success
    ''' or the exception's message.
    ''' </summary>
    Public Function PickupCarsForTrain(ByVal strLocation As String, ByVal strStnID As String,
                                      ByVal strTrckID As String, ByVal Trainheaderid As Integer,
                                      ByVal fiCount As Integer, ByVal InsertAfterCarID As Integer,
                                      strCarSeqNo As String, Optional ByVal maOrderedArrayList As OrderedArray() = Nothing) As String
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdatableRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing
        Dim I As Integer = 0
        Dim lngArraySize As Long = 0

        Dim sSQLInvCars As String = String.Empty

        ' A blank connection string returns this message instead of an empty string, so a caller
        ' that treats empty as success sees it as a failure.
        If Trim(sqlconn) = "" Then Return "Connection String Not Found."

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            ' strLocation is compared case-sensitively, and any text other than the two exact
            ' phrases falls to the insert-after branch. At the front, the train's cars shift up by
            ' fiCount, because the new cars are numbered from 1. Example: with fiCount 3, sequence
            ' 1 becomes 990004 and then 4, freeing 1 to 3. fiCount must be at least the number of
            ' cars copied, or new numbers collide with shifted ones.
            If strLocation = "Front of Train" Then
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence " &
                                                                     "+ 990000 + " & fiCount &
                                                " where headerid = " & Trainheaderid
                sqlComm.ExecuteNonQuery()
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence - 990000 " &
                                                                    "where headerid = " & Trainheaderid
                sqlComm.ExecuteNonQuery()
                I = 1
            ElseIf strLocation = "Back of Train" Then
                ' At the back, numbering starts one past the train's highest sequence. An empty
                ' train gives a null maximum, so numbering starts at 1. Example: a maximum of 12
                ' gives I = 13.
                sqlComm.CommandText = "Select max (trainsequence) as trainsequence from traindetail " &
                                                    "where headerid = " & Trainheaderid
                sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Scrollable)
                If sqlResults.HasRows() Then
                    sqlResults.ReadFirst()
                    If sqlResults.IsDBNull(sqlResults.GetOrdinal("trainsequence")) Then
                        I = 0
                    Else
                        I = CInt(sqlResults.GetInt64(sqlResults.GetOrdinal("trainsequence")))
                    End If
                    I = I + 1
                End If
                sqlResults.Close()
                sqlResults.Dispose()
            Else
                ' Only cars after InsertAfterCarID move up by fiCount, and the new cars start at
                ' InsertAfterCarID + 1. The second statement brings back only rows above 990000,
                ' which assumes no sequence was that high before. Example: inserting after car 5
                ' with fiCount 2 turns 6 and 7 into 8 and 9, freeing 6 and 7.
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence " &
                                                                     "+ 990000 + " & fiCount &
                                                " where headerid = " & Trainheaderid &
                                                " and trainsequence > " & InsertAfterCarID
                sqlComm.ExecuteNonQuery()
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence - 990000 " &
                                                                    "where headerid = " & Trainheaderid &
                                                                    " and trainsequence > 990000"
                sqlComm.ExecuteNonQuery()
                I = InsertAfterCarID + 1
            End If

            ' Reads the chosen cars by track sequence, with text columns trimmed. Station and
            ' track ids are trimmed here but compared against trimmed, upper-cased column values.
            ' The match therefore succeeds only for ids passed in upper case.
            sSQLInvCars = "Select inventoryid, tracksequence, ltrim(rtrim(equipinit)) as equipinit, "
            sSQLInvCars = sSQLInvCars & " equipnbr,ltrim(rtrim(loadempty)) as loadempty,"
            sSQLInvCars = sSQLInvCars & " ltrim(rtrim(cartype)) as cartype,ltrim(rtrim(stccdesc)) as "
            sSQLInvCars = sSQLInvCars & " stccdesc,ltrim(rtrim(blockto)) as blockto, "
            sSQLInvCars = sSQLInvCars & " ltrim(rtrim(blocktoaddr)) as blocktoaddr,"
            sSQLInvCars = sSQLInvCars & " carlength, carweight, stcc, switchto, switchtoaddr, unnanbr"
            sSQLInvCars = sSQLInvCars & " from inventory where ltrim(rtrim(upper(stationid))) = "
            sSQLInvCars = sSQLInvCars & " '" & Replace(strStnID.Trim, "'", "''") & "' and ltrim(rtrim(upper(trackid))) = '"
            ' strCarSeqNo is a comma list of track sequences that FormatIntegerList cleans before
            ' it enters the IN clause. The same list selects the Inventory rows deleted further
            ' down.
            sSQLInvCars = sSQLInvCars & Replace(strTrckID.Trim, "'", "''") & "' and tracksequence in (" & FormatIntegerList(strCarSeqNo) & ") "
            sSQLInvCars = sSQLInvCars & " order by tracksequence"

            sqlComm.CommandText = sSQLInvCars
            Dim dsTrainData As New DataSet
            ' sqlComm already carries the open connection and the transaction, so this Fill reads
            ' inside the transaction. It sees the sequence shift made above.
            Dim dAdptr As New SqlCeDataAdapter(sqlComm)
            dAdptr.Fill(dsTrainData)

            sqlComm.CommandText = "TrainDetail"
            sqlComm.CommandType = CommandType.TableDirect
            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdatableRec = sqlResults.CreateRecord
            If dsTrainData.Tables.Count > 0 Then
                If dsTrainData.Tables(0).Rows.Count <> 0 Then
                    ' With maOrderedArrayList, cars go into the train in the array's order rather
                    ' than track order. For each entry, the rows are scanned for a tracksequence
                    ' equal to its iRecordID and the first match is written. An entry that matches
                    ' no selected row is skipped without using a sequence number.
                    If Not IsNothing(maOrderedArrayList) Then
                        For lngArraySize = 0 To maOrderedArrayList.GetUpperBound(0)
                            For Each drrow As DataRow In dsTrainData.Tables(0).Rows
                                If drrow.Item("tracksequence") = maOrderedArrayList(lngArraySize).iRecordID Then
                                    sqlUpdatableRec.SetInt32(0, Trainheaderid)
                                    sqlUpdatableRec.SetInt32(1, I)
                                    sqlUpdatableRec.SetString(2, CStr(drrow.Item("equipinit")))
                                    sqlUpdatableRec.SetInt32(3, CInt(drrow.Item("equipnbr")))
                                    sqlUpdatableRec.SetString(4, CStr(drrow.Item("stccdesc")))
                                    sqlUpdatableRec.SetString(5, CStr(drrow.Item("loadempty")))
                                    sqlUpdatableRec.SetString(6, CStr(drrow.Item("cartype")))
                                    sqlUpdatableRec.SetString(7, String.Empty)
                                    sqlUpdatableRec.SetString(8, CStr(drrow.Item("blockto")))
                                    sqlUpdatableRec.SetString(9, CStr(drrow.Item("blocktoaddr")))
                                    sqlUpdatableRec.SetString(10, CStr(drrow.Item("switchto")))
                                    sqlUpdatableRec.SetString(11, CStr(drrow.Item("switchtoaddr")))
                                    sqlUpdatableRec.SetString(12, CStr(drrow.Item("stcc")))
                                    sqlUpdatableRec.SetString(13, CStr(drrow.Item("unnanbr")))
                                    sqlUpdatableRec.SetInt32(14, CInt(drrow.Item("carlength")))
                                    sqlUpdatableRec.SetInt32(15, CInt(drrow.Item("carweight")))
                                    sqlResults.Insert(sqlUpdatableRec)
                                    I = I + 1
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        For Each drrow As DataRow In dsTrainData.Tables(0).Rows
                            sqlUpdatableRec.SetInt32(0, Trainheaderid)
                            sqlUpdatableRec.SetInt32(1, I)
                            sqlUpdatableRec.SetString(2, CStr(drrow.Item("equipinit")))
                            sqlUpdatableRec.SetInt32(3, CInt(drrow.Item("equipnbr")))
                            sqlUpdatableRec.SetString(4, CStr(drrow.Item("stccdesc")))
                            sqlUpdatableRec.SetString(5, CStr(drrow.Item("loadempty")))
                            sqlUpdatableRec.SetString(6, CStr(drrow.Item("cartype")))
                            sqlUpdatableRec.SetString(7, String.Empty)
                            sqlUpdatableRec.SetString(8, CStr(drrow.Item("blockto")))
                            sqlUpdatableRec.SetString(9, CStr(drrow.Item("blocktoaddr")))
                            sqlUpdatableRec.SetString(10, CStr(drrow.Item("switchto")))
                            sqlUpdatableRec.SetString(11, CStr(drrow.Item("switchtoaddr")))
                            sqlUpdatableRec.SetString(12, CStr(drrow.Item("stcc")))
                            sqlUpdatableRec.SetString(13, CStr(drrow.Item("unnanbr")))
                            sqlUpdatableRec.SetInt32(14, CInt(drrow.Item("carlength")))
                            sqlUpdatableRec.SetInt32(15, CInt(drrow.Item("carweight")))
                            sqlResults.Insert(sqlUpdatableRec)
                            I = I + 1
                        Next
                    End If
                End If
            End If
            sqlUpdatableRec = Nothing
            maOrderedArrayList = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            dAdptr.Dispose()
            dAdptr = Nothing
            dsTrainData.Dispose()
            dsTrainData = Nothing

            sqlComm.CommandType = CommandType.Text
            ' Deletes the copied cars from the track within the same transaction as the inserts,
            ' using the same upper-cased, trimmed match. The move commits or rolls back as a
            ' whole.
            sqlComm.CommandText = String.Format("Delete From Inventory Where ltrim(rtrim(upper(stationid))) = '{0}' and ltrim(rtrim(upper(trackid))) = '{1}' and tracksequence In ({2})", Replace(strStnID.Trim, "'", "''"), Replace(strTrckID.Trim, "'", "''"), FormatIntegerList(strCarSeqNo))
            sqlComm.ExecuteNonQuery()
            sqlTrans.Commit()
            ' Renumbering runs after the commit, outside the transaction, through
            ' SetupGenericDynamicDS and WriteBackGenericDynamicDS on their own connection. If it
            ' fails, the committed move stays and the track keeps gaps in its sequence.
            sSQLInvCars = "Select InventoryID, tracksequence From Inventory Where ltrim(rtrim(upper(stationid))) = '" &
                     Replace(strStnID.Trim, "'", "''") & "' And ltrim(rtrim(upper(trackid))) = '" & Replace(strTrckID.Trim, "'", "''") & "' Order By tracksequence"
            If SetupGenericDynamicDS(dsTrainData, dAdptr, sSQLInvCars, "Inventory") Then
                With dsTrainData.Tables(0)
                    ' Rows come back ordered by tracksequence, so giving each row its position
                    ' plus one closes the gaps and keeps the order. Example: remaining sequences
                    ' 1, 4 and 6 become 1, 2 and 3.
                    For I = 0 To .Rows.Count - 1
                        .Rows(I).BeginEdit()
                        .Rows(I).Item("tracksequence") = I + 1
                        .Rows(I).EndEdit()
                    Next
                End With
                WriteBackGenericDynamicDS(dAdptr, dsTrainData)
            End If
            dAdptr.Dispose()
            dAdptr = Nothing
            dsTrainData.Dispose()
            dsTrainData = Nothing

            Return String.Empty
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
            Return ex.Message
        Finally
            sqlUpdatableRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Moves chosen cars from a train onto a station track, the reverse of PickupCarsForTrain. It
    ''' opens a gap in the track's sequence at the front, at the back or after a given car, inserts
    ''' the selected TrainDetail rows into Inventory there, deletes them from the train and commits.
    ''' It then renumbers the train's remaining cars from 1. Returns an empty string or the
    ''' exception's message.
    ''' </summary>
    Public Function SetoutCarsForTrain(ByVal strLocation As String, ByVal strStnID As String,
                                       ByVal strTrckID As String, ByVal Trainheaderid As Integer,
                                       ByVal fiCount As Integer, ByVal InsertAfterCarID As Integer,
                                       strCarSeqNo As String, Optional ByVal maOrderedArrayList As OrderedArray() = Nothing) As String
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdatableRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing
        Dim I As Integer = 0
        Dim lngArraySize As Integer = 0

        Dim sSQLInvCars As String = String.Empty

        If Trim(sqlconn) = "" Then Return "Connection String Not Found."

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            ' Same two-step shift as PickupCarsForTrain, applied to the track's tracksequence.
            ' Here the station and track ids are not trimmed, while the columns are trimmed and
            ' upper-cased. The ids must therefore be passed already trimmed and in upper case.
            ' Text other than 'Front of Track' or 'Back of Track' falls to the insert-after
            ' branch.
            If strLocation = "Front of Track" Then
                sqlComm.CommandText = "Update inventory set tracksequence = tracksequence " &
                                        "+ 990000 + " & fiCount &
                                        " where ltrim(rtrim(upper(stationid))) = '" & Replace(strStnID, "'", "''") & "'" &
                                        " and ltrim(rtrim(upper(trackid))) = '" & Replace(strTrckID, "'", "''") & "'"
                sqlComm.ExecuteNonQuery()
                sqlComm.CommandText = "Update inventory set tracksequence = tracksequence - 990000 " &
                                    "where ltrim(rtrim(upper(stationid))) = '" & Replace(strStnID, "'", "''") & "'" &
                                    " and ltrim(rtrim(upper(trackid))) = '" & Replace(strTrckID, "'", "''") & "'"
                sqlComm.ExecuteNonQuery()
                I = 1
            ElseIf strLocation = "Back of Track" Then
                ' Numbering starts one past the track's highest sequence, or at 1 when the track
                ' has no cars and the maximum is null.
                sqlComm.CommandText = "Select max(tracksequence) as tracksequence from inventory where ltrim(rtrim(upper(stationid))) = '" & Replace(strStnID, "'", "''") & "'" &
                                      " and ltrim(rtrim(upper(trackid))) = '" & Replace(strTrckID, "'", "''") & "'"

                sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Scrollable)
                If sqlResults.HasRows() Then
                    sqlResults.ReadFirst()
                    If sqlResults.IsDBNull(sqlResults.GetOrdinal("tracksequence")) Then
                        I = 0
                    Else
                        I = CInt(sqlResults.GetInt64(sqlResults.GetOrdinal("tracksequence")))
                    End If
                    I = I + 1
                End If
                sqlResults.Close()
                sqlResults.Dispose()
            Else
                ' Only cars after InsertAfterCarID on this track move up by fiCount, and the new
                ' cars start at InsertAfterCarID + 1. The second statement brings back only rows
                ' above 990000, which assumes no sequence was that high before.
                sqlComm.CommandText = "Update inventory set tracksequence = tracksequence " &
                                        "+ 990000 + " & fiCount &
                                        " where ltrim(rtrim(upper(stationid))) = '" & Replace(strStnID, "'", "''") & "'" &
                                        " and ltrim(rtrim(upper(trackid))) = '" & Replace(strTrckID, "'", "''") & "'" &
                                        " and tracksequence > " & InsertAfterCarID
                sqlComm.ExecuteNonQuery()
                sqlComm.CommandText = "Update inventory set tracksequence = tracksequence - 990000 " &
                                "where ltrim(rtrim(upper(stationid))) = '" & Replace(strStnID, "'", "''") & "'" &
                                " and ltrim(rtrim(upper(trackid))) = '" & Replace(strTrckID, "'", "''") & "'" &
                                " and tracksequence > 990000"
                sqlComm.ExecuteNonQuery()
                I = InsertAfterCarID + 1
            End If

            ' Reads the chosen train cars by trainsequence, using the list cleaned by
            ' FormatIntegerList. The same list later picks the traindetail rows to delete.
            sqlComm.CommandText = "Select trainsequence, ltrim(rtrim(equipinit)) as equipinit, " &
                                   "equipnbr,ltrim(rtrim(loadempty)) as loadempty," &
                                    "ltrim(rtrim(cartype)) as cartype,ltrim(rtrim(stccdesc)) as stccdesc," &
                                    "ltrim(rtrim(blockto)) as blockto," &
                                    "ltrim(rtrim(blocktoaddr)) as blocktoaddr,carlength,carweight,stcc,switchto," &
                                    "switchtoaddr,unnanbr" &
                                    " from traindetail where headerid = " & Trainheaderid &
                                    " and trainsequence in (" & FormatIntegerList(strCarSeqNo) & ")" &
                                    " order by trainsequence"
            Dim dsTrainData As New DataSet
            Dim dAdptr As New SqlCeDataAdapter(sqlComm)
            dAdptr.Fill(dsTrainData)
            sqlComm.CommandText = "Inventory"
            sqlComm.CommandType = CommandType.TableDirect
            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdatableRec = sqlResults.CreateRecord
            If dsTrainData.Tables.Count > 0 Then
                If dsTrainData.Tables(0).Rows.Count > 0 Then
                    ' With maOrderedArrayList, each entry's iRecordID is matched against
                    ' trainsequence, and cars are inserted in the array's order with consecutive
                    ' track sequences from I.
                    If Not IsNothing(maOrderedArrayList) Then
                        For lngArraySize = 0 To maOrderedArrayList.GetUpperBound(0)
                            For Each drrow As DataRow In dsTrainData.Tables(0).Rows
                                If drrow.Item("trainsequence") = maOrderedArrayList(lngArraySize).iRecordID Then
                                    sqlUpdatableRec.SetString(1, CStr(drrow.Item("equipinit")))
                                    sqlUpdatableRec.SetInt32(2, CInt(drrow.Item("equipnbr")))
                                    ' The ids are stored lower-cased. The lookups in these move
                                    ' methods upper-case the column before comparing, so they
                                    ' still find these rows. Ordinal 0 is not set.
                                    sqlUpdatableRec.SetString(3, strStnID.ToLower)
                                    sqlUpdatableRec.SetString(4, strTrckID.ToLower)
                                    sqlUpdatableRec.SetInt32(5, I)
                                    sqlUpdatableRec.SetString(6, CStr(drrow.Item("cartype")))
                                    sqlUpdatableRec.SetString(7, CStr(drrow.Item("stccdesc")))
                                    sqlUpdatableRec.SetString(8, CStr(drrow.Item("blockto")))
                                    sqlUpdatableRec.SetString(9, CStr(drrow.Item("blocktoaddr")))
                                    sqlUpdatableRec.SetString(10, CStr(drrow.Item("loadempty")))
                                    sqlUpdatableRec.SetString(11, CStr(drrow.Item("switchto")))
                                    sqlUpdatableRec.SetString(12, CStr(drrow.Item("switchtoaddr")))
                                    sqlUpdatableRec.SetString(13, CStr(drrow.Item("stcc")))
                                    sqlUpdatableRec.SetString(14, CStr(drrow.Item("unnanbr")))
                                    sqlUpdatableRec.SetInt32(15, CInt(drrow.Item("carlength")))
                                    sqlUpdatableRec.SetInt32(16, CInt(drrow.Item("carweight")))
                                    sqlResults.Insert(sqlUpdatableRec)
                                    I = I + 1
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        For Each drrow As DataRow In dsTrainData.Tables(0).Rows
                            sqlUpdatableRec.SetString(1, CStr(drrow.Item("equipinit")))
                            sqlUpdatableRec.SetInt32(2, CInt(drrow.Item("equipnbr")))
                            sqlUpdatableRec.SetString(3, strStnID.ToLower)
                            sqlUpdatableRec.SetString(4, strTrckID.ToLower)
                            sqlUpdatableRec.SetInt32(5, I)
                            sqlUpdatableRec.SetString(6, CStr(drrow.Item("cartype")))
                            sqlUpdatableRec.SetString(7, CStr(drrow.Item("stccdesc")))
                            sqlUpdatableRec.SetString(8, CStr(drrow.Item("blockto")))
                            sqlUpdatableRec.SetString(9, CStr(drrow.Item("blocktoaddr")))
                            sqlUpdatableRec.SetString(10, CStr(drrow.Item("loadempty")))
                            sqlUpdatableRec.SetString(11, CStr(drrow.Item("switchto")))
                            sqlUpdatableRec.SetString(12, CStr(drrow.Item("switchtoaddr")))
                            sqlUpdatableRec.SetString(13, CStr(drrow.Item("stcc")))
                            sqlUpdatableRec.SetString(14, CStr(drrow.Item("unnanbr")))
                            sqlUpdatableRec.SetInt32(15, CInt(drrow.Item("carlength")))
                            sqlUpdatableRec.SetInt32(16, CInt(drrow.Item("carweight")))
                            sqlResults.Insert(sqlUpdatableRec)
                            I = I + 1
                        Next
                    End If
                End If
            End If
            sqlUpdatableRec = Nothing
            maOrderedArrayList = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            dAdptr.Dispose()
            dAdptr = Nothing
            dsTrainData.Dispose()
            dsTrainData = Nothing

            sqlComm.CommandType = CommandType.Text
            ' Removes the moved cars from the train in the same transaction as the Inventory
            ' inserts, so both sides commit together.
            sqlComm.CommandText = String.Format("Delete From traindetail Where headerid = {0} and trainsequence In ({1})", Trainheaderid, FormatIntegerList(strCarSeqNo))
            sqlComm.ExecuteNonQuery()
            sqlTrans.Commit()
            ' After the commit, the train's remaining cars are renumbered 1, 2, 3 in trainsequence
            ' order through a separate adapter. A failure here leaves the committed move with gaps
            ' in the train's sequence.
            sSQLInvCars = "Select HeaderID, trainsequence From traindetail where headerid = " &
                          Trainheaderid & "  order by trainsequence"
            If SetupGenericDynamicDS(dsTrainData, dAdptr, sSQLInvCars, "traindetail") Then
                With dsTrainData.Tables(0)
                    For I = 0 To .Rows.Count - 1
                        .Rows(I).BeginEdit()
                        .Rows(I).Item("trainsequence") = I + 1
                        .Rows(I).EndEdit()
                    Next
                End With
                WriteBackGenericDynamicDS(dAdptr, dsTrainData)
            End If
            dAdptr.Dispose()
            dAdptr = Nothing
            dsTrainData.Dispose()
            dsTrainData = Nothing

            Return String.Empty
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
            Return ex.Message
        Finally
            sqlUpdatableRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies chosen inventory cars into a train, with the same gap-opening, selection and ordering
    ''' as PickupCarsForTrain. The cars are not removed from Inventory and no renumbering follows.
    ''' The commit covers the shift and the inserts.
    ''' </summary>
    Public Function AddCarsForTrain(ByVal strLocation As String, ByVal strStnID As String,
                                    ByVal strTrckID As String, ByVal Trainheaderid As Integer,
                                    ByVal fiCount As Integer, ByVal InsertAfterCarID As Integer,
                                    strCarSeqNo As String, Optional ByVal maOrderedArrayList As OrderedArray() = Nothing) As String
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdatableRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing
        Dim I As Integer = 0
        Dim lngArraySize As Integer = 0

        If Trim(sqlconn) = "" Then Return "Connection String Not Found."

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            ' Same front, back and insert-after shifts as PickupCarsForTrain. fiCount must be at
            ' least the number of cars added, or new sequence numbers collide with shifted ones.
            If strLocation = "Front of Train" Then
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence " &
                                                                     "+ 990000 + " & fiCount &
                                                " where headerid = " & Trainheaderid
                sqlComm.ExecuteNonQuery()
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence - 990000 " &
                                                                    "where headerid = " & Trainheaderid
                sqlComm.ExecuteNonQuery()
                I = 1
            ElseIf strLocation = "Back of Train" Then
                sqlComm.CommandText = "Select max(trainsequence) as trainsequence from traindetail " &
                                                                     "where headerid = " & Trainheaderid
                sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Scrollable)
                If sqlResults.HasRows() Then
                    sqlResults.ReadFirst()
                    If sqlResults.IsDBNull(sqlResults.GetOrdinal("trainsequence")) Then
                        I = 0
                    Else
                        I = CInt(sqlResults.GetInt64(sqlResults.GetOrdinal("trainsequence")))
                    End If
                    I = I + 1
                End If
                sqlResults.Close()
                sqlResults.Dispose()
            Else
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence " &
                                                                     "+ 990000 + " & fiCount &
                                                " where headerid = " & Trainheaderid &
                                                " and trainsequence > " & InsertAfterCarID
                sqlComm.ExecuteNonQuery()
                sqlComm.CommandText = "Update traindetail set trainsequence = trainsequence - 990000 " &
                                                                    "where headerid = " & Trainheaderid &
                                                                    " and trainsequence > 990000"
                sqlComm.ExecuteNonQuery()
                I = InsertAfterCarID + 1
            End If

            ' Selects the cars by track sequence with the same upper-cased, trimmed station and
            ' track match as PickupCarsForTrain. The ids must be passed in upper case.
            sqlComm.CommandText = "Select inventoryid, tracksequence, ltrim(rtrim(equipinit)) as " &
                                    "equipinit, " &
                                    "equipnbr," &
                                    "ltrim(rtrim(loadempty)) as loadempty," &
                                    "ltrim(rtrim(cartype)) as cartype," &
                                    "ltrim(rtrim(stccdesc)) as stccdesc," &
                                    "ltrim(rtrim(blockto)) as blockto, " &
                                    "ltrim(rtrim(blocktoaddr)) as blocktoaddr," &
                                    "carlength,carweight,stcc,switchto,switchtoaddr,unnanbr" &
                                    " from inventory where ltrim(rtrim(upper(stationid))) = '" & Replace(strStnID.Trim, "'", "''") & "'" &
                                    " and ltrim(rtrim(upper(trackid))) = '" & Replace(strTrckID.Trim, "'", "''") & "'" &
                                    " and tracksequence in (" & FormatIntegerList(strCarSeqNo) & ")" &
                                    " order by tracksequence"
            Dim dsTrainData As New DataSet
            Dim dAdptr As New SqlCeDataAdapter(sqlComm)
            dAdptr.Fill(dsTrainData)

            Dim sSelInventoryID As String = String.Empty

            sqlComm.CommandText = "TrainDetail"
            sqlComm.CommandType = CommandType.TableDirect
            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdatableRec = sqlResults.CreateRecord
            If dsTrainData.Tables.Count > 0 Then
                If dsTrainData.Tables(0).Rows.Count <> 0 Then
                    If Not IsNothing(maOrderedArrayList) Then
                        For lngArraySize = 0 To maOrderedArrayList.GetUpperBound(0)
                            For Each drrow As DataRow In dsTrainData.Tables(0).Rows
                                If drrow.Item("tracksequence") = maOrderedArrayList(lngArraySize).iRecordID Then
                                    sqlUpdatableRec.SetInt32(0, Trainheaderid)
                                    sqlUpdatableRec.SetInt32(1, I)
                                    sqlUpdatableRec.SetString(2, CStr(drrow.Item("equipinit")))
                                    sqlUpdatableRec.SetInt32(3, CInt(drrow.Item("equipnbr")))
                                    sqlUpdatableRec.SetString(4, CStr(drrow.Item("stccdesc")))
                                    sqlUpdatableRec.SetString(5, CStr(drrow.Item("loadempty")))
                                    sqlUpdatableRec.SetString(6, CStr(drrow.Item("cartype")))
                                    sqlUpdatableRec.SetString(7, String.Empty)
                                    sqlUpdatableRec.SetString(8, CStr(drrow.Item("blockto")))
                                    sqlUpdatableRec.SetString(9, CStr(drrow.Item("blocktoaddr")))
                                    sqlUpdatableRec.SetString(10, CStr(drrow.Item("switchto")))
                                    sqlUpdatableRec.SetString(11, CStr(drrow.Item("switchtoaddr")))
                                    sqlUpdatableRec.SetString(12, CStr(drrow.Item("stcc")))
                                    sqlUpdatableRec.SetString(13, CStr(drrow.Item("unnanbr")))
                                    sqlUpdatableRec.SetInt32(14, CInt(drrow.Item("carlength")))
                                    sqlUpdatableRec.SetInt32(15, CInt(drrow.Item("carweight")))
                                    sqlResults.Insert(sqlUpdatableRec)
                                    I = I + 1
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        For Each drrow As DataRow In dsTrainData.Tables(0).Rows
                            sqlUpdatableRec.SetInt32(0, Trainheaderid)
                            sqlUpdatableRec.SetInt32(1, I)
                            sqlUpdatableRec.SetString(2, CStr(drrow.Item("equipinit")))
                            sqlUpdatableRec.SetInt32(3, CInt(drrow.Item("equipnbr")))
                            sqlUpdatableRec.SetString(4, CStr(drrow.Item("stccdesc")))
                            sqlUpdatableRec.SetString(5, CStr(drrow.Item("loadempty")))
                            sqlUpdatableRec.SetString(6, CStr(drrow.Item("cartype")))
                            sqlUpdatableRec.SetString(7, String.Empty)
                            sqlUpdatableRec.SetString(8, CStr(drrow.Item("blockto")))
                            sqlUpdatableRec.SetString(9, CStr(drrow.Item("blocktoaddr")))
                            sqlUpdatableRec.SetString(10, CStr(drrow.Item("switchto")))
                            sqlUpdatableRec.SetString(11, CStr(drrow.Item("switchtoaddr")))
                            sqlUpdatableRec.SetString(12, CStr(drrow.Item("stcc")))
                            sqlUpdatableRec.SetString(13, CStr(drrow.Item("unnanbr")))
                            sqlUpdatableRec.SetInt32(14, CInt(drrow.Item("carlength")))
                            sqlUpdatableRec.SetInt32(15, CInt(drrow.Item("carweight")))
                            sqlResults.Insert(sqlUpdatableRec)
                            I = I + 1
                        Next
                    End If
                End If
            End If
            sqlUpdatableRec = Nothing
            maOrderedArrayList = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing
            ' Only the commit follows; there is no delete from Inventory. The copied cars stay on
            ' the track, and GetInventoryCarsByStationIDandTrackID with ADD CARS hides them by
            ' init and number.
            sqlTrans.Commit()
            Return String.Empty
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
            Return ex.Message
        Finally
            sqlUpdatableRec = Nothing
            sqlResults = Nothing

            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes chosen cars from a train and renumbers the rest from 1. No transaction is used, so
    ''' the delete stays even if the renumbering fails. Returns an empty string or the exception's
    ''' message.
    ''' </summary>
    Public Function RemoveCarsForTrain(Trainheaderid As Integer, ByVal strCarSeqNo As String) As String
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim I As Integer = 0
        Dim sSQLInvCars As String = String.Empty

        If Trim(sqlconn) = "" Then Return "Connection String Not Found."

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlComm.Connection = sqlConnect
            sqlComm.CommandType = CommandType.Text

            ' FormatIntegerList runs while the statement is being built. A non-numeric entry
            ' therefore throws before anything is deleted.
            sqlComm.CommandText = "delete from traindetail where headerid = " & Trainheaderid &
                                  " and trainsequence in (" & FormatIntegerList(strCarSeqNo) & ")"

            sqlComm.ExecuteNonQuery()

            I = 0
            Dim Param1 As SqlCeParameter = Nothing
            sSQLInvCars = String.Empty
            sSQLInvCars = "Select headerid, trainsequence from traindetail where headerid = " &
                          Trainheaderid & "  order by trainsequence"
            Dim dsData As New DataSet
            Dim sqlAdptr As New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            ' SetupGenericDynamicDS takes dsData and sqlAdptr ByRef and replaces them with a new
            ' DataSet and adapter filled from sSQLInvCars. The renumbered rows are written back
            ' through that new adapter.
            If SetupGenericDynamicDS(dsData, sqlAdptr, sSQLInvCars, "TrainDetail") Then
                With dsData.Tables(0)
                    ' Rows are ordered by trainsequence, so position plus one gives a gap-free
                    ' sequence. Example: cars 2, 3 and 7 left after a removal become 1, 2 and 3.
                    For I = 0 To .Rows.Count - 1
                        .Rows(I).BeginEdit()
                        .Rows(I).Item("trainsequence") = I + 1
                        .Rows(I).EndEdit()
                    Next
                End With
                WriteBackGenericDynamicDS(sqlAdptr, dsData)
            End If
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing

            Return String.Empty
        Catch ex As Exception
            Return ex.Message
        Finally
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one station track's inventory cars. SeqID and SeqNo both come from tracksequence,
    ''' followed by the raw car columns, the fixed-width confirmation line and an empty checked
    ''' column, ordered by sequence, init and number. For the ADD CARS and TRACETRACK events it
    ''' leaves out cars already present in train details.
    ''' </summary>
    Public Function GetInventoryCarsByStationIDandTrackID(ByVal sStationID As String, ByVal sTrackID As String, ByVal StrEventType As String, Optional ByVal iTrainHeaderId As Integer = 0) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            Dim strSQLText As String = ""
            strSQLText = "select tracksequence as SeqID, tracksequence as SeqNo, equipinit, equipnbr, "
            strSQLText = strSQLText & " loadempty, cartype, blockto + ' ' + blocktoaddr as blockto, switchto + ' ' + switchtoaddr as switchto, "
            strSQLText = strSQLText & "  switchinstructions, substring(stccdesc, 1, 12) as stccdesc, UNNAnbr, "
            strSQLText = strSQLText & "  badorderind, specialinstructions, ai, track, "
            strSQLText = strSQLText & " spot, lastmove, icroad, icdatetime, "

            strSQLText = strSQLText & "  Space(5 - len(" & SetNVC("tracksequence") & "))  + " & SetNVC("tracksequence")
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipinit is null or equipinit = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipnbr is null or equipnbr = '' then  space(6) else "
            strSQLText = strSQLText & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
            strSQLText = strSQLText & " +  ' ' +  "
            strSQLText = strSQLText & " case when loadempty is null or loadempty = '' then  space(3) else "
            strSQLText = strSQLText & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when cartype is null or cartype = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when stccdesc is null or stccdesc = '' then  space(13) else "

            strSQLText = strSQLText & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
            strSQLText = strSQLText & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
            strSQLText = strSQLText & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
            strSQLText = strSQLText & " as confirmation , '' as checked "
            strSQLText = strSQLText & " from Inventory  where stationid = '" & Replace(sStationID, "'", "''") & "' and "
            strSQLText = strSQLText & "trackid = '" & Replace(sTrackID, "'", "''") & "'"

            Select Case UCase(StrEventType)
                Case "ADD CARS", "TRACETRACK"
                    ' Cars are matched by equipinit and equipnbr because TrainDetail rows written
                    ' by the move methods carry the car's init and number but no inventoryid. With
                    ' iTrainHeaderId 0, a car on any train is hidden; with 17, only cars on header
                    ' 17 are hidden. The event type is compared upper-cased.
                    strSQLText = strSQLText & " and inventoryid not in (select inventoryid from inventory inv Inner Join traindetail td On inv.equipinit = td.equipinit and inv.equipnbr = td.equipnbr "
                    If iTrainHeaderId > 0 Then
                        strSQLText = strSQLText & "Where td.headerid = " & iTrainHeaderId.ToString
                    End If
                    strSQLText = strSQLText & " ) "
            End Select

            strSQLText = strSQLText & "  order by tracksequence, equipinit, equipnbr"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = strSQLText
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same rows, exclusion rules and confirmation line as GetInventoryCarsByStationIDandTrackID.
    ''' It leaves out the switch instructions, bad-order, special instructions, ai, track, spot,
    ''' last-move and interchange columns.
    ''' </summary>
    Public Function GetInventoryCarsByStationIDandTrackIDTRAIN(ByVal sStationID As String, ByVal sTrackID As String, ByVal StrEventType As String, Optional ByVal iTrainHeaderId As Integer = 0) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            Dim strSQLText As String = ""
            strSQLText = "select tracksequence as SeqID, tracksequence as SeqNo, equipinit, equipnbr, "
            strSQLText = strSQLText & " loadempty, cartype, blockto + ' ' + blocktoaddr as blockto, switchto + ' ' + switchtoaddr as switchto, "
            strSQLText = strSQLText & "  substring(stccdesc, 1, 12) as stccdesc, UNNAnbr, "

            strSQLText = strSQLText & "  Space(5 - len(" & SetNVC("tracksequence") & "))  + " & SetNVC("tracksequence")
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipinit is null or equipinit = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipnbr is null or equipnbr = '' then  space(6) else "
            strSQLText = strSQLText & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
            strSQLText = strSQLText & " +  ' ' +  "
            strSQLText = strSQLText & " case when loadempty is null or loadempty = '' then  space(3) else "
            strSQLText = strSQLText & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when cartype is null or cartype = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when stccdesc is null or stccdesc = '' then  space(13) else "

            strSQLText = strSQLText & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
            strSQLText = strSQLText & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
            strSQLText = strSQLText & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
            strSQLText = strSQLText & " as confirmation , '' as checked "
            strSQLText = strSQLText & " from Inventory  where stationid = '" & Replace(sStationID, "'", "''") & "' and "
            strSQLText = strSQLText & "trackid = '" & Replace(sTrackID, "'", "''") & "'"

            Select Case UCase(StrEventType)
                Case "ADD CARS", "TRACETRACK"
                    strSQLText = strSQLText & " and inventoryid not in (select inventoryid from inventory inv Inner Join traindetail td On inv.equipinit = td.equipinit and inv.equipnbr = td.equipnbr "
                    If iTrainHeaderId > 0 Then
                        strSQLText = strSQLText & "Where td.headerid = " & iTrainHeaderId.ToString
                    End If
                    strSQLText = strSQLText & " ) "
            End Select

            strSQLText = strSQLText & "  order by tracksequence, equipinit, equipnbr"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = strSQLText
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one track's inventory cars with the display columns renamed with a pl prefix:
    ''' plSeqNo, plequipinit, plconfirmation, plchecked and the rest. The switch, bad-order and
    ''' interchange columns keep their own names.
    ''' </summary>
    Public Function GetInventoryCarsByStationIDandTrackIDforPlaceCars(ByVal sStationID As String, ByVal sTrackID As String, ByVal StrEventType As String) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            Dim strSQLText As String = ""
            strSQLText = "select  tracksequence as plSeqNo, equipinit as plequipinit, equipnbr as plequipnbr, "
            strSQLText = strSQLText & " loadempty as plloadempty, cartype as plcartype, blockto + ' ' + blocktoaddr as plblockto, switchto + ' ' + switchtoaddr as plswitchto, "
            strSQLText = strSQLText & " switchinstructions, substring(stccdesc, 1, 12) as plstccdesc, UNNAnbr as plUNNAnbr, "
            strSQLText = strSQLText & "  badorderind, specialinstructions, ai, "
            strSQLText = strSQLText & " spot, lastmove, icroad, icdatetime, "

            strSQLText = strSQLText & "  Space(5 - len(" & SetNVC("tracksequence") & "))  + " & SetNVC("tracksequence")
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipinit is null or equipinit = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipnbr is null or equipnbr = '' then  space(6) else "
            strSQLText = strSQLText & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
            strSQLText = strSQLText & " +  ' ' +  "
            strSQLText = strSQLText & " case when loadempty is null or loadempty = '' then  space(3) else "
            strSQLText = strSQLText & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when cartype is null or cartype = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when stccdesc is null or stccdesc = '' then  space(13) else "

            strSQLText = strSQLText & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
            strSQLText = strSQLText & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
            strSQLText = strSQLText & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
            strSQLText = strSQLText & " as plconfirmation ,"
            strSQLText = strSQLText & " '' as plchecked "
            strSQLText = strSQLText & " from Inventory  where stationid = '" & Replace(sStationID, "'", "''") & "' and "
            strSQLText = strSQLText & " trackid = '" & Replace(sTrackID, "'", "''") & "'"


            ' Only ADD CARS applies an exclusion here, not TRACETRACK. The comma join hides any
            ' car whose init and number appear in any train's details, with no header filter.
            Select Case UCase(StrEventType)
                Case "ADD CARS"
                    strSQLText = strSQLText & " and inventoryid not in (select inventoryid from inventory inv, traindetail td "
                    strSQLText = strSQLText & "where inv.equipinit = td.equipinit and inv.equipnbr = td.equipnbr) "
            End Select

            strSQLText = strSQLText & "  order by tracksequence, equipinit, equipnbr"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = strSQLText
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one train's cars from TrainDetail with SeqID and SeqNo taken from trainsequence, the
    ''' car columns and the confirmation line built from trainsequence. A header with no cars gives
    ''' a DataSet whose table has no rows.
    ''' </summary>
    Public Function GetTrainCarsByHeaderID(ByVal intTrainHeaderID As Integer) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            Dim strSQLText As String = String.Empty

            strSQLText = "select trainsequence as SeqID, trainsequence as SeqNo, equipinit, equipnbr, "
            strSQLText = strSQLText & "loadempty, cartype, blockto + ' ' + blocktoaddr as blockto, switchto + ' ' + switchtoaddr as switchto, "
            strSQLText = strSQLText & "  substring(stccdesc, 1, 12) as stccdesc, UNNAnbr, "

            strSQLText = strSQLText & "  Space(5 - len(" & SetNVC("trainsequence") & "))  + " & SetNVC("trainsequence")
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipinit is null or equipinit = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipnbr is null or equipnbr = '' then  space(6) else "
            strSQLText = strSQLText & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
            strSQLText = strSQLText & " +  ' ' +  "
            strSQLText = strSQLText & " case when loadempty is null or loadempty = '' then  space(3) else "
            strSQLText = strSQLText & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when cartype is null or cartype = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when stccdesc is null or stccdesc = '' then  space(13) else "

            strSQLText = strSQLText & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
            strSQLText = strSQLText & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
            strSQLText = strSQLText & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
            strSQLText = strSQLText & " as confirmation ,"
            strSQLText = strSQLText & " '' as checked "
            ' The header id is an Integer, so only digits are concatenated. Ordering by
            ' trainsequence puts the cars in train order.
            strSQLText = strSQLText & " from traindetail where headerid = " & intTrainHeaderID
            strSQLText = strSQLText & "  order by trainsequence, equipinit, equipnbr"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = strSQLText
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch ex As Exception
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the same cars and confirmation line as GetTrainCarsByHeaderID, with columns named
    ''' plSeqNo, plequipinit, plconfirmation, plchecked and so on. There is no SeqID column.
    ''' </summary>
    Public Function GetTrainCarsByHeaderIDforPlaceCars(ByVal intTrainHeaderID As Integer) As DataSet
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            Dim strSQLText As String = String.Empty

            strSQLText = "select  trainsequence as plSeqNo, equipinit as plequipinit, equipnbr as plequipnbr, "
            strSQLText = strSQLText & "loadempty as plloadempty, cartype as plcartype, blockto + ' ' + blocktoaddr as  plblockto, switchto + ' ' + switchtoaddr as plswitchto, "
            strSQLText = strSQLText & " substring(stccdesc, 1, 12) as plstccdesc, UNNAnbr as plUNNAnbr, "

            strSQLText = strSQLText & "  Space(5 - len(" & SetNVC("trainsequence") & "))  + " & SetNVC("trainsequence")
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipinit is null or equipinit = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
            strSQLText = strSQLText & " + ' ' +  "
            strSQLText = strSQLText & " case when equipnbr is null or equipnbr = '' then  space(6) else "
            strSQLText = strSQLText & "  Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
            strSQLText = strSQLText & " +  ' ' +  "
            strSQLText = strSQLText & " case when loadempty is null or loadempty = '' then  space(3) else "
            strSQLText = strSQLText & " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when cartype is null or cartype = '' then  space(4) else "
            strSQLText = strSQLText & " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when stccdesc is null or stccdesc = '' then  space(13) else "

            strSQLText = strSQLText & " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
            strSQLText = strSQLText & " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "

            strSQLText = strSQLText & " +  "
            strSQLText = strSQLText & " case when UNNANbr is null or UNNANbr = '' then space(8) else "
            strSQLText = strSQLText & " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
            strSQLText = strSQLText & " as plconfirmation ,"
            strSQLText = strSQLText & " '' as plchecked "
            strSQLText = strSQLText & " from traindetail where headerid = " & intTrainHeaderID
            strSQLText = strSQLText & "  order by trainsequence, equipinit, equipnbr"

            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = strSQLText
            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData
        Catch ex As Exception
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Wraps a SQL expression as ltrim(rtrim(Convert(nvarchar, ...))), so numeric and text columns
    ''' can both be measured with len and joined as text in the padded display columns. Example:
    ''' SetNVC("equipnbr") gives ltrim(rtrim(Convert(nvarchar, equipnbr))). The argument is spliced
    ''' in unchanged, so it must already be valid SQL.
    ''' </summary>
    Private Function SetNVC(sStr As String) As String
        Dim strcast As String = "ltrim(rtrim(Convert(nvarchar, " & sStr & ")))"
        Return strcast
    End Function

    ''' <summary>
    ''' Turns a comma-separated string into a clean list of integers for an SQL IN clause. Blank
    ''' parts are dropped; every other part is trimmed, parsed as a Long with the invariant culture
    ''' and written back in plain form. Example: ' 3, 007,,12 ' gives '3,7,12'. A non-numeric or
    ''' out-of-range part throws, and the calling method's Catch handles it. All-blank input gives
    ''' an empty string.
    ''' </summary>
    Private Function FormatIntegerList(ByVal psList As String) As String
        Dim lstValues As New System.Collections.Generic.List(Of String)
        For Each strPart As String In psList.Split(","c)
            If strPart.Trim.Length > 0 Then
                lstValues.Add(Long.Parse(strPart.Trim, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", lstValues)
    End Function

    ''' <summary>
    ''' Lists logged function events, newest CreatedDateTime first. Each FunctionHeader row is
    ''' left-joined to its FunctionDetail rows, counted as Count, and to its TrainHeader for
    ''' TrainId. Grouping keeps one row per event.
    ''' </summary>
    Public Function GetMessageList() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing
        Dim strSQL As String = String.Empty

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect

            ' An AfterCarNbr of 0 shows as an empty string; other values are converted to text up
            ' to six characters. Count counts non-null detail sequences, so an event with three
            ' details shows 3 and one with none shows 0.
            strSQL = "Select EventType, FromStation, FromTrack, ToStation, ToTrack, BadOrderCode, TrainId, AfterCarInit, " &
                     "Case AfterCarNbr When 0 Then '' Else Convert(nvarchar(6),AfterCarNbr) End As AfterCarNbr, EventDateTime, " &
                     "Count(sequence) As Count, CreatedDateTime"
            strSQL = strSQL & " From FunctionHeader FH"
            strSQL = strSQL & " Left Outer Join FunctionDetail FD"
            strSQL = strSQL & "   On FD.FunctionId = FH.FunctionId"
            ' The left join keeps events whose train header no longer exists, such as after
            ' UpdateTrainHeader replaced all headers. Those events show a null TrainId.
            strSQL = strSQL & " Left Outer Join TrainHeader TH"
            strSQL = strSQL & "   On TH.HeaderId = FH.TrainHeaderId "
            strSQL = strSQL & "Group By EventType, FromStation, FromTrack, ToStation, ToTrack, BadOrderCode, TrainId, AfterCarInit, AfterCarNbr, EventDateTime, CreatedDateTime "
            strSQL = strSQL & "Order By CreatedDateTime Desc"
            sqlComm.CommandText = strSQL

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reports whether Inventory holds any rows. The result starts True and becomes False only when
    ''' the count comes back as 0. If the query cannot run, strValue stays empty and the result
    ''' stays True.
    ''' </summary>
    Public Function CheckInventory() As Boolean
        Dim strSQL As String = "Select count(*) from inventory"
        Dim strValue As String = String.Empty
        CheckInventory = True
        ReturnSingleValue(strSQL, strValue)
        If Not String.IsNullOrEmpty(strValue) AndAlso CInt(strValue) = 0 Then CheckInventory = False
    End Function

    ''' <summary>
    ''' Decides whether a station's inventory, stamped in inventorylastupdate by UpdateInventory, is
    ''' younger than piInventoryUpdateHours. A limit of 0 turns the check off. An unknown station
    ''' leaves strValue as Nothing, and a null stamp makes ReturnSingleValue's conversion fail and
    ''' leave it empty. Both cases return False.
    ''' </summary>
    Public Function IsInventoryDataFresh(ByVal psStationId As String, ByVal piInventoryUpdateHours As Long) As Boolean
        Dim strValue As String = String.Empty

        IsInventoryDataFresh = True

        If piInventoryUpdateHours = 0 Then Return True

        ReturnSingleValue(String.Format("Select inventorylastupdate From stations Where StationId = '{0}'", Replace(psStationId.ToString, "'", "''")), strValue)
        If strValue Is Nothing OrElse strValue = String.Empty Then
            Return False
        Else
            ' DateDiff by hour counts hour boundaries crossed, not elapsed time. A stamp at 9:59
            ' checked at 10:01 counts as 1 hour. With a limit of 4, a stamp four or more
            ' boundaries back returns False.
            If DateDiff(DateInterval.Hour, CDate(strValue), Date.Now) >= piInventoryUpdateHours Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Replaces Printers inside one transaction with one row per printqueue element under
    ''' msg/listroadsettings/printqueues. The trimmed qid goes to ordinal 0 and the trimmed name to
    ''' ordinal 1. A missing attribute rolls back and keeps the old printers.
    ''' </summary>
    Public Sub UpdatePrinters(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From Printers"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "Printers"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmldoc As New XmlDocument
            Dim xmlnodelist As XmlNodeList
            Dim xmlNode As XmlNode
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(psData)

            xmlnodelist = xmldoc.SelectNodes("msg/listroadsettings/printqueues/printqueue")
            For Each xmlNode In xmlnodelist
                sqlUpdtRec.SetString(0, xmlNode.Attributes.GetNamedItem("qid").Value.Trim)
                sqlUpdtRec.SetString(1, xmlNode.Attributes.GetNamedItem("name").Value.Trim)
                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns Queue and Description for all printers, sorted by description. The table has no rows
    ''' when none have been loaded, and the method returns Nothing when the query fails.
    ''' </summary>
    Public Function GetPrinterList() As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = "Select Queue, Description From Printers Order By Description"

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces Reports inside one transaction with one row per report element under
    ''' msg/listroadsettings/reports. The tid text is passed to SetInt32 and converted implicitly,
    ''' so a non-numeric tid rolls back the whole load. rid and the trimmed name go to ordinals 1
    ''' and 2.
    ''' </summary>
    Public Sub UpdateReports(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From Reports"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "Reports"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmldoc As New XmlDocument
            Dim xmlnodelist As XmlNodeList
            Dim xmlNode As XmlNode
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(psData)

            xmlnodelist = xmldoc.SelectNodes("msg/listroadsettings/reports/report")
            For Each xmlNode In xmlnodelist
                sqlUpdtRec.SetInt32(0, xmlNode.Attributes.GetNamedItem("tid").Value)
                sqlUpdtRec.SetString(1, xmlNode.Attributes.GetNamedItem("rid").Value)
                sqlUpdtRec.SetString(2, xmlNode.Attributes.GetNamedItem("name").Value.Trim)
                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists the reports of one type as ReportId plus a Description joining id and name with ' - ',
    ''' ordered by id then name. Example: ReportId 'R10' and Name 'Switch list' give 'R10 - Switch
    ''' list'. TypeId is an Integer, so only digits enter the SQL.
    ''' </summary>
    Public Function GetReportList(TypeId As Integer) As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = String.Format("Select ReportId As ReportId, ReportId + ' - ' + Name As Description From Reports Where TypeId = {0} Order By ReportId, Name", TypeId.ToString)

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces ReportDefaults with one row per reporttypedefault element: tid at ordinal 0 and two
    ''' Booleans at ordinals 1 and 2, all in one transaction.
    ''' </summary>
    Public Sub UpdateReportDefaults(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From ReportDefaults"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "ReportDefaults"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmldoc As New XmlDocument
            Dim xmlnodelist As XmlNodeList
            Dim xmlNode As XmlNode
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(psData)

            xmlnodelist = xmldoc.SelectNodes("msg/listroadsettings/reporttypedefaults/reporttypedefault")
            For Each xmlNode In xmlnodelist
                sqlUpdtRec.SetInt32(0, xmlNode.Attributes.GetNamedItem("tid").Value.Trim)
                ' A flag is True only when the trimmed attribute is exactly 'Y'. Values such as
                ' 'y', 'Yes' or blank are stored as False.
                sqlUpdtRec.SetBoolean(1, IIf(xmlNode.Attributes.GetNamedItem("printhazmat").Value.Trim = "Y", True, False))
                sqlUpdtRec.SetBoolean(2, IIf(xmlNode.Attributes.GetNamedItem("printhazmatoverrule").Value.Trim = "Y", True, False))

                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns the PrintHazmat and PrintHazmatOverrule flags for one report type. The table has no
    ''' rows when that type has no defaults loaded.
    ''' </summary>
    Public Function GetReportDefaults(TypeId As Integer) As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = String.Format("Select PrintHazmat, PrintHazmatOverrule From ReportDefaults Where TypeId = {0}", TypeId.ToString)

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function

    ''' <summary>
    ''' For one inventory row, returns its track's type with TotalLoaded and TotalOperating. Each
    ''' total is 1 or 0, depending on whether that car's loadempty starts with L or is D or O. No
    ''' row comes back when the car's station and track match no Tracks row. The caller receives
    ''' GetGenericDataReader's open reader and must close it to free the connection.
    ''' </summary>
    Public Function CheckTracedCarStatus(inventoryid As Integer) As SqlCeDataReader
        Dim strSQL As String = String.Empty
        strSQL = strSQL & "SELECT t.type as Type "
        strSQL = strSQL & "     , count(CASE WHEN loadempty Like 'L%' THEN isnull(i.tracksequence,0) END) as TotalLoaded"
        strSQL = strSQL & "     , count(CASE loadempty WHEN 'D' Then isnull(i.tracksequence,0) When 'O' Then isnull(i.tracksequence,0) END) as TotalOperating"
        strSQL = strSQL & "  FROM tracks t"
        strSQL = strSQL & " Inner Join inventory i"
        strSQL = strSQL & "    on i.stationid = t.stationid "
        strSQL = strSQL & "   And i.trackid = t.trackid "
        ' inventoryid is an Integer, so ToString adds only digits to the WHERE clause.
        strSQL = strSQL & " Where i.inventoryid = " & inventoryid.ToString
        strSQL = strSQL & " Group By t.type"

        Return GetGenericDataReader(strSQL)
    End Function

    ''' <summary>
    ''' Replaces ChargeCodes inside one transaction with one row per chargecode element under
    ''' msg/listchargecodes. The trimmed code goes to ordinal 0 and the trimmed text to ordinal 1.
    ''' Any failure keeps the old codes.
    ''' </summary>
    Public Sub UpdateChargeCodes(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From ChargeCodes"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            sqlComm.CommandText = "ChargeCodes"
            sqlComm.CommandType = CommandType.TableDirect

            sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
            sqlUpdtRec = sqlResults.CreateRecord

            Dim xmldoc As New XmlDocument
            Dim xmlnodelist As XmlNodeList
            Dim xmlNode As XmlNode
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(psData)

            xmlnodelist = xmldoc.SelectNodes("msg/listchargecodes/chargecode")
            For Each xmlNode In xmlnodelist
                sqlUpdtRec.SetString(0, xmlNode.Attributes.GetNamedItem("code").Value.Trim)
                sqlUpdtRec.SetString(1, xmlNode.InnerText.Trim)
                sqlResults.Insert(sqlUpdtRec)
            Next
            sqlUpdtRec = Nothing
            sqlResults.Close()
            sqlResults.Dispose()
            sqlResults = Nothing

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Employees inside one transaction. The delete runs before the length check, so an
    ''' empty psData commits an empty table. If psData is Nothing, the length check throws and the
    ''' delete is rolled back.
    ''' </summary>
    Public Sub UpdateEmployees(ByVal psData As String)
        If Trim(sqlconn) = "" Then Return

        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlTrans As SqlCeTransaction = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlUpdtRec As SqlCeUpdatableRecord
        Dim sqlResults As SqlCeResultSet = Nothing

        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlConnect.Open()
            sqlTrans = sqlConnect.BeginTransaction
            sqlComm.Connection = sqlConnect
            sqlComm.Transaction = sqlTrans

            sqlComm.CommandText = "Delete From Employees"
            sqlComm.CommandType = CommandType.Text
            sqlComm.ExecuteNonQuery()

            If psData.Length > 0 Then
                sqlComm.CommandText = "Employees"
                sqlComm.CommandType = CommandType.TableDirect

                sqlResults = sqlComm.ExecuteResultSet(ResultSetOptions.Updatable)
                sqlUpdtRec = sqlResults.CreateRecord

                Dim xmldoc As New XmlDocument
                Dim xmlnodelist As XmlNodeList
                Dim xmlNode As XmlNode
                xmldoc.XmlResolver = Nothing
                xmldoc.LoadXml(psData)

                xmlnodelist = xmldoc.SelectNodes("msg/listroadsettings/employees/employee")
                For Each xmlNode In xmlnodelist
                    ' When the id attribute is blank, the name is written at ordinal 0 as well as
                    ' ordinal 1, so the two values match. GetEmployeeList labels rows whose EmpId
                    ' equals EmpName as having no employee id.
                    sqlUpdtRec.SetString(0, IIf(xmlNode.Attributes.GetNamedItem("id").Value.Trim = String.Empty, xmlNode.Attributes.GetNamedItem("name").Value.Trim, xmlNode.Attributes.GetNamedItem("id").Value.Trim))
                    sqlUpdtRec.SetString(1, xmlNode.Attributes.GetNamedItem("name").Value.Trim)

                    sqlResults.Insert(sqlUpdtRec)
                Next
                sqlUpdtRec = Nothing
                sqlResults.Close()
                sqlResults.Dispose()
                sqlResults = Nothing
            End If

            sqlTrans.Commit()
        Catch ex As Exception
            If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
        Finally
            sqlUpdtRec = Nothing
            sqlResults = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            If Not sqlTrans Is Nothing Then sqlTrans.Dispose()
            sqlTrans = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists all employees except the one whose EmpId is psEmployeeId, with single quotes in that
    ''' id doubled. Each EmpName is shown as 'name (id)', or 'name (NO EMPLOYEE ID)' when EmpId
    ''' equals EmpName. Example: EmpId 'E5' and EmpName 'Clerk' give 'Clerk (E5)'.
    ''' </summary>
    Public Function GetEmployeeList(ByVal psEmployeeId As String) As DataTable
        Dim sqlConnect As SqlCeConnection = Nothing
        Dim sqlComm As New SqlCeCommand
        Dim sqlAdptr As SqlCeDataAdapter = Nothing
        Dim dsData As DataSet = Nothing

        If Trim(sqlconn) = "" Then Return Nothing
        Try
            sqlConnect = New SqlCeConnection(sqlconn)
            sqlComm.Connection = sqlConnect
            sqlComm.CommandText = "Select EmpId, EmpName + ' (' + Case When EmpId = EmpName Then 'NO EMPLOYEE ID' Else EmpId End + ')' As EmpName From Employees Where EmpId <> '" & Replace(psEmployeeId, "'", "''") & "' Order By EmpName"

            dsData = New DataSet
            sqlAdptr = New SqlCeDataAdapter(sqlComm)
            sqlAdptr.Fill(dsData)
            Return dsData.Tables(0)
        Catch
            Return Nothing
        Finally
            sqlAdptr.Dispose()
            sqlAdptr = Nothing
            dsData.Dispose()
            dsData = Nothing
            sqlComm.Dispose()
            sqlComm = Nothing
            sqlConnect.Close()
            sqlConnect.Dispose()
            sqlConnect = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Describes one selected car for PickupCarsForTrain, SetoutCarsForTrain and AddCarsForTrain.
    ''' The array's order sets the order in which cars are inserted.
    ''' </summary>
    Public Structure OrderedArray
        ''' <summary>
        ''' Matched against tracksequence when cars come from Inventory (pickup, add) and against
        ''' trainsequence when they come from a train (setout).
        ''' </summary>
        Public iRecordID As Integer
        Public sDescription As String
    End Structure

    Public Structure OrderedArrayTrace
        Public iRecordID As Integer
        Public sDescription As String
    End Structure

End Class
