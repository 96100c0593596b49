''' <summary>
''' Holds the state of one function request (event, station, track, train, bad-order and
''' traced-equipment values) in private fields, each written and read through a Set/Get pair. It
''' also keeps two growable lists, one of data IDs and one of data lines. Callers fill fields before
''' acting and read them back later, so a single instance carries values from step to step. The
''' lists are handed out by reference, so callers share them. Three reset methods return different
''' subsets of fields to their defaults, and none of them touches the items held by the inherited
''' ArrayList itself.
''' </summary>
Public Class RCMBFunction
    Inherits ArrayList
    ''' <summary>
    ''' Kept as an Integer although its accessors take and return String, so every write and read
    ''' goes through implicit conversion; the reset methods put it back to 0.
    ''' </summary>
    Dim FunctionType As Integer
    Dim EventType As String = ""
    Dim InternalEventType As String = ""
    Dim InternalEventDescription As String = ""
    ''' <summary>
    ''' Filled only through SetDataArray and emptied in place by the Clear methods, ResetAll and
    ''' ResetFunctionForInventory; ResetForTrace leaves both lists as they are.
    ''' </summary>
    Dim aDataID As New ArrayList
    Dim aDataLine As New ArrayList
    Dim Location As String = ""
    Dim FromStation As String = ""
    Dim FromStationName As String = ""
    Dim ToStation As String = ""
    Dim ToStationName As String = ""
    Dim PathDescription As String = ""
    Dim PathTitle As String = ""
    Dim Origin As String = ""
    Dim OriginStationName As String = ""
    Dim FromTrack As String = ""
    Dim FromTrackName As String = ""
    Dim ToTrack As String = ""
    Dim ToTrackName As String = ""
    Dim trainheaderid As Integer
    ''' <summary>
    ''' No reset method assigns this field, so a control number set once survives ResetAll and every
    ''' other reset until SetTrainControlNo is called again.
    ''' </summary>
    Dim TrainControlNo As Integer
    Dim trainID As String = ""
    Dim TraceandViewCarEventType As String = ""
    Dim TraceInvID As Integer
    Dim TraceEquipInit As String = ""
    Dim TraceEquipNo As Integer
    Dim TraceTrainLastEvent As String = ""
    ''' <summary>
    ''' Badordercd and Badordercode are separate fields with separate setters; ResetAll and
    ''' ResetFunctionForInventory clear both, but ResetForTrace clears only Badordercode.
    ''' </summary>
    Dim Badordercd As String = ""
    Dim Badordercode As String = ""
    Dim Aftercarinit As String = ""
    Dim Aftercarnbr As Integer
    Dim SelectCarID As Integer
    Dim SelectCarSeq As Integer
    ''' <summary>
    ''' These four are written only by the reset methods in this class; assigning Nothing gives
    ''' Date.MinValue for the date and a null reference for each array.
    ''' </summary>
    Dim Eventdatetime As Date
    Dim Sequence() As Integer
    Dim Equipinit() As String
    Dim Equipnumber() As Integer
    ''' <summary>
    ''' Has no initializer, so GetTrainStatus returns Nothing on a fresh instance, while ResetAll
    ''' and ResetFunctionForInventory leave it as an empty string instead.
    ''' </summary>
    Dim TrainStatus As String


    ''' <summary>
    ''' Conversion happens on assignment: passing "3" stores 3 and GetFunctionType then returns "3",
    ''' while a string that is not a whole number, such as "A", raises InvalidCastException here.
    ''' </summary>
    Public Sub SetFunctionType(ByVal argFunctionType As String)
        FunctionType = argFunctionType
    End Sub

    Public Function GetFunctionType() As String
        Return FunctionType
    End Function
    Public Sub SetEventType(ByVal argEventType As String)
        EventType = argEventType
    End Sub

    Public Function GetEventType() As String
        Return EventType
    End Function

    Public Sub SetTraceandViewCarEventType(ByVal argTraceandViewCarEventType As String)
        TraceandViewCarEventType = argTraceandViewCarEventType
    End Sub

    Public Function GetTraceandViewCarEventType() As String
        Return TraceandViewCarEventType
    End Function

    Public Sub SetLocation(ByVal argLocation As String)
        Location = argLocation
    End Sub

    Public Function GetLocation() As String
        Return Location
    End Function

    Public Sub SetInternalEventType(ByVal argInternalEventType As String)
        InternalEventType = argInternalEventType
    End Sub

    Public Function GetInternalEventType() As String
        Return InternalEventType
    End Function

    Public Sub SetInternalEventDescription(ByVal argInternalEventDescr As String)
        InternalEventDescription = argInternalEventDescr
    End Sub

    Public Function GetInternalEventDescription() As String
        Return InternalEventDescription
    End Function

    Public Sub SetFromStationID(ByVal argfromstationID As String)
        FromStation = argfromstationID
    End Sub

    Public Function GetFromStationID() As String
        Return FromStation
    End Function

    Public Sub SetPathDescription(ByVal argPathDescription As String)
        PathDescription = argPathDescription
    End Sub

    Public Function GetPathDescription() As String
        Return PathDescription
    End Function

    Public Sub SetPathTitle(ByVal argPathTitle As String)
        PathTitle = argPathTitle
    End Sub

    Public Function GetPathTitle() As String
        Return PathTitle
    End Function

    Public Sub SetFromStationName(ByVal argfromstationName As String)
        FromStationName = argfromstationName
    End Sub

    Public Function GetFromStationName() As String
        Return FromStationName
    End Function

    Public Sub SetToStationID(ByVal argtostationID As String)
        ToStation = argtostationID
    End Sub

    Public Function GetToStationID() As String
        Return ToStation
    End Function

    ''' <summary>
    ''' Only ToStationName is changed, despite the parameter name it shares with the from-side
    ''' setter.
    ''' </summary>
    Public Sub SetToStationName(ByVal argfromstationName As String)
        ToStationName = argfromstationName
    End Sub

    Public Function GetToStationName() As String
        Return ToStationName
    End Function


    Public Sub SetOriginStationID(ByVal argOriginstationID As String)
        Origin = argOriginstationID
    End Sub

    Public Function GetOriginStationID() As String
        Return Origin
    End Function

    Public Sub SetOriginStationName(ByVal argOriginstationName As String)
        OriginStationName = argOriginstationName
    End Sub

    Public Function GetoriginStationName() As String
        Return OriginStationName
    End Function

    Public Sub SetFromTrackID(ByVal argfromTrackID As String)
        FromTrack = argfromTrackID
    End Sub

    Public Function GetFromTrackID() As String
        Return FromTrack
    End Function

    Public Sub SetFromTrackName(ByVal argfromTrackName As String)
        FromTrackName = argfromTrackName
    End Sub
    Public Function GetFromTrackName() As String
        Return FromTrackName
    End Function
    Public Sub SetToTrackID(ByVal argtoTrackID As String)
        ToTrack = argtoTrackID
    End Sub

    Public Function GetToTrackID() As String
        Return ToTrack
    End Function

    Public Sub SetToTrackName(ByVal argfromTrackName As String)
        ToTrackName = argfromTrackName
    End Sub

    Public Function GetToTrackName() As String
        Return ToTrackName
    End Function

    Public Sub SetTrainHeaderID(ByVal argheaderid As Integer)
        trainheaderid = argheaderid
    End Sub

    Public Function GetTrainHeaderID() As Integer
        Return trainheaderid
    End Function

    Public Sub SetTrainControlNo(ByVal argControlNo As Integer)
        TrainControlNo = argControlNo
    End Sub

    Public Function GetTrainControlNo() As Integer
        Return TrainControlNo
    End Function

    Public Sub SetTrainID(ByVal argTrainID As String)
        trainID = argTrainID
    End Sub

    Public Function GetTrainID() As String
        Return trainID
    End Function

    Public Sub SetBadOrderCd(ByVal argBadOrderCd As String)
        Badordercd = argBadOrderCd
    End Sub

    Public Function GetBadOrderCd() As String
        Return Badordercd
    End Function

    ''' <summary>
    ''' Writes Badordercode and leaves Badordercd, set by SetBadOrderCd, unchanged; the two are
    ''' never copied into each other.
    ''' </summary>
    Public Sub SetBadOrderCode(ByVal argBadOrderCd As String)
        Badordercode = argBadOrderCd
    End Sub

    Public Function GetBadOrderCode() As String
        Return Badordercode
    End Function

    ''' <summary>
    ''' Each argument is added to its own list only when it is not Nothing, so the lists grow
    ''' independently. For example, SetDataArray(5) adds to aDataID alone, and SetDataArray(, "x")
    ''' adds to aDataLine alone, leaving the two counts unequal. A caller that pairs IDs with lines
    ''' by index must pass both every time.
    ''' </summary>
    Public Sub SetDataArray(Optional ByVal argDataID = Nothing, Optional ByVal argDataLine = Nothing)

        If Not IsNothing(argDataID) Then
            aDataID.Add(argDataID)
        End If
        If Not IsNothing(argDataLine) Then
            aDataLine.Add(argDataLine)
        End If

    End Sub
    ''' <summary>
    ''' Returns the live internal list rather than a copy, so items a caller adds or removes change
    ''' this object's state directly.
    ''' </summary>
    Public Function GetDataIDArray() As ArrayList
        Return aDataID
    End Function

    Public Function GetDataLineArray() As ArrayList
        Return aDataLine
    End Function

    ''' <summary>
    ''' Clears the existing list instead of replacing it, so any reference obtained earlier from
    ''' GetDataIDArray also becomes empty.
    ''' </summary>
    Public Sub ClearDataIDArray()
        aDataID.Clear()
    End Sub

    Public Sub ClearDataLineArray()
        aDataLine.Clear()
    End Sub

    ''' <summary>
    ''' Stored as the selected car ID; all three reset methods set it back to 0.
    ''' </summary>
    Public Sub SetSelectedCarID(ByVal argCarCount As Integer)
        SelectCarID = argCarCount
    End Sub
    Public Function GetSelectedCarID() As Integer
        Return SelectCarID
    End Function
    Public Sub SetSelectedCarSeq(ByVal argCarSeq As Integer)
        SelectCarSeq = argCarSeq
    End Sub

    Public Function GetSelectedCarSeq() As Integer
        Return SelectCarSeq
    End Function

    ''' <summary>
    ''' Returns every field to its default except TrainControlNo, and empties both data lists in
    ''' place. Items held by the inherited ArrayList are not removed.
    ''' </summary>
    Public Sub ResetAll()

        ClearDataIDArray()
        ClearDataLineArray()
        FunctionType = 0
        EventType = ""
        InternalEventType = ""
        InternalEventDescription = ""
        Location = ""
        FromStation = ""
        FromStationName = ""
        ToStation = ""
        ToStationName = ""
        PathDescription = ""
        PathTitle = ""
        Origin = ""
        OriginStationName = ""
        FromTrack = ""
        FromTrackName = ""
        ToTrack = ""
        ToTrackName = ""
        trainheaderid = 0
        trainID = ""
        TraceandViewCarEventType = ""
        TraceInvID = 0
        TraceEquipInit = ""
        TraceEquipNo = 0
        TraceTrainLastEvent = ""
        Badordercode = ""
        Badordercd = ""
        Aftercarinit = ""
        Aftercarnbr = 0
        SelectCarID = 0
        SelectCarSeq = 0
        Eventdatetime = Nothing
        Sequence = Nothing
        Equipinit = Nothing
        Equipnumber = Nothing
        TraceInvID = 0
        TrainStatus = ""

    End Sub

    ''' <summary>
    ''' Matches ResetAll except that FromStation and FromStationName are kept, so the starting
    ''' station survives into the next request while the destination, path, tracks and train fields
    ''' are cleared.
    ''' </summary>
    Public Sub ResetFunctionForInventory()

        ClearDataIDArray()
        ClearDataLineArray()
        FunctionType = 0
        EventType = ""
        InternalEventType = ""
        InternalEventDescription = ""
        Location = ""
        ToStation = ""
        ToStationName = ""
        PathDescription = ""
        PathTitle = ""
        Origin = ""
        OriginStationName = ""
        FromTrack = ""
        FromTrackName = ""
        ToTrack = ""
        ToTrackName = ""
        trainheaderid = 0
        trainID = ""
        TraceandViewCarEventType = ""
        TraceInvID = 0
        TraceEquipInit = ""
        TraceEquipNo = 0
        TraceTrainLastEvent = ""
        Badordercode = ""
        Badordercd = ""
        Aftercarinit = ""
        Aftercarnbr = 0
        SelectCarID = 0
        SelectCarSeq = 0
        Eventdatetime = Nothing
        Sequence = Nothing
        Equipinit = Nothing
        Equipnumber = Nothing
        TraceInvID = 0
        TrainStatus = ""
    End Sub

    ''' <summary>
    ''' Clears the event, destination, path, origin, destination-track and selection fields. It
    ''' keeps both data lists, the from-station and from-track fields, the train header, control
    ''' number and ID, all trace fields, Badordercd and TrainStatus, so a trace can continue from
    ''' the same train and equipment.
    ''' </summary>
    Public Sub ResetForTrace()
        FunctionType = 0
        EventType = ""
        InternalEventType = ""
        InternalEventDescription = ""
        Location = ""
        ToStation = ""
        ToStationName = ""
        PathDescription = ""
        PathTitle = ""
        Origin = ""
        OriginStationName = ""
        ToTrack = ""
        ToTrackName = ""
        Badordercode = ""
        Aftercarinit = ""
        Aftercarnbr = 0
        SelectCarID = 0
        SelectCarSeq = 0
        Eventdatetime = Nothing
        Sequence = Nothing
        Equipinit = Nothing
        Equipnumber = Nothing

    End Sub

    Public Sub SetTraceEquipInit(ByVal argTraceEquipInit As String)
        TraceEquipInit = argTraceEquipInit
    End Sub

    Public Function GetTraceEquipInit() As String
        Return TraceEquipInit
    End Function

    Public Sub SetTraceEquipNo(ByVal argTraceEquipNo As Integer)
        TraceEquipNo = argTraceEquipNo
    End Sub

    Public Function GetTraceEquipNo() As Integer
        Return TraceEquipNo
    End Function

    Public Sub SetAftercarnbr(ByVal argAftercarnbr As Integer)
        Aftercarnbr = argAftercarnbr
    End Sub


    Public Function GetAftercarnbr() As Integer
        Return Aftercarnbr
    End Function

    Public Sub SetTraceInvID(ByVal argTraceInvID As Integer)
        TraceInvID = argTraceInvID
    End Sub

    Public Function GetTraceInvID() As Integer
        Return TraceInvID
    End Function

    Public Sub SetAftercarinit(ByVal argAftercarinit As String)
        Aftercarinit = argAftercarinit
    End Sub

    Public Function GetAftercarinit() As String
        Return Aftercarinit
    End Function

    Public Sub SetTraceTrainLastEvent(ByVal argTraceTrainLastEvent As String)
        TraceTrainLastEvent = argTraceTrainLastEvent
    End Sub

    Public Function GetTraceTrainLastEvent() As String
        Return TraceTrainLastEvent
    End Function

    Public Sub SetTrainStatus(ByVal argTrainStatus As String)
        TrainStatus = argTrainStatus
    End Sub

    Public Function GetTrainStatus() As String
        Return TrainStatus
    End Function

    ''' <summary>
    ''' Value-type mirror of the instance fields, with the two data lists held as Object arrays. It
    ''' has no members for Badordercd or TrainStatus, so a copy made into it cannot carry those two
    ''' values. Nothing in this class fills or reads it.
    ''' </summary>
    Structure RCMBFunctionArrayStruct
        Dim stsFunctionType As Integer
        Dim stsEventType As String
        Dim stsInternalEventType As String
        Dim stsInternalEventDescription As String
        Dim stsLocation As String
        Dim stsFromStation As String
        Dim stsFromStationName As String
        Dim stsToStation As String
        Dim stsToStationName As String
        Dim stsPathDescription As String
        Dim stsPathTitle As String
        Dim stsOrigin As String
        Dim stsOriginStationName As String
        Dim stsFromTrack As String
        Dim stsFromTrackName As String
        Dim stsToTrack As String
        Dim stsToTrackName As String
        Dim stitrainheaderid As Integer
        Dim stiTrainControlNo As Integer
        Dim ststrainID As String
        Dim stsTraceandViewCarEventType As String
        Dim stiTraceInvID As Integer
        Dim stsTraceEquipInit As String
        Dim stiTraceEquipNo As Integer
        Dim stsTraceTrainLastEvent As String
        Dim stsBadordercode As String
        Dim stsAftercarinit As String
        Dim stiAftercarnbr As Integer
        Dim stiSelectCarID As Integer
        Dim stiSelectCarSeq As Integer
        Dim stdtEventdatetime As Date
        Dim stiSequence() As Integer
        Dim stsEquipinit() As String
        Dim stiEquipnumber() As Integer
        Dim staDataID() As Object
        Dim staDataLine() As Object

    End Structure

End Class
