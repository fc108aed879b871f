Imports System.Diagnostics
Imports System.Windows.Forms

Public Module modCommon

    ''' <summary>
    ''' 웹페이지 열기
    ''' </summary>
    ''' <param name="sURL">열려는 웹사이트 주소</param>
    ''' <param name="sQuestionMsg">''메시지를 넣으면 문텡 Yes,No 이후에 실행함</param>
    ''' <remarks></remarks>
    Public Sub GoWebPage(ByVal sURL As String, Optional ByVal sQuestionMsg As String = "")
        If sQuestionMsg <> "" Then
            If MessageBox.Show(sQuestionMsg, "웹페이지 열기", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

        End If
        Process.Start("IEXPLORE.EXE", sURL)
    End Sub

    ''' <summary>
    ''' 원격지원 실행
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GoRemoteAS()
        GoWebPage("http://www.vendor.example/support.php", "원격지원서비스를 실행하시겠습니까?")
    End Sub

    ''' <summary>
    ''' 회사 홈페이지로 이동
    ''' </summary>
    ''' <remarks></remarks>
    Sub GoHomePage()
        GoWebPage("http://www.vendor.example", "고객지원센터 홈페이지로 이동하시겠습니까?")
    End Sub

    ''' <summary>
    ''' 회사명을 입력하면 (주)글자를 제거한 결과를 리턴
    ''' </summary>
    ''' <param name="CompName">회사명</param>
    ''' <returns>회사명 문자열</returns>
    ''' <remarks></remarks>
    Public Function GetCompNameAlias(ByVal CompName As String) As String
        Dim outResult As String = CompName
        outResult = Replace(outResult, "(주)", "")
        outResult = Replace(outResult, "(유)", "")
        outResult = Replace(outResult, "㈜", "")

        If outResult = "" Then
            Return CompName
        Else
            Return outResult
        End If
    End Function
End Module
