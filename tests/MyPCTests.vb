''' <summary>
''' Tests that the identifiers come from this host. The MAC address is twelve uppercase hex digits
''' with no separators and must appear in the machine's adapters and in the comma-separated list. A
''' drive serial is eight hex digits, and the OS type code is -1 here.
''' </summary>
Public Class MyPCTests
    Private ReadOnly PC As New MyPC()

    <Fact>
    Public Sub MacAddressIsOneOfThisMachines()
        Dim mac As String = PC.GetMacAddress()
        Assert.Matches("^[0-9A-F]{12}$", mac)
        Assert.Contains(mac, NetworkInterface.GetAllNetworkInterfaces().Select(Function(n) n.GetPhysicalAddress().ToString()))
        Assert.Contains(mac, PC.GetMacAddressList().Split(","c))
        Assert.True(PC.IsExistMacAddress(mac))
        Assert.False(PC.IsExistMacAddress("FFFFFFFFFFFF"))
    End Sub

    <Fact>
    Public Sub DriveSerialNumberIsRead()
        Assert.Matches("^[0-9A-F]{8}$", PC.GetDriveSerialNumber("/"))
        ' An unknown drive gives FFFFFFFF instead of throwing.
        Assert.Equal("FFFFFFFF", PC.GetDriveSerialNumber("Z:"))
    End Sub

    <Fact>
    Public Sub OSTypeCodeIsUnknownOnUnix()
        Assert.Equal(-1, PC.GetOSTypeCode())
    End Sub

End Class
