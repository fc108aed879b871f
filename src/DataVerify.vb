Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class DataVerify

 

    ''' <summary>
    ''' 사업자 번호 포맷
    ''' </summary>
    ''' <param name="strNum"></param>
    ''' <param name="outResult"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FormatSaUpNumb(ByVal strNum As String, ByRef outResult As String) As Boolean
        If SaUpNumbCheck(strNum) = False Then Return False

        If strNum Like "###-##-#####" Then
            outResult = strNum
        Else
            Dim baseNum As String
            baseNum = Trim(strNum).Replace("-", "")
            outResult = baseNum.Substring(0, 3) & "-" & baseNum.Substring(3, 2) & "-" & baseNum.Substring(5)

        End If


        Return True
    End Function

    ''' <summary>
    ''' 주민번호 포맷
    ''' </summary>
    ''' <param name="strNum"></param>
    ''' <param name="outResult"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FormatJuMinNumb(ByVal strNum As String, ByRef outResult As String) As Boolean
        If JuMinNumbCheck(strNum) = False Then Return False

        If strNum Like "######-#######" Then
            outResult = strNum
        Else
            Dim baseNum As String
            baseNum = Trim(strNum).Replace("-", "")
            outResult = baseNum.Substring(0, 6) & "-" & baseNum.Substring(6)
        End If


        Return True
    End Function

    ''' <summary>
    ''' 전화번호(핸드폰) 포맷
    ''' </summary>
    ''' <param name="strNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FormatTelNumb(ByVal strNum As String) As String
        If strNum.Length >= 6 AndAlso strNum.Length < 14 Then
            '정상
        Else
            Return strNum
        End If

        Dim l As Integer
        Dim TelNo As String
        If Not Regex.IsMatch(strNum, "^[0-9]+$") Then
            TelNo = ""
            For l = 0 To strNum.Length - 1
                If IsNumeric(strNum.Substring(l, 1)) Then TelNo = TelNo & strNum.Substring(l, 1)
            Next

            If Len(TelNo) <= 4 Then Return strNum
        Else
            TelNo = strNum
        End If


        Dim nLen As Integer
        If TelNo.StartsWith("02") AndAlso TelNo.Length >= 7 Then
            '서울 02
            nLen = 2
        ElseIf TelNo.StartsWith("0") AndAlso TelNo.Length >= 9 Then
            '지역번호
            nLen = 3
        Else
            '통신사 번호 
            nLen = 0
        End If
        '국번과 앞번호 사이에 하이픈(-)문자 삽입
        If nLen = 0 Then
            TelNo = TelNo.Substring(0, TelNo.Length - 4) & "-" & TelNo.Substring(TelNo.Length - 4)
        Else
            TelNo = TelNo.Substring(0, nLen) & "-" & TelNo.Substring(nLen, TelNo.Length - 4 - nLen) & "-" & TelNo.Substring(TelNo.Length - 4)
        End If
        Return TelNo
    End Function

    ''' <summary>
    ''' 입력된 코드(문자열) 바코드 검사
    ''' </summary>
    ''' <param name="code"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function BarCodeCheck(ByVal code As String) As Boolean
        Dim valid As Boolean = False
        Dim mysum, mysumb As Integer
        Dim l As Integer
        Dim check As Integer

        l = Len(code)


        If l Mod 2 = 0 Then
            valid = False
        Else
            'Odd 3배씩
            For i = 2 To l - 1 Step 2
                mysum = mysum + Val(Mid(code, i, 1))
            Next i
            mysum = mysum * 3
            'Even
            For i = 1 To l - 2 Step 2
                mysumb = mysumb + Val(Mid(code, i, 1))
            Next i
            check = mysum + mysumb + Val(Mid(code, l, 1))

            If check Mod 10 = 0 Then valid = True
        End If

        Return valid
    End Function

    ''' <summary>
    ''' 입력된 Email 검사
    ''' </summary>
    ''' <param name="sEmail"></param>
    ''' <returns>True, False</returns>
    ''' <remarks></remarks>
    Public Shared Function EmailCheck(ByVal sEmail As String) As Boolean
        Dim sTemp As String
        Dim nCheck As Boolean = False

        If sEmail = "" Then Exit Function
        'trim으로 좌우 공백을 제거한 스트링을 사용
        'Like 연산자를 통하여 검색및 조건부여등이 가능함
        'Like 연산자를 왔다 갔다 하며 사용하면 됨 대문자 소문자를 구분하려면
        'if a Like "[A-Z]*[a-z]" Then.....Option Compare Binary 속성을 설정하면 됨
        sTemp = Trim(sEmail)

        If sTemp Like "*@*.*" And Not (sTemp Like "*@.*" Or sTemp Like "*@*." Or sTemp Like "@*.*") Then
            'Instr 함수로 미리 조건을 제거
            If InStr(1, sTemp, ";", vbBinaryCompare) = 0 And InStr(1, sTemp, " ", vbBinaryCompare) = 0 And InStr(1, sTemp, "&", vbBinaryCompare) = 0 Then
                nCheck = True
            End If
        End If

        Return nCheck
    End Function

    ''' <summary>
    ''' 입력된 문자열 주민등록번호 검사
    ''' </summary>
    ''' <param name="IDNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function JuMinNumbCheck(ByVal IDNo As String) As Boolean
        Dim num As Single
        Dim i As Integer
        Dim valid As Boolean = False

        IDNo = Replace(Trim(IDNo), "-", "")

        If Len(IDNo) <> 13 Then Return False

        '하이픈(-)은 제거한 숫자열에 대해.... 
        If Not IsNumeric(IDNo) Then Return False


        For i = 1 To 12
            num = num + Val(Mid(IDNo, i, 1)) * Val(Mid("234567892345", i, 1))
        Next i
        num = 11 - (num Mod 11)
        If num = 10 Then
            num = 0
        ElseIf num = 11 Then
            num = 1
        End If
        valid = (Val(Mid(IDNo, 13, 1)) = num)

        Return valid
    End Function

    ''' <summary>
    ''' 사업자 번호 검사 함수
    ''' </summary>
    ''' <param name="strNum"></param>
    ''' <returns>true false</returns>
    ''' <remarks>
    ''' 예 : DataVerify.SaUpNumbCheck("1234567890")
    ''' </remarks>
    Public Shared Function SaUpNumbCheck(ByVal strNum As String) As Boolean
        Dim retVal As Boolean
        Dim dnb As Long
        Dim rdnb As Long

        strNum = Replace(strNum, "-", "")

        'Trim을 사용해서 좌우 여백 문자열을 제거후 비교
        strNum = Trim(strNum)

        '사업자등록번호 통과여부 체크
        If Len(strNum) <> 10 OrElse Not IsNumeric(strNum) Then
            retVal = False
        Else
            dnb = Val(Mid(strNum, 1, 1)) * 1
            dnb = dnb + Val(Mid(strNum, 2, 1)) * 3
            dnb = dnb + Val(Mid(strNum, 3, 1)) * 7
            dnb = dnb + Val(Mid(strNum, 4, 1)) * 1
            dnb = dnb + Val(Mid(strNum, 5, 1)) * 3
            dnb = dnb + Val(Mid(strNum, 6, 1)) * 7
            dnb = dnb + Val(Mid(strNum, 7, 1)) * 1
            dnb = dnb + Val(Mid(strNum, 8, 1)) * 3

            rdnb = Val(Mid(strNum, 9, 1)) * 5
            dnb = dnb + Int(rdnb / 10) + rdnb Mod 10
            dnb = dnb + Val(Mid(strNum, 10, 1))

            If dnb Mod 10 = 0 Then
                retVal = True
            Else

                Select Case strNum
                    Case "6209410372", "1149502047"
                        retVal = True
                End Select


            End If
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' 암호 입력 검사
    ''' </summary>
    ''' <param name="sPwd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function PasswordCheck(ByVal sPwd As String) As Boolean
        '6~16자의 문자/숫자만 되도록
        If Not Regex.IsMatch(sPwd, "^[0-9a-zA-Z]{6,16}$") Then
            MessageBox.Show("암호는 6~16자의 영문, 숫자만 가능합니다.")
            Return False
        End If
        '숫자로만은 안되도록
        If Regex.Replace(sPwd, "[\d]", "") = "" Then
            MessageBox.Show("숫자만으로 이루어진 암호는 사용할 수 없습니다.")
            Return False
        End If

        Return True
    End Function
End Class
