Imports System.Management
Imports System.Security.Cryptography

Namespace HWKey
Module KeyFuncs
    ''' <summary>
    ''' The result has the form "digits-digits-digits", one hash code per hardware group, so a
    ''' change in any group changes its part.
    ''' </summary>
    Function getHardwareKey() As String
        'gets the HD hash, NET hash, BIOS hash, adds a dash separator and returns a unique hardware identifiable string
        Dim s(4) As String
        s(0) = Math.Abs(getHDKey().GetHashCode).ToString
        s(1) = "-"
        s(2) = Math.Abs(getNETKey().GetHashCode).ToString
        s(3) = "-"
        s(4) = Math.Abs(getBIOSKey().GetHashCode).ToString
        Return String.Concat(s)

    End Function

    Function getHDKey() As String
        'get all hard drives and get their device id and their 
        ' mfg and partitions, hash these with sha1 and return a wrapped value

        Dim Mos As New ManagementClass("Win32_DiskDrive")
        Dim Moc As ManagementObjectCollection = Mos.GetInstances()
        Dim ConstKey As String = "D"
        Dim Mo As ManagementObject
        ' Disks are hashed in WMI enumeration order, 20 letters each, so adding, removing or
        ' reordering a disk changes the key. A null Manufacturer adds nothing and a null
        ' Partitions counts as 0.
        For Each Mo In Moc
            Dim DeviceID As String = Mo("DeviceID")
            Dim Manufacturer As String = Mo("Manufacturer")
            Dim Partitions As UInteger = Mo("Partitions")
            ConstKey += (getHash(DeviceID & "."c & Manufacturer & "."c & Partitions.ToString))
        Next
        Moc.Dispose()
        Mos.Dispose()
        Return ConstKey
    End Function

    Function getNETKey() As String
        'get all network adapters and their deviceid and mac addresses, hash these with sha1 and return a wrapped value

        Dim Mos As New ManagementClass("Win32_NetworkAdapter")
        Dim Moc As ManagementObjectCollection = Mos.GetInstances()
        Dim ConstKey As String = "N"
        Dim Mo As ManagementObject
        For Each Mo In Moc
            ' Virtual and disabled adapters are included too; one without a MAC address
            ' contributes an empty field.
            Dim DeviceID As String = Mo("DeviceID")
            Dim MacAddress As String = Mo("MACAddress")
            Dim AdapterTypeID As UShort = Mo("AdapterTypeID")
            ConstKey += (getHash(DeviceID & "."c & MacAddress & "."c & AdapterTypeID.ToString))
        Next
        Moc.Dispose()
        Mos.Dispose()
        Return ConstKey
    End Function

    Function getBIOSKey() As String
        'get the bios information and return a wrapped value

        Dim Mos As New ManagementClass("Win32_BIOS")
        Dim Moc As ManagementObjectCollection = Mos.GetInstances()

        Dim Mo As ManagementObject
        Dim ConstKey As String = "B"
        For Each Mo In Moc
            Dim BiosID As String = Mo("SoftwareElementID")
            Dim BiosManufacturer As String = Mo("Manufacturer")
            Dim BiosCharacteristics() As UInt16 = Mo("BiosCharacteristics")
            Dim characteristic As UInt16
            ' A ULong total keeps the sum of the UInt16 codes from overflowing.
            Dim characteristicsSum As ULong
            For Each characteristic In BiosCharacteristics
                characteristicsSum += characteristic
            Next
            ConstKey += (getHash(BiosID & "."c & BiosManufacturer & "."c & characteristicsSum.ToString))
        Next
        Moc.Dispose()
        Mos.Dispose()
        Return ConstKey

    End Function

End Module
End Namespace
