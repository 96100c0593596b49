' Stand-in for the back-office server that NorriBex talks to (the real one can't be had).
' Written from the client's code (002_NorriBex/src/RCMBComm.vb, modMain.vb, MobileIO.vb): frames are
' gzip then AES-256-CBC (key and IV from the DataPhrase as RCMBComm derives them), each followed by
' <eom>. Requests come as <msg cid sid mid ver>...</msg>; list requests get <msg mid sid>...</msg>
' built from backoffice-data.xml, login gets a session id or <err>, every other message is an event:
' acknowledged with <ack mid/> and written, one line each, to the event log. Listens on 127.0.0.1 only.
Module BackOfficeServer

    Private Data As XElement
    Private CryptKey As Byte()
    Private CryptIV As Byte()
    Private EventLogPath As String
    Private ReadOnly Seen As New HashSet(Of String)
    Private ReadOnly Eom As Byte() = Encoding.ASCII.GetBytes("<eom>")

    Sub Main()
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim port As Integer = CInt(ConfigurationManager.AppSettings("Port"))
        Dim phrase As String = ConfigurationManager.AppSettings("DataPhrase")
        Data = XElement.Load(Path.Combine(dir, ConfigurationManager.AppSettings("DataFile")))
        EventLogPath = Path.Combine(dir, ConfigurationManager.AppSettings("EventLog"))
        MakeKey(phrase.Substring(0, 20), phrase.Substring(20, 20), phrase.Substring(40, 12))

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("BackOffice stand-in listening on 127.0.0.1:{0}, events to {1}", port, EventLogPath)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    ' The same derivation as RCMBComm.Encryption_Key / Encryption_IV.
    Private Sub MakeKey(p1 As String, p2 As String, p3 As String)
        Dim sha As New SHA1Managed()
        Dim p1Sha As String = Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(p1)))
        CryptKey = New Byte(31) {}
        Buffer.BlockCopy(sha.ComputeHash(Encoding.UTF8.GetBytes(p2 & p1Sha)), 0, CryptKey, 0, 20)
        Buffer.BlockCopy(Encoding.UTF8.GetBytes(p3), 0, CryptKey, 20, 12)
        Dim md5 As New MD5CryptoServiceProvider()
        Dim p1Md5 As String = Convert.ToBase64String(md5.ComputeHash(Encoding.UTF8.GetBytes(p1)))
        CryptIV = md5.ComputeHash(Encoding.UTF8.GetBytes(p3 & p1Md5))
    End Sub

    Private Function Decode(frame As Byte()) As String
        Using alg As New RijndaelManaged With {.KeySize = 256}, plain As New MemoryStream()
            Using cs As New CryptoStream(New MemoryStream(frame), alg.CreateDecryptor(CryptKey, CryptIV), CryptoStreamMode.Read)
                cs.CopyTo(plain)
            End Using
            plain.Position = 0
            Using gz As New GZipInputStream(plain), rd As New StreamReader(gz)
                Return rd.ReadToEnd()
            End Using
        End Using
    End Function

    Private Function Encode(text As String) As Byte()
        Dim zipped As New MemoryStream()
        Using gz As New GZipOutputStream(zipped)
            Dim b As Byte() = Encoding.UTF8.GetBytes(text)
            gz.Write(b, 0, b.Length)
        End Using
        Using alg As New RijndaelManaged With {.KeySize = 256}, enc As New MemoryStream()
            Using cs As New CryptoStream(enc, alg.CreateEncryptor(CryptKey, CryptIV), CryptoStreamMode.Write)
                Dim z As Byte() = zipped.ToArray()
                cs.Write(z, 0, z.Length)
            End Using
            Return enc.ToArray().Concat(Eom).ToArray()
        End Using
    End Function

    Private Class Session
        Public User As XElement
        Public Sid As String = ""
    End Class

    Private Sub Serve(client As TcpClient)
        Dim sess As New Session
        Dim pending As New List(Of Byte)
        Dim buf(65535) As Byte
        Try
            Using client
                Dim ns As NetworkStream = client.GetStream()
                Do
                    Dim n As Integer = ns.Read(buf, 0, buf.Length)
                    If n <= 0 Then Exit Do
                    pending.AddRange(buf.Take(n))
                    Dim i As Integer = IndexOfEom(pending)
                    Do While i >= 0
                        Dim frame As Byte() = pending.GetRange(0, i).ToArray()
                        pending.RemoveRange(0, i + Eom.Length)
                        Dim reply As String
                        Try
                            reply = Handle(sess, Decode(frame))
                        Catch ex As Exception
                            Console.WriteLine("bad message: {0}", ex.Message)
                            reply = Nothing
                        End Try
                        If reply IsNot Nothing Then
                            Dim bytes As Byte() = Encode(reply)
                            ns.Write(bytes, 0, bytes.Length)
                        End If
                        i = IndexOfEom(pending)
                    Loop
                Loop
            End Using
        Catch ex As Exception
            Console.WriteLine("connection closed: {0}", ex.Message)
        End Try
    End Sub

    Private Function IndexOfEom(b As List(Of Byte)) As Integer
        For i As Integer = 0 To b.Count - Eom.Length
            Dim j As Integer = 0
            Do While j < Eom.Length AndAlso b(i + j) = Eom(j)
                j += 1
            Loop
            If j = Eom.Length Then Return i
        Next
        Return -1
    End Function

    Private Function Handle(sess As Session, text As String) As String
        Dim msg As XElement = XElement.Parse(text)
        Dim mid As String = CStr(msg.@mid)
        Dim req As XElement = msg.Elements().First()
        Dim name As String = req.Name.LocalName
        Console.WriteLine("{0} mid={1} cid={2}", name, mid, msg.@cid)

        If name = "login" Then
            Dim user As XElement = Data.<user>.FirstOrDefault(Function(u) String.Equals(u.@id, req.@uid, StringComparison.OrdinalIgnoreCase))
            If user Is Nothing Then Return Err(mid, "user does not exist")
            If user.@password <> req.@pwd Then Return Err(mid, "user's password is incorrect")
            sess.User = user
            sess.Sid = Guid.NewGuid().ToString("N")
            Return Reply(mid, sess, <login>Successful</login>)
        End If
        If sess.User Is Nothing Then Return Err(mid, "connection has not been authenticated")

        If name = "listroads" Then
            Return Reply(mid, sess, <listroads><%= From ur In sess.User.<road>
                                                    Select <road name=<%= ur.@name %>><%= RoadOf(ur.@name).@title %></road> %></listroads>)
        End If

        Dim userRoad As XElement = sess.User.<road>.FirstOrDefault(Function(r) r.@name = req.@road)
        If userRoad Is Nothing Then Return Err(mid, "road does not exist for this user's client")
        Dim road As XElement = RoadOf(userRoad.@name)

        Select Case name
            Case "liststations"
                Return Reply(mid, sess, <liststations road=<%= road.@name %>><%= From s In road.<station> Select <station id=<%= s.@id %>><%= s.@name %></station> %></liststations>)
            Case "listtracks"
                Return Reply(mid, sess, <listtracks road=<%= road.@name %>><%= From s In road.<station>, t In s.<track>
                                                                             Select <track station=<%= s.@id %> id=<%= t.@id %> type=<%= t.@type %>><%= t.@name %></track> %></listtracks>)
            Case "listbadorders"
                Return Reply(mid, sess, <listbadorders road=<%= road.@name %>><%= From b In road.<badorder> Select <badorder code=<%= b.@code %>><%= b.Value %></badorder> %></listbadorders>)
            Case "listchargecodes"
                Return Reply(mid, sess, <listchargecodes road=<%= road.@name %>><%= From c In road.<chargecode> Select <chargecode code=<%= c.@code %>><%= c.Value %></chargecode> %></listchargecodes>)
            Case "listroadsettings"
                Return Reply(mid, sess,
                    <listroadsettings road=<%= road.@name %>>
                        <lastmove><%= road.@lastmove %></lastmove>
                        <inventoryrefreshind><%= road.@inventoryrefreshind %></inventoryrefreshind>
                        <inventoryupdatehours><%= road.@inventoryupdatehours %></inventoryupdatehours>
                        <timeadjustmenthours><%= road.@timeadjustmenthours %></timeadjustmenthours>
                        <reporttypedefaults><%= From d In road.<reportdefault> Select <reporttypedefault tid=<%= d.@tid %> printhazmat=<%= d.@printhazmat %> printhazmatoverrule=<%= d.@printhazmatoverrule %>/> %></reporttypedefaults>
                        <reports><%= From r In road.<report> Select <report tid=<%= r.@tid %> rid=<%= r.@rid %> name=<%= r.@name %>/> %></reports>
                        <printqueues><%= From p In road.<printer> Select <printqueue qid=<%= p.@qid %> name=<%= p.@name %>/> %></printqueues>
                        <trackemployeeid><%= road.@trackemployeeid %></trackemployeeid>
                        <employees><%= From e In road.<employee> Select <employee id=<%= e.@id %> name=<%= e.@name %>/> %></employees>
                    </listroadsettings>)
            Case "listuserroadsettings"
                Return Reply(mid, sess,
                    <listuserroadsettings road=<%= road.@name %>>
                        <language><%= userRoad.@language %></language>
                        <bargeind><%= userRoad.@bargeind %></bargeind>
                        <blockswitch><%= userRoad.@blockswitch %></blockswitch>
                        <securitylevel><%= userRoad.@securitylevel %></securitylevel>
                        <inventorymenuaccess><%= userRoad.@inventorymenuaccess %></inventorymenuaccess>
                        <trainmenuaccess><%= userRoad.@trainmenuaccess %></trainmenuaccess>
                        <employeeid><%= userRoad.@employeeid %></employeeid>
                    </listuserroadsettings>)
            Case "listinventory"
                ' All stations: only the road attribute (MobileIO.UpdateInventory tests Attributes.Count = 1).
                Dim wanted As String() = If(req.@stations, "").Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray()
                Dim inv As XElement = <listinventory road=<%= road.@name %>/>
                If wanted.Length > 0 Then inv.SetAttributeValue("stations", req.@stations)
                For Each s In road.<station>.Where(Function(x) wanted.Length = 0 OrElse wanted.Contains(x.@id, StringComparer.OrdinalIgnoreCase))
                    inv.Add(<station id=<%= s.@id %>><%= From t In s.<track>, c In t.<car>.Select(Function(x, k) New With {.Car = x, .Seq = k + 1})
                                                         Select <inv><%= InvRecord(c.Car, t.@id, c.Seq) %></inv> %></station>)
                Next
                Return Reply(mid, sess, inv)
            Case "listtrainheaders"
                Return Reply(mid, sess, <listtrainheaders road=<%= road.@name %>><%= From t In road.<train>
                                                                                   Select <train id=<%= t.@id %> cntrl=<%= t.@cntrl %>><%= HeaderRecord(t) %></train> %></listtrainheaders>)
            Case "listtraindetails"
                Dim cntrls As String() = If(req.@cntrl, "").Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray()
                Return Reply(mid, sess, <listtraindetails road=<%= road.@name %> cntrl=<%= String.Join(",", cntrls) %>>
                                            <%= From n In cntrls Let t = road.<train>.FirstOrDefault(Function(x) x.@cntrl = n)
                                                Select <train cntrl=<%= n %> exists=<%= If(t Is Nothing, "NO", "YES") %>>
                                                           <%= If(t Is Nothing, Nothing, t.<car>.Select(Function(c, k) <detail seq=<%= k + 1 %>><%= DetailRecord(c) %></detail>)) %>
                                                       </train> %>
                                        </listtraindetails>)
            Case Else
                If name.StartsWith("list") Then Return Err(mid, "invalid message structure")
                LogEvent(msg, req)
                Return <ack mid=<%= mid %>/>.ToString()
        End Select
    End Function

    Private Function RoadOf(name As String) As XElement
        Return Data.<road>.First(Function(r) r.@name = name)
    End Function

    Private Function Reply(mid As String, sess As Session, body As XElement) As String
        Return <msg mid=<%= mid %> sid=<%= sess.Sid %>><%= body %></msg>.ToString(SaveOptions.DisableFormatting)
    End Function

    Private Function Err(mid As String, text As String) As String
        Return <err mid=<%= mid %>><%= text %></err>.ToString()
    End Function

    ' One line per event; the device resends until acknowledged, so a repeat is marked as such.
    Private Sub LogEvent(msg As XElement, req As XElement)
        Dim body As String = req.ToString(SaveOptions.DisableFormatting)
        SyncLock Seen
            Dim again As Boolean = Not Seen.Add(msg.@cid & "|" & msg.@mid & "|" & body)
            File.AppendAllText(EventLogPath, String.Format("{0:yyyy-MM-dd HH:mm:ss} mid={1} cid={2} {3} road={4}{5} {6}{7}",
                Date.Now, msg.@mid, msg.@cid, req.Name.LocalName, req.@road, If(again, " (resent)", ""),
                System.Text.RegularExpressions.Regex.Replace(body, "\s+", " "), Environment.NewLine))
        End SyncLock
    End Sub

    ' Fixed-width fields: text left-aligned, numbers right-aligned, cut to the width.
    Private Function F(v As String, width As Integer, Optional number As Boolean = False) As String
        v = If(v, "")
        If v.Length > width Then v = v.Substring(0, width)
        Return If(number, v.PadLeft(width), v.PadRight(width))
    End Function

    ' The 224-character record MobileIO.UpdateInventory reads (Substring positions there).
    Private Function InvRecord(c As XElement, track As String, seq As Integer) As String
        Return F(c.@init, 4) & F(c.@nbr, 6, True) & F(track, 10) & F(CStr(seq), 3, True) & F(c.@le, 2) & F(c.@type, 3) &
               F(c.@stcc, 7) & F(c.@commodity, 15) & F(c.@un, 6) & F(c.@blockto, 9) & F(c.@blocktoaddr, 3) &
               F(c.@switchto, 9) & F(c.@switchtoaddr, 3) & F(c.@length, 3, True) & F(c.@weight, 6, True) &
               F(c.@badorder, 1) & F(c.@ai, 2) & F(c.@track, 10) & F(c.@spot, 2) & F(c.@lastmove, 4) & F(c.@icroad, 4) &
               F(c.@icdate, 8) & F(c.@ictime, 4) & F(c.@specialinstructions, 40) & F(c.@switchinstructions, 60)
    End Function

    ' The 17-character record MobileIO.UpdateTrainHeader reads.
    Private Function HeaderRecord(t As XElement) As String
        Return F(t.@status, 1) & F(t.@ad, 1) & F(t.@location, 7) & F(t.@destination, 7) & F(t.@type, 1)
    End Function

    ' The 91-character record MobileIO.UpdateTrainDetails reads.
    Private Function DetailRecord(c As XElement) As String
        Return F(c.@init, 4) & F(c.@nbr, 6, True) & F(c.@le, 2) & F(c.@type, 3) & F(c.@stcc, 7) & F(c.@commodity, 15) &
               F(c.@un, 6) & F(c.@blockto, 9) & F(c.@blocktoaddr, 3) & F(c.@switchto, 9) & F(c.@switchtoaddr, 3) &
               F(c.@consignee, 15) & F(c.@length, 3, True) & F(c.@weight, 6, True)
    End Function

End Module
