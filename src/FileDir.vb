Imports System.IO.Directory
Imports System.IO
Imports System.Windows.Forms
Imports System.Diagnostics

Public Class FileDir


    ''' <summary>
    ''' 폴더 생성
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreateDirectory(ByVal sPath As String)
        ' An existing folder is left untouched; Directory.CreateDirectory also creates any missing
        ' parent folders of sPath.
        If Exists(sPath) Then
        Else
            Directory.CreateDirectory(sPath)
        End If
    End Sub

    ''' <summary>
    ''' 파일 크기 바이트
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFileSize(ByVal filePath As String) As Long
        Try
            Dim f As New FileInfo(filePath)
            Return f.Length
        Catch e As Exception
            ' On failure, such as a missing file or an invalid path, a message box is shown and -1
            ' is returned, so callers must treat a negative size as an error.
            Windows.Forms.MessageBox.Show(e.Message & vbCrLf & filePath, "GetFileSize Error")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' 보기 편해서 KB,MB,GB로
    ''' </summary>
    ''' <param name="nbytes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFileSizeHuman(ByVal nbytes As Long) As String
        Dim retStr As String = "0 Bytes"

        ' The thresholds are 1024^3, 1024^2 and 1024. The "##.##" format keeps up to two decimals
        ' and drops trailing zeros: 1536 gives "1.5 KB" and 2048 gives "2 KB". Zero and negative
        ' sizes fall through to the Bytes branch.
        If nbytes >= 1073741824 Then '//GB
            retStr = String.Format("{0:##.##}", nbytes / 1073741824) & " GB"
        ElseIf nbytes >= 1048576 Then '//MB
            retStr = String.Format("{0:##.##}", nbytes / 1048576) & " MB"
        ElseIf nbytes >= 1024 Then '//KB
            retStr = String.Format("{0:##.##}", nbytes / 1024) & " KB"
        Else '//Bytes
            retStr = nbytes.ToString & " Bytes"
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' 파일 버전
    ''' </summary>
    ''' <param name="sFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFileVersion(ByVal sFilePath As String) As String
        Try
            ' A file without a version resource can yield Nothing here; exceptions, such as a
            ' missing file, return "".
            Return FileVersionInfo.GetVersionInfo(sFilePath).FileVersion
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
