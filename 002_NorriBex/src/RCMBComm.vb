Imports System
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Data
Imports ICSharpCode.SharpZipLib.GZip


''' <summary>
''' Keeps one TCP connection to a server and exchanges XML messages with it, each sent as
''' gzip-compressed, Rijndael-encrypted bytes followed by the end-of-message delimiter. Connect
''' opens the socket, builds the cipher transforms from Phrase1–Phrase3 and starts an asynchronous
''' read loop, so the phrases and delimiter have to be set before Connect and SendData needs a prior
''' Connect. Each read is appended to m_DataBuffer, and ProcessReadData cuts out every complete
''' frame, reverses the encryption and compression, and sorts the text into acknowledgement, error
''' or data events. Connection changes are reported through OnConnected, which is raised on a newly
''' started thread.
''' </summary>
Public Class RCMBComm

    ''' <summary>
    ''' Created here and recreated in Connect after Disconnect has set it to Nothing, so one
    ''' instance can reconnect.
    ''' </summary>
    Private client As TcpClient = New TcpClient(AddressFamily.InterNetwork)
    Private netStream As NetworkStream
    ''' <summary>
    ''' Starts as an empty array and collects received bytes across reads until a delimiter
    ''' completes a frame. Bytes after the last delimiter stay here for the next read.
    ''' </summary>
    Private m_DataBuffer(-1) As Byte
    ''' <summary>
    ''' Sized in Connect to the socket's receive buffer size. Each asynchronous read fills it before
    ''' its bytes are copied into m_DataBuffer.
    ''' </summary>
    Private m_PacketBuffer() As Byte
    Private m_Output() As Byte
    ''' <summary>
    ''' ASCII bytes of the delimiter, built in Connect. They are appended to each outgoing frame and
    ''' used to step past the delimiter in incoming data.
    ''' </summary>
    Private EndOfMessageBuffer() As Byte
    Public Event OnConnected(ByVal connected As Boolean)
    Public Event OnAcknowledgementReceived(ByVal mid As Integer)
    Public Event OnDataReceived(ByVal sData As String)
    Public Event OnError(ByVal mid As Integer, ByVal errData As String)

#Region "Encryption"

    Private CryptoProviderEncryptor As ICryptoTransform
    Private CryptoProviderDecryptor As ICryptoTransform
    Private Encryption As Boolean = True
    Private Compression As Boolean = True

#End Region

    ''' <summary>
    ''' Serializes the connection setup in Connect with message classification in CheckMessageType.
    ''' </summary>
    Private mMutex As New Mutex(False)

    Public Enum MessageType
        Acknowledgement = 0
        NoAcknowledgement = 1
        ErrorMessage = 2
        DataMessage = 3
    End Enum

    Public Enum MessageVersion
        General = 1
        ''These are Enumerated without underscores , otherwise it would break(when they want to expose this as XML)
        ListRoadSettings = 2
        ''' <summary>
        ''' Several names share the value 2. SendData does not read this enum; it picks the version
        ''' by matching the message prefix.
        ''' </summary>
        ListTrainHeader = 2
        ListUserRoadSettings = 2
        TrainArrival = 2
        TrainDeparture = 2
    End Enum

#Region "Public Properties"

    Public Property ServerAddress() As String
        Get
            Return m_ServerAddress
        End Get
        Set(ByVal Value As String)
            m_ServerAddress = Value
        End Set
    End Property

    Public Property PortNo() As String
        Get
            Return m_PortNo
        End Get
        Set(ByVal Value As String)
            m_PortNo = Value
        End Set
    End Property

    Public Property Connected() As Boolean
        Get
            Return m_Connected
        End Get
        Set(ByVal Value As Boolean)
            m_Connected = Value
        End Set
    End Property

    Public Property EndOfMessageDelimiter() As String
        Get
            Return m_Delimiter
        End Get
        Set(ByVal Value As String)
            m_Delimiter = Value
        End Set
    End Property

    Public Property ClientId() As String
        Get
            Return m_ClientId
        End Get
        Set(ByVal Value As String)
            m_ClientId = Value
        End Set
    End Property

    Public Property SessionId() As String
        Get
            Return m_SessionId
        End Get
        Set(ByVal Value As String)
            m_SessionId = Value
        End Set
    End Property

    Public Property VersionNo() As String
        Get
            Return m_VersionNo
        End Get
        Set(ByVal Value As String)
            m_VersionNo = Value
        End Set
    End Property

    Public Property Phrase1() As String
        Get
            Return m_Phrase1
        End Get
        Set(ByVal Value As String)
            m_Phrase1 = Value
        End Set
    End Property

    Public Property Phrase2() As String
        Get
            Return m_Phrase2
        End Get
        Set(ByVal Value As String)
            m_Phrase2 = Value
        End Set
    End Property

    Public Property Phrase3() As String
        Get
            Return m_Phrase3
        End Get
        Set(ByVal Value As String)
            m_Phrase3 = Value
        End Set
    End Property

#End Region

#Region "Private Members"

    Private m_ServerAddress As String = String.Empty
    ''' <summary>
    ''' Integer default stored as the string "700". Connect turns it back into a number with CInt.
    ''' </summary>
    Private m_PortNo As String = 700
    Private m_Connected As Boolean = False
    ''' <summary>
    ''' Marks where a frame ends in both directions. It has to match the server's delimiter, or no
    ''' incoming frame is ever split out.
    ''' </summary>
    Private m_Delimiter As String = "<eom>"
    Private m_ClientId As String = String.Empty
    Private m_SessionId As String = String.Empty
    Private m_VersionNo As String = String.Empty
    Private m_Phrase1 As String = String.Empty
    Private m_Phrase2 As String = String.Empty
    Private m_Phrase3 As String = String.Empty

#End Region

#Region "WaitingThreads"
    ''' <summary>
    ''' Each status report gets a new thread, so this holds only the one started most recently.
    ''' </summary>
    Dim mThreadConnect As Thread

#End Region

    Public Sub New(ByVal psServerName As String)
        MyBase.New()
        Me.ServerAddress = psServerName
    End Sub

    Public Sub New(ByVal psServerName As String, ByVal psPortNo As String)
        MyBase.New()
        Me.ServerAddress = psServerName
        Me.PortNo = psPortNo
    End Sub

    Public Sub New(ByVal psServerName As String, ByVal psPortNo As String, ByVal psDelimiter As String)
        MyBase.New()
        Me.ServerAddress = psServerName
        Me.PortNo = psPortNo
        Me.EndOfMessageDelimiter = psDelimiter
    End Sub

#Region "Connection Handling"

    ''' <summary>
    ''' Any failure, including a PortNo that CInt cannot convert, is caught and leaves Connected
    ''' False. In either case OnConnected is raised afterwards with the resulting state.
    ''' </summary>
    Public Sub Connect()
        Try
            mMutex.WaitOne()
            Try
                ' Disconnect sets client to Nothing, so a reconnect needs a fresh TcpClient here.
                If client Is Nothing Then client = New TcpClient(AddressFamily.InterNetwork)
                client.Connect(Me.ServerAddress, CInt(Me.PortNo))
                ReDim m_PacketBuffer(client.ReceiveBufferSize - 1)
                ' Disconnect disposes the transforms, so they are rebuilt from the current phrases
                ' on every connect.
                If Encryption Then GenerateSymmetricEncryptorDecryptor()
                Me.Connected = True
            Finally
                mMutex.ReleaseMutex()
            End Try
            ' Built before the first read starts, because ProcessReadData uses it to skip past
            ' each delimiter.
            EndOfMessageBuffer = System.Text.Encoding.ASCII.GetBytes(Me.EndOfMessageDelimiter)
            netStream = client.GetStream
            StartReceiving(netStream)

        Catch ex As Exception
            ' Clears the flag set just above if a later step, such as getting the stream or
            ' starting the read, fails.
            Me.Connected = False
        End Try
        mThreadConnect = New Thread(AddressOf ServerConnectedThread)
        mThreadConnect.Start()
    End Sub

    ''' <summary>
    ''' Disposes the cipher transforms as well as the socket, so a later SendData or Connect depends
    ''' on Connect rebuilding them. Errors during cleanup are ignored.
    ''' </summary>
    Public Sub Disconnect()
        Try

            Me.Connected = False

            If Not netStream Is Nothing Then
                netStream.Close()
                netStream = Nothing
            End If

            If Not client Is Nothing Then
                client.Close()
                client = Nothing
            End If

            If Not CryptoProviderEncryptor Is Nothing Then
                CryptoProviderEncryptor.Dispose()
                CryptoProviderEncryptor = Nothing
            End If

            If Not CryptoProviderDecryptor Is Nothing Then
                CryptoProviderDecryptor.Dispose()
                CryptoProviderDecryptor = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Receiving Data"
    ''' <summary>
    ''' Failures to begin a read are swallowed, which ends the receive loop without raising any
    ''' event.
    ''' </summary>
    Private Sub StartReceiving(ByVal stream As NetworkStream)
        Try
            stream.BeginRead(m_PacketBuffer, 0, m_PacketBuffer.Length, AddressOf ReadCallback, stream)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Completes one asynchronous read and then starts the next one, which keeps the loop going.
    ''' When a read returns zero bytes the server has closed the connection, so Disconnect is called
    ''' and the loop stops.
    ''' </summary>
    Private Sub ReadCallback(ByVal ar As IAsyncResult)
        Dim cn As NetworkStream = CType(ar.AsyncState, NetworkStream)
        Dim bytesRead As Integer = -1
        Dim sMessage As String = String.Empty
        Try
            SyncLock cn
                bytesRead = cn.EndRead(ar)
            End SyncLock

            If bytesRead < 1 Then
                Me.Disconnect()
                Return
            End If

            ' Grows the accumulator and appends the new bytes. For example, 10 held bytes plus a
            ' 40-byte read gives a 50-element array, with the new data copied in at index 10.
            Dim iReDimBufferFrom As Integer = m_DataBuffer.Length
            ReDim Preserve m_DataBuffer(iReDimBufferFrom + bytesRead - 1)

            SyncLock m_DataBuffer
                Array.Copy(m_PacketBuffer, 0, m_DataBuffer, iReDimBufferFrom, bytesRead)
            End SyncLock

            ' Runs before the next read is started, so frames are handled one read at a time on
            ' this callback thread.
            ProcessReadData()
            Array.Clear(m_PacketBuffer, 0, m_PacketBuffer.Length)
            StartReceiving(cn)

        Catch ioEx As IOException
            ' IndexOf returns -1 when the text is absent, so any IOException without "thread exit"
            ' past its first character is treated as a lost connection and reported through
            ' OnConnected(False). Otherwise the read is restarted.
            If ioEx.Message.IndexOf("thread exit") <= 0 Then
                Me.Connected = False
                mThreadConnect = New Thread(AddressOf ServerConnectedThread)
                mThreadConnect.Start()
            Else
                StartReceiving(cn)
            End If

        Catch ex As Exception
            ' Also reached when DecryptData or an event handler throws. The failing frame has
            ' already been removed from m_DataBuffer, so it is dropped and receiving continues.
            StartReceiving(cn)
        End Try
    End Sub


#End Region

#Region "Process Read Data"
    ''' <summary>
    ''' Extracts every complete frame currently in m_DataBuffer, shifts the leftover bytes to the
    ''' front, decodes each frame and raises OnDataReceived for frames that are neither ack nor err.
    ''' </summary>
    Private Sub ProcessReadData()
        SyncLock Me
            ' Each byte maps to one char in code page 1252, so the character index found equals
            ' the byte offset of the delimiter.
            Dim i As Integer = System.Text.Encoding.GetEncoding(1252).GetString(m_DataBuffer, 0, m_DataBuffer.Length).IndexOf(EndOfMessageDelimiter)
            Do While (i > 0)

                Dim encryptedData(i - 1) As Byte
                Dim decryptedData As String
                Array.Copy(m_DataBuffer, encryptedData, i)
                ' Example: a 30-byte buffer with the 5-byte "<eom>" at index 20 yields frame bytes
                ' 0–19. Since 30 > 25, bytes 25–29 become the new 5-byte buffer. If the buffer
                ' were exactly 25 bytes, it would be emptied instead.
                If m_DataBuffer.Length > (i + EndOfMessageBuffer.Length) Then
                    Dim tmpBuffer(m_DataBuffer.Length - (i + EndOfMessageBuffer.Length) - 1) As Byte
                    Array.Copy(m_DataBuffer, i + EndOfMessageBuffer.Length, tmpBuffer, 0, m_DataBuffer.Length - (i + EndOfMessageBuffer.Length))
                    ReDim m_DataBuffer(tmpBuffer.Length - 1)
                    Array.Copy(tmpBuffer, m_DataBuffer, tmpBuffer.Length)
                Else
                    Array.Clear(m_DataBuffer, 0, m_DataBuffer.Length)
                    ReDim m_DataBuffer(-1)
                End If
                ' The buffer is trimmed before decoding, so an exception here discards only this
                ' frame and not the bytes that follow it.
                decryptedData = DecryptData(encryptedData, encryptedData.Length)
                ' CheckMessageType raises the ack and err events itself, so only data messages are
                ' forwarded here.
                If CheckMessageType(decryptedData.ToString()) = MessageType.DataMessage Then
                    RaiseEvent OnDataReceived(decryptedData)
                End If

                i = System.Text.Encoding.GetEncoding(1252).GetString(m_DataBuffer, 0, m_DataBuffer.Length).IndexOf(EndOfMessageDelimiter)
            Loop
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns DataMessage unless the text parses as XML whose root element is ack or err. Text
    ''' that is not XML is therefore also treated as data.
    ''' </summary>
    Private Function CheckMessageType(ByVal psdata As String) As MessageType
        Dim iTypeOfMessage As MessageType = MessageType.DataMessage
        mMutex.WaitOne()
        Try
            Dim xDoc As New XmlDocument
            xDoc.LoadXml(psdata)
            ' Selected relative to the document node, so only a root element named ack matches.
            ' Its mid attribute is passed to OnAcknowledgementReceived.
            Dim nodeList As XmlNodeList = xDoc.SelectNodes("ack")
            Dim xNode As XmlNode
            For Each xNode In nodeList
                iTypeOfMessage = MessageType.Acknowledgement
                RaiseEvent OnAcknowledgementReceived(CInt(xNode.Attributes.GetNamedItem("mid").Value))
            Next
            nodeList = xDoc.SelectNodes("err")
            For Each xNode In nodeList
                iTypeOfMessage = MessageType.ErrorMessage
                RaiseEvent OnError(CInt(xNode.Attributes.GetNamedItem("mid").Value), xNode.InnerText)
            Next
        Catch ex As Exception
        End Try
        ' Released outside the Try, which is only reached because every exception inside is
        ' caught.
        mMutex.ReleaseMutex()
        Return iTypeOfMessage
    End Function

#End Region

#Region "Write Data"

    ''' <summary>
    ''' Wraps psData in a msg envelope carrying the client id, session id, pid as mid, and a
    ''' version, then encrypts it and writes it asynchronously. If the stream cannot write or the
    ''' object is not connected, the session id is cleared without raising an event.
    ''' </summary>
    Public Sub SendData(ByVal pid As Integer, ByVal psData As String)
        Try
            If netStream.CanWrite AndAlso Connected Then
                Dim bodyBytesEncrypted() As Byte
                ' Chooses the protocol version by the payload's leading tag. For example,
                ' "<trainarrival ...>" sends ver='2' and any other tag sends ver='1'. The prefixes
                ' are case-sensitive.
                Select Case True
                    Case psData.StartsWith("<listroadsettings")
                        VersionNo = 2
                    Case psData.StartsWith("<listtrainheaders")
                        VersionNo = 2
                    Case psData.StartsWith("<listuserroadsettings")
                        VersionNo = 2
                    Case psData.StartsWith("<trainarrival")
                        VersionNo = 2
                    Case psData.StartsWith("<traindeparture")
                        VersionNo = 2
                    Case Else
                        VersionNo = 1
                End Select
                ' The declaration claims UTF-8, which is the encoding EncryptData uses to turn
                ' this string into bytes.
                psData = String.Format("<?xml version='1.0' encoding='utf-8'?><msg cid='{0}' sid='{1}' mid='{2}' ver='{3}'>{4}</msg>", Me.ClientId, Me.SessionId, pid, Me.VersionNo, psData)

                ' Only one operation can be done at a time with the connected socket
                SyncLock netStream
                    ' Encryption stays inside the lock because the encryptor transform and
                    ' m_Output are shared by concurrent callers.
                    bodyBytesEncrypted = EncryptData(psData)
                    ' Frame layout is the encrypted body followed by the delimiter bytes. For
                    ' example, a 48-byte body with "<eom>" gives a 53-byte frame.
                    ReDim m_Output(bodyBytesEncrypted.Length + EndOfMessageBuffer.Length - 1)
                    Array.Copy(bodyBytesEncrypted, m_Output, bodyBytesEncrypted.Length)
                    Array.Copy(EndOfMessageBuffer, 0, m_Output, bodyBytesEncrypted.Length, EndOfMessageBuffer.Length)
                    netStream.BeginWrite(m_Output, 0, m_Output.Length, AddressOf SendCallback, netStream)
                End SyncLock
            Else
                SessionId = String.Empty
                Connected = False
            End If

        Catch ex As Exception
            ' Also reached when netStream is Nothing because Connect has not succeeded, in which
            ' case a disconnection is reported.
            Me.Connected = False
            mThreadConnect = New Thread(AddressOf ServerConnectedThread)
            mThreadConnect.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Finishes a write started in SendData. A failure there is reported as a lost connection
    ''' through OnConnected(False).
    ''' </summary>
    Private Sub SendCallback(ByVal ar As IAsyncResult)
        Try
            Dim _networkStream As NetworkStream = CType(ar.AsyncState, NetworkStream)
            _networkStream.EndWrite(ar)
        Catch ex As Exception
            Me.Connected = False
            mThreadConnect = New Thread(AddressOf ServerConnectedThread)
            mThreadConnect.Start()
        End Try
    End Sub

#End Region

#Region "Encrypt Decrypt"

    ''' <summary>
    ''' Both transforms come from the same key and IV, so the server has to derive the same values
    ''' from the same three phrases. They are kept after the algorithm object is disposed.
    ''' </summary>
    Private Sub GenerateSymmetricEncryptorDecryptor()
        Using algorithm As New RijndaelManaged
            algorithm.KeySize = 256
            algorithm.Key = Encryption_Key()
            algorithm.IV = Encryption_IV()
            CryptoProviderEncryptor = algorithm.CreateEncryptor()
            CryptoProviderDecryptor = algorithm.CreateDecryptor()
        End Using
    End Sub

    ''' <summary>
    ''' Builds a 32-byte key for the 256-bit key size. The first 20 bytes are the SHA-1 of Phrase2
    ''' followed by the Base64 SHA-1 of Phrase1.
    ''' </summary>
    Private Function Encryption_Key() As Byte()
        Dim keymaterial() As Byte
        Dim pass1Hash As New SHA1Managed()
        Dim pass1HashString As String = Convert.ToBase64String(pass1Hash.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(Phrase1)))
        Dim PassPhrase As String = Phrase2 & pass1HashString
        keymaterial = New Byte(31) {}
        Buffer.BlockCopy(pass1Hash.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(PassPhrase)), 0, keymaterial, 0, 20)
        ' Fills the last 12 bytes from Phrase3's UTF-8 bytes. BlockCopy throws if Phrase3 encodes
        ' to fewer than 12 bytes, which makes Connect fail.
        Buffer.BlockCopy(UTF8Encoding.UTF8.GetBytes(Phrase3), 0, keymaterial, 20, 12)
        Return keymaterial
    End Function

    ''' <summary>
    ''' Returns the 16-byte MD5 of Phrase3 followed by the Base64 MD5 of Phrase1. Its length matches
    ''' Rijndael's default 128-bit block size.
    ''' </summary>
    Private Function Encryption_IV() As Byte()
        Dim pass1Hash As New MD5CryptoServiceProvider()
        Dim pass1HashString As String = Convert.ToBase64String(pass1Hash.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(Phrase1)))
        Dim PassPhrase As String = Phrase3 & pass1HashString
        Dim result() As Byte
        result = pass1Hash.ComputeHash(UTF8Encoding.UTF8.GetBytes(PassPhrase))
        Return result
    End Function

    ''' <summary>
    ''' Converts the message to UTF-8, gzip-compresses it, then encrypts it, with each stage skipped
    ''' when its flag is off. DecryptData undoes the stages in reverse order.
    ''' </summary>
    Private Function EncryptData(ByVal Message As String) As Byte()
        Dim bodyBytes() As Byte
        Dim compressedBytes() As Byte = Nothing
        Dim encrypted() As Byte = Nothing
        Dim StreamCrypt As CryptoStream = Nothing
        Dim StreamZip As GZipOutputStream = Nothing

        Try
            bodyBytes = System.Text.Encoding.UTF8.GetBytes(Message)

            If Compression Or Encryption Then

                If Compression Then
                    Using CompressMemoryStream As New MemoryStream()
                        ' Closing the gzip stream writes its trailer into the memory stream, so
                        ' ToArray is called only after Close.
                        StreamZip = New GZipOutputStream(CompressMemoryStream)
                        StreamZip.Write(bodyBytes, 0, bodyBytes.Length)
                        StreamZip.Flush()
                        StreamZip.Close()
                        compressedBytes = CompressMemoryStream.ToArray()
                    End Using
                Else
                    compressedBytes = bodyBytes
                End If

                If Encryption Then

                    Using EncryptMemoryStream As New MemoryStream()
                        StreamCrypt = New CryptoStream(EncryptMemoryStream, CryptoProviderEncryptor, CryptoStreamMode.Write)
                        StreamCrypt.Write(compressedBytes, 0, compressedBytes.Length)
                        If Not StreamCrypt Is Nothing Then
                            ' FlushFinalBlock pads and writes the last cipher block, without which
                            ' the receiver could not decrypt the final bytes.
                            StreamCrypt.FlushFinalBlock()
                            StreamCrypt.Close()
                        End If
                        encrypted = EncryptMemoryStream.ToArray
                    End Using
                Else
                    encrypted = compressedBytes
                End If
            Else
                encrypted = bodyBytes
            End If

        Catch ex As Exception
            Throw

        Finally
            ' Closes both streams again in case an exception skipped the normal close. Errors from
            ' the second close are ignored.
            Try
                If StreamZip IsNot Nothing Then
                    StreamZip.Close()
                End If
                If StreamCrypt IsNot Nothing Then
                    StreamCrypt.Close()
                End If
            Catch ex As Exception
            Finally
                StreamZip = Nothing
                StreamCrypt = Nothing
            End Try
        End Try

        Return encrypted

    End Function

    ''' <summary>
    ''' Reverses EncryptData: decrypts the frame, then gunzips it into a string. Exceptions are
    ''' rethrown to ReadCallback, which drops the frame.
    ''' </summary>
    Private Function DecryptData(ByVal Buf() As Byte, ByVal BufferSize As Integer) As String
        Dim sDecrypt As String = String.Empty

        Try

            If Encryption Or Compression Then
                Dim bodyBytesProcessed() As Byte

                If Encryption Then
                    Dim bodyBytes(BufferSize - 1) As Byte : Buffer.BlockCopy(Buf, 0, bodyBytes, 0, BufferSize)

                    Using DecryptMemoryStream As New MemoryStream(bodyBytes)
                        Using sCryptStream As New System.Security.Cryptography.CryptoStream(DecryptMemoryStream, CryptoProviderDecryptor, CryptoStreamMode.Read)
                            Using sr As New BinaryReader(sCryptStream)
                                ' Removing padding only shortens the data, so reading BufferSize
                                ' bytes takes in the whole plaintext.
                                bodyBytesProcessed = sr.ReadBytes(BufferSize)
                                sr.Close()
                            End Using
                            sCryptStream.Close()
                        End Using
                        DecryptMemoryStream.Close()
                    End Using

                Else
                    ReDim bodyBytesProcessed(BufferSize) : Buffer.BlockCopy(Buf, 0, bodyBytesProcessed, 0, BufferSize)
                End If

                If Compression Then

                    Using DeCompressMemoryStream As New MemoryStream()
                        DeCompressMemoryStream.Write(bodyBytesProcessed, 0, bodyBytesProcessed.Length)
                        DeCompressMemoryStream.Position = 0
                        ' StreamReader uses its default UTF-8 decoding, matching the encoding the
                        ' sender compressed.
                        Using gs As New GZipInputStream(DeCompressMemoryStream)
                            Using DeCompressStreamReader As New StreamReader(gs)
                                sDecrypt = DeCompressStreamReader.ReadToEnd()
                                DeCompressStreamReader.Close()
                            End Using
                            gs.Close()
                        End Using
                        DeCompressMemoryStream.Close()
                    End Using

                Else
                    sDecrypt = System.Text.Encoding.GetEncoding(1252).GetString(bodyBytesProcessed, 0, bodyBytesProcessed.Length)
                End If

            Else
                sDecrypt = System.Text.Encoding.GetEncoding(1252).GetString(Buf, 0, Buf.Length)
            End If

        Catch ex As Exception
            Throw
        End Try
        Return sDecrypt
    End Function

#End Region

#Region "Threads"

    ''' <summary>
    ''' Runs on its own thread, so OnConnected handlers are not called on the caller's thread.
    ''' Derived classes can override this to change how status is reported.
    ''' </summary>
    Protected Overridable Sub ServerConnectedThread()
        RaiseEvent OnConnected(Me.Connected)
    End Sub

#End Region

End Class
