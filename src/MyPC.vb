Imports System.Management
Imports System.Windows.Forms

Public Class MyPC

  

    ''' <summary>
    ''' 현재 사용중인 NIC MAC주소 알아내기(01203121231 문자열)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 그냥 NIC 카드 주소 알아내기 아님 주의
    ''' </remarks>
    Public Function GetMacAddress() As String
        Dim query As ObjectQuery
        Dim searcher As ManagementObjectSearcher
        Dim m As ManagementObject
        Dim MacID As String

        query = New ObjectQuery("select * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")
        searcher = New ManagementObjectSearcher(query)
        MacID = ""

        For Each m In searcher.Get()
            If Not m("MACAddress") Is Nothing Then
                MacID = m("MACAddress").ToString.Replace("-", "")
                MacID = MacID.Replace(":", "")
                Return MacID
            End If
        Next

        ''예외 처리
        Return "FFFFFFFFFFFF" ''모든 네트워크가 통하지 않는 상태

    End Function

    ''' <summary>
    ''' 매크어드레스 목록
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMacAddressList() As String
        Dim query As ObjectQuery
        Dim searcher As ManagementObjectSearcher
        Dim m As ManagementObject
        Dim outResult As String

        query = New ObjectQuery("select * FROM Win32_NetworkAdapterConfiguration")
        searcher = New ManagementObjectSearcher(query)
        outResult = String.Empty
        Dim mymac As String = String.Empty

        For Each m In searcher.Get()
            If Not m("MACAddress") Is Nothing Then
                mymac = m("MACAddress").ToString.Replace("-", "").Replace(":", "")
                If outResult <> String.Empty Then outResult &= ","
                outResult &= mymac
            End If
        Next


        If outResult = String.Empty Then
            outResult = "FFFFFFFFFFFF" ''모든 네트워크가 통하지 않는 상태
        End If

        Return outResult
    End Function


    ''' <summary>
    ''' 매크어드레스가 존재 하는가?
    ''' </summary>
    ''' <param name="_mac"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsExistMacAddress(ByVal _mac As String) As Boolean
        Dim query As ObjectQuery
        Dim searcher As ManagementObjectSearcher
        Dim m As ManagementObject
        Dim mymac As String

        query = New ObjectQuery("select * FROM Win32_NetworkAdapterConfiguration")
        searcher = New ManagementObjectSearcher(query)
        mymac = String.Empty

        For Each m In searcher.Get()
            If Not m("MACAddress") Is Nothing Then
                mymac = m("MACAddress").ToString.Replace("-", "").Replace(":", "")
                If mymac = _mac Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' 레미네이션된 드라이브 시리얼 알아내기
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' ex) C,D 같이 호출하면 안됨 C: 처럼 호출해야만 함(두번째 글자가 콜론 )
    ''' </remarks>
    Public Function GetDriveSerialNumber(Optional ByVal DriveLetter As String = "") As String
        Try
            If DriveLetter = "" Then
                DriveLetter = Application.StartupPath.Substring(0, 2) ''현재 선택된 드라이브
            End If

            Dim disk As New Management.ManagementObject("win32_logicaldisk.deviceid=" & Chr(34) & DriveLetter & Chr(34))
            disk.Get()
            Return disk("VolumeSerialNumber").ToString
        Catch ex As Exception
            Return "FFFFFFFF"
        End Try


    End Function


    ''' <summary>
    ''' ''OS 종류 리턴
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 1 : Win32s
    ''' 10 : Win95
    ''' 15 : Win98SE
    ''' 20 : Win98
    ''' 30 : WinMe
    ''' 40 : NT4.0 
    ''' 50 : win2000
    ''' 60 : XP
    ''' 70 : Server 2003
    ''' 80 : Vista
    ''' 90 : Win7, Server 2008 R2
    ''' 109 : 이후의 OS
    ''' -1 : Unknown OS
    ''' </remarks>
    Public Function GetOSTypeCode() As Integer

        Dim myEnv As System.OperatingSystem = Environment.OSVersion

        Dim myVersion As System.Version = myEnv.Version 'Windows NT 5.0 = OS 5.0
        Dim myMinor, myBuildNo As Integer 'Minor(Sub ver), major(Main Ver), rev(Medium version) 이런
        Select Case myEnv.Platform

            Case PlatformID.Win32S
                Return 1
            Case PlatformID.Win32Windows 'win9x계열
                myMinor = myVersion.Minor
                If myMinor = 0 Then
                    Return 10 'Win95
                ElseIf myMinor = 10 Then
                    myBuildNo = myVersion.Revision
                    If myBuildNo.ToString = "2222A" Then
                        Return 15 'windows98 2nd EDtion
                    Else
                        Return 20
                    End If

                ElseIf myMinor = 90 Then
                    Return 30 'Win me
                End If

            Case PlatformID.Win32NT
                Select Case myVersion.Major
                    Case 3, 4
                        Return 40 'nt4.0
                    Case 5 '2000, xp, server 2003
                        Select Case myVersion.Minor
                            Case 0
                                Return 50 'win2000
                            Case 1
                                Return 60 'XP
                            Case 2
                                Return 70 '2k3 server
                        End Select
                    Case 6
                        Select Case myVersion.Minor
                            Case 0
                                Return 80 'Vista
                            Case 1
                                Return 90 'win7 2008 server r2
                            Case Else
                                Return 109
                        End Select

                    Case Else
                        Return 109 '미래의 OS들
                End Select

        End Select

        Return -1 ''unknown Error

    End Function

End Class
