' Stand-in for the framework's System.Management (WMI), which Mono does not have: the build uses it
' in place of the framework's where the OS is not Windows. It has only what HWKey/keyFuncs.vb calls,
' and fills the instances from this machine's /sys: its block devices, its network interfaces and
' the BIOS fields of its DMI table, where the machine exposes them.
Imports System.IO

Namespace Global.System.Management

    Public Class ManagementClass
        Implements IDisposable
        Private ReadOnly className As String

        Public Sub New(ByVal className As String)
            Me.className = className
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim found As New ManagementObjectCollection
            Select Case className
                Case "Win32_DiskDrive"
                    ' Only disks backed by a device: loop, zram and device-mapper disks have none.
                    For Each disk As String In Entries("/sys/block")
                        If Not Directory.Exists(disk & "/device") Then Continue For
                        Dim name As String = Path.GetFileName(disk)
                        found.Items.Add(New ManagementObject("DeviceID", "/dev/" & name, "Manufacturer", Read(disk & "/device/vendor"), _
                                                             "Partitions", CUInt(Directory.GetDirectories(disk, name & "*").Length)))
                    Next
                Case "Win32_NetworkAdapter"
                    ' AdapterTypeID is the kernel's hardware type of the interface.
                    For Each adapter As String In Entries("/sys/class/net")
                        found.Items.Add(New ManagementObject("DeviceID", Read(adapter & "/ifindex"), "MACAddress", UCase(Read(adapter & "/address")), _
                                                             "AdapterTypeID", CUShort(Read(adapter & "/type"))))
                    Next
                Case "Win32_BIOS"
                    found.Items.Add(New ManagementObject("SoftwareElementID", Read("/sys/class/dmi/id/bios_version"), _
                                                         "Manufacturer", Read("/sys/class/dmi/id/bios_vendor"), _
                                                         "BiosCharacteristics", BiosCharacteristics()))
            End Select
            Return found
        End Function

        ' Holds nothing to release; the framework's class holds a WMI connection.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ' Sorted, so that the instances come in the same order on every run.
        Private Shared Function Entries(ByVal folder As String) As String()
            If Not Directory.Exists(folder) Then Return New String() {}
            Dim names() As String = Directory.GetFileSystemEntries(folder)
            Array.Sort(names, StringComparer.Ordinal)
            Return names
        End Function

        Private Shared Function Read(ByVal fileName As String) As String
            If Not File.Exists(fileName) Then Return Nothing
            Return File.ReadAllText(fileName).Trim()
        End Function

        ' The numbers of the bits set in the characteristics word of the SMBIOS type 0 entry, as WMI
        ' lists them; empty where the machine has no such entry.
        Private Shared Function BiosCharacteristics() As UShort()
            Dim bits As New List(Of UShort)
            Dim raw As String = "/sys/firmware/dmi/entries/0-0/raw"
            If File.Exists(raw) Then
                Dim word As ULong = BitConverter.ToUInt64(File.ReadAllBytes(raw), 10)
                For bit As Integer = 0 To 63
                    If ((word >> bit) And 1UL) = 1UL Then bits.Add(CUShort(bit))
                Next
            End If
            Return bits.ToArray()
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Friend ReadOnly Items As New List(Of ManagementObject)

        Public Sub Dispose() Implements IDisposable.Dispose
            Items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Private ReadOnly values As New Dictionary(Of String, Object)

        ' Takes the property names and values in pairs.
        Friend Sub New(ByVal ParamArray namesAndValues() As Object)
            For i As Integer = 0 To namesAndValues.Length - 1 Step 2
                values(namesAndValues(i)) = namesAndValues(i + 1)
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return values(propertyName)
            End Get
        End Property
    End Class
End Namespace
