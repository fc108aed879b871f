' WMI stand-in: Mono has no WMI, so on other systems than Windows this small library takes the place of
' System.Management with only the members that MyPC.vb calls. Each value is computed from this machine:
' network adapters from System.Net.NetworkInformation, a drive's serial from /proc/self/mountinfo.
Namespace Global.System.Management

    Public Class ObjectQuery
        Friend ReadOnly QueryString As String

        Public Sub New(ByVal query As String)
            QueryString = query
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly m_Query As ObjectQuery

        Public Sub New(ByVal query As ObjectQuery)
            m_Query = query
        End Sub

        ''' <summary>
        ''' select * FROM Win32_NetworkAdapterConfiguration [WHERE 속성 = 값]: 네트워크 인터페이스마다 하나
        ''' </summary>
        Public Function [Get]() As IEnumerable(Of ManagementObject)
            Dim q As Match = Regex.Match(m_Query.QueryString, "^\s*select\s+\*\s+from\s+(\w+)(?:\s+where\s+(\w+)\s*=\s*(\w+))?\s*$", RegexOptions.IgnoreCase)
            If Not q.Success OrElse Not q.Groups(1).Value.Equals("Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Invalid query: " & m_Query.QueryString)
            End If

            Dim result As New List(Of ManagementObject)
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Dim mac As Byte() = nic.GetPhysicalAddress().GetAddressBytes()
                Dim m As New ManagementObject("")
                '하드웨어 주소가 없으면(loopback 등) Nothing
                m.Properties("MACAddress") = If(mac.All(Function(b) b = 0), Nothing, String.Join(":", mac.Select(Function(b) b.ToString("X2"))))
                m.Properties("IPEnabled") = nic.GetIPProperties().UnicastAddresses.Count > 0
                If Not q.Groups(2).Success OrElse String.Equals(CStr(m(q.Groups(2).Value)), q.Groups(3).Value, StringComparison.OrdinalIgnoreCase) Then
                    result.Add(m)
                End If
            Next
            Return result
        End Function
    End Class

    Public Class ManagementObject
        Private ReadOnly m_Path As String
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal path As String)
            m_Path = path
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property

        ''' <summary>
        ''' win32_logicaldisk.deviceid="X": 마운트된 드라이브 X, VolumeSerialNumber는 그 장치 번호(major:minor)
        ''' </summary>
        Public Sub [Get]()
            Dim p As Match = Regex.Match(m_Path, "^win32_logicaldisk\.deviceid=""(.*)""$", RegexOptions.IgnoreCase)
            If Not p.Success Then Throw New NotSupportedException("Invalid object path: " & m_Path)

            'mountinfo 한 줄: ID 부모ID major:minor 루트 마운트지점 ... (같은 지점이면 마지막 것이 보이는 것)
            Dim mount As String() = File.ReadAllLines("/proc/self/mountinfo").Select(Function(l) l.Split(" "c)).LastOrDefault(Function(f) f(4) = p.Groups(1).Value)
            If mount Is Nothing Then Throw New IOException("Not found: " & m_Path)

            Dim dev As String() = mount(2).Split(":"c)
            Properties("VolumeSerialNumber") = String.Format("{0:X4}{1:X4}", CInt(dev(0)), CInt(dev(1)))
        End Sub
    End Class

End Namespace
