'메시지 박스를 띄우는 테스트는 차례로 실행
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Dialogs
    ''' <summary>
    ''' action 중에 뜬 대화 상자를 result로 닫고 그 제목을 돌려준다(뜨지 않으면 Nothing)
    ''' </summary>
    Function Answer(ByVal result As DialogResult, ByVal action As Action) As String
        Dim caption As String = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       If Application.OpenForms.Count > 0 Then
                                           caption = Application.OpenForms(0).Text
                                           Application.OpenForms(0).DialogResult = result
                                       End If
                                   End Sub
            timer.Start()
            action()
        End Using
        Return caption
    End Function
End Module
