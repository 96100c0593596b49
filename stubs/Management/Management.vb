' Stand-in for WMI (System.Management), which Mono does not implement. It answers
' Win32_OperatingSystem's FreePhysicalMemory and TotalVisibleMemorySize, in kilobytes, from this
' machine's /proc/meminfo; a class it can't answer throws NotSupportedException.
Namespace System.Management

    Public Class ManagementObject
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                ' A missing property throws KeyNotFoundException in this stub, whereas
                ' System.Management throws ManagementException.
                Return values(name)
            End Get
        End Property

        Friend Sub Add(ByVal name As String, ByVal value As Object)
            values(name) = value
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)

        ' Holds nothing to release.
        Public Sub Dispose()
        End Sub
    End Class

    Public Class ManagementClass
        Private ReadOnly className As String

        Public Sub New(ByVal path As String)
            className = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            If Not String.Equals(className, "Win32_OperatingSystem", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException(className)
            End If
            Dim os As New ManagementObject
            For Each line As String In IO.File.ReadAllLines("/proc/meminfo")
                Dim parts() As String = line.Split(New Char() {":"c, " "c}, StringSplitOptions.RemoveEmptyEntries)
                If parts(0) = "MemAvailable" Then os.Add("FreePhysicalMemory", CULng(parts(1)))
                If parts(0) = "MemTotal" Then os.Add("TotalVisibleMemorySize", CULng(parts(1)))
            Next
            Dim result As New ManagementObjectCollection
            result.Add(os)
            Return result
        End Function

        ' Holds nothing to release.
        Public Sub Dispose()
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly query As String

        Public Sub New(ByVal queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' Every query throws in this stub, unlike System.Management, whose Get runs the WQL
            ' query and returns the matching objects.
            Throw New NotSupportedException(query)
        End Function
    End Class

End Namespace
