' Stands in for Windows Management Instrumentation (System.Management), which Mono does not
' implement. The disks it knows are read from the text file named by the environment variable
' WMI_DISKDRIVES, one disk a line: Name|InterfaceType|volume,volume...
' e.g. \\.\PHYSICALDRIVE1|USB|/media/stick
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace System.Management

    ''' <summary>A WMI object: named properties and the class it belongs to.</summary>
    Public Class ManagementBaseObject
        Private ReadOnly props As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly path As ManagementPath

        Friend Sub New(ByVal className As String)
            path = New ManagementPath(className)
        End Sub

        Default Public Property Item(ByVal propertyName As String) As Object
            Get
                ' A property that was never set throws KeyNotFoundException here, unlike
                ' System.Management, which throws ManagementException. Any name can also be set,
                ' with no check against the WMI class.
                Return props(propertyName)
            End Get
            Set(ByVal value As Object)
                props(propertyName) = value
            End Set
        End Property

        Public ReadOnly Property ClassPath() As ManagementPath
            Get
                Return path
            End Get
        End Property
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject

        Friend Sub New(ByVal className As String)
            MyBase.New(className)
        End Sub
    End Class

    Public Class ManagementPath
        Private ReadOnly name As String

        Friend Sub New(ByVal className As String)
            name = className
        End Sub

        Public ReadOnly Property ClassName() As String
            Get
                Return name
            End Get
        End Property
    End Class

    Public Class ObjectQuery
        Private ReadOnly text As String

        Public Sub New(ByVal queryString As String)
            text = queryString
        End Sub

        ''' <summary>
        ''' QueryString is Friend and read-only in this stub. In System.Management it is a public
        ''' property that can be read and written.
        ''' </summary>
        Friend ReadOnly Property QueryString() As String
            Get
                Return text
            End Get
        End Property
    End Class

    Public Class WqlEventQuery
        Inherits ObjectQuery

        Public Sub New(ByVal queryString As String)
            MyBase.New(queryString)
        End Sub
    End Class

    Public Class EventArrivedEventArgs
        Inherits EventArgs
        Private ReadOnly evt As ManagementBaseObject

        Friend Sub New(ByVal newEvent As ManagementBaseObject)
            evt = newEvent
        End Sub

        Public ReadOnly Property NewEvent() As ManagementBaseObject
            Get
                Return evt
            End Get
        End Property
    End Class

    Public Delegate Sub EventArrivedEventHandler(ByVal sender As Object, ByVal e As EventArrivedEventArgs)

    ''' <summary>One line of the WMI_DISKDRIVES file.</summary>
    Friend Class DiskLine
        Public Name As String
        Public InterfaceType As String
        Public Volumes As String()
        Public Index As Integer

        ''' <summary>The disks in the file; none when the variable is unset or the file missing.</summary>
        Public Shared Function ReadAll() As List(Of DiskLine)
            Dim disks As New List(Of DiskLine)
            Dim fileName As String = Environment.GetEnvironmentVariable("WMI_DISKDRIVES")
            If String.IsNullOrEmpty(fileName) OrElse Not File.Exists(fileName) Then Return disks
            For Each line As String In File.ReadAllLines(fileName)
                Dim parts As String() = line.Split("|"c)
                If parts(0).Trim() = "" Then Continue For
                Dim disk As New DiskLine
                disk.Index = disks.Count
                disk.Name = parts(0).Trim()
                disk.InterfaceType = If(parts.Length > 1, parts(1).Trim(), "")
                disk.Volumes = If(parts.Length > 2, parts(2).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries), New String() {})
                disks.Add(disk)
            Next
            Return disks
        End Function

        Public Function ToDiskDrive() As ManagementBaseObject
            Dim drive As New ManagementObject("Win32_DiskDrive")
            drive("Name") = Name
            drive("DeviceID") = Name
            drive("InterfaceType") = InterfaceType
            Return drive
        End Function

        ''' <summary>The disk's one partition, numbered by the disk's line as WMI numbers disks.</summary>
        Public ReadOnly Property PartitionID() As String
            Get
                Return "Disk #" & Index & ", Partition #0"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Polls the disks file every WITHIN seconds on a background thread and raises EventArrived
    ''' there for each disk that appeared (__InstanceCreationEvent) or vanished
    ''' (__InstanceDeletionEvent).
    ''' </summary>
    Public Class ManagementEventWatcher
        Private ReadOnly stopped As New ManualResetEvent(False)

        Public Property Query() As WqlEventQuery

        Public Event EventArrived As EventArrivedEventHandler

        Public Sub Start()
            Dim m As Match = Regex.Match(Query.QueryString, "WITHIN\s+(\d+(\.\d+)?)", RegexOptions.IgnoreCase)
            Dim seconds As Double = If(m.Success, Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 1)
            Dim known As List(Of DiskLine) = DiskLine.ReadAll()
            stopped.Reset()
            Dim worker As New Thread(Sub() Poll(known, CInt(seconds * 1000)))
            worker.IsBackground = True
            worker.Start()
        End Sub

        Private Sub Poll(ByVal known As List(Of DiskLine), ByVal interval As Integer)
            While Not stopped.WaitOne(interval)
                Dim now As List(Of DiskLine) = DiskLine.ReadAll()
                For Each disk As DiskLine In now
                    If Not known.Exists(Function(k) k.Name = disk.Name) Then Raise("__InstanceCreationEvent", disk)
                Next
                For Each disk As DiskLine In known
                    If Not now.Exists(Function(k) k.Name = disk.Name) Then Raise("__InstanceDeletionEvent", disk)
                Next
                known = now
            End While
        End Sub

        Private Sub Raise(ByVal eventClass As String, ByVal disk As DiskLine)
            Dim evt As New ManagementBaseObject(eventClass)
            evt("TargetInstance") = disk.ToDiskDrive()
            RaiseEvent EventArrived(Me, New EventArrivedEventArgs(evt))
        End Sub

        Public Sub [Stop]()
            stopped.Set()
        End Sub
    End Class

    ''' <summary>
    ''' Answers the two ASSOCIATORS OF queries that lead from a disk to its partition and from the
    ''' partition to its volumes.
    ''' </summary>
    Public Class ManagementObjectSearcher
        Private ReadOnly q As ObjectQuery

        Public Sub New(ByVal query As ObjectQuery)
            q = query
        End Sub

        ''' <summary>
        ''' Gives a List(Of ManagementObject), whereas System.Management's Get returns a
        ''' ManagementObjectCollection.
        ''' </summary>
        Public Function [Get]() As List(Of ManagementObject)
            Dim found As New List(Of ManagementObject)
            Dim m As Match = Regex.Match(q.QueryString, "\{(\w+)\.DeviceID=""(.*)""\}.*AssocClass\s*=\s*(\w+)", RegexOptions.IgnoreCase)
            If Not m.Success Then Return found
            ' WQL doubles each backslash inside the quoted key.
            Dim id As String = m.Groups(2).Value.Replace("\\", "\")
            For Each disk As DiskLine In DiskLine.ReadAll()
                If m.Groups(3).Value = "Win32_DiskDriveToDiskPartition" AndAlso disk.Name = id Then
                    Dim partition As New ManagementObject("Win32_DiskPartition")
                    partition("DeviceID") = disk.PartitionID
                    found.Add(partition)
                ElseIf m.Groups(3).Value = "Win32_LogicalDiskToPartition" AndAlso disk.PartitionID = id Then
                    For Each volume As String In disk.Volumes
                        Dim logical As New ManagementObject("Win32_LogicalDisk")
                        logical("Name") = volume.Trim()
                        found.Add(logical)
                    Next
                End If
            Next
            Return found
        End Function
    End Class
End Namespace
