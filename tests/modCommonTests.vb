''' <summary>
''' Tests opening web pages and stripping a company name's legal mark. Opened addresses are read
''' back from a log file, which the constructor deletes so every test starts with an empty record.
''' </summary>
Public Class modCommonTests
    Private Const Log As String = "iexplore.log"

    Public Sub New()
        System.IO.File.Delete(Log)
    End Sub

    ''' <summary>
    ''' IEXPLORE.EXE 대체본(stubs/)이 남긴 주소들, lines 줄이 찰 때까지 기다림
    ''' </summary>
    Private Function Opened(ByVal lines As Integer) As String()
        ' Polls every 100 ms up to 100 times, about ten seconds. After that it still reads the
        ' log, which throws FileNotFoundException if it was never created.
        For i As Integer = 1 To 100
            If System.IO.File.Exists(Log) AndAlso System.IO.File.ReadAllLines(Log).Length >= lines Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return System.IO.File.ReadAllLines(Log)
    End Function

    <Fact>
    Public Sub WebPageOpensWhenAnsweredYesOrNotAsked()
        ' With a prompt, a dialog with this caption asks first, and answering No opens nothing, so
        ' only the Yes address is logged.
        Assert.Equal("웹페이지 열기", Answer(DialogResult.No, Sub() GoWebPage("http://no.example/", "열까요?")))
        Assert.Equal("웹페이지 열기", Answer(DialogResult.Yes, Sub() GoWebPage("http://yes.example/", "열까요?")))
        Assert.Equal({"http://yes.example/"}, Opened(1))
        ' Without a prompt no dialog appears and the page opens directly, appending to the log.
        Assert.Null(Answer(DialogResult.No, Sub() GoWebPage("http://plain.example/")))
        Assert.Equal({"http://yes.example/", "http://plain.example/"}, Opened(2))
    End Sub

    <Fact>
    Public Sub SupportAndHomePagesOpen()
        ' Both pages are answered Yes in case they prompt, and each must add exactly one address
        ' in order.
        Answer(DialogResult.Yes, Sub() GoRemoteAS())
        Assert.Equal({"http://www.vendor.example/support.php"}, Opened(1))
        Answer(DialogResult.Yes, Sub() GoHomePage())
        Assert.Equal({"http://www.vendor.example/support.php", "http://www.vendor.example"}, Opened(2))
    End Sub

    <Fact>
    Public Sub CompanyNameLosesItsMark()
        ' A leading (주), (유) or ㈜ mark is removed, but a name that is only the mark is kept whole.
        Assert.Equal("한빛상사", GetCompNameAlias("(주)한빛상사"))
        Assert.Equal("한빛상사", GetCompNameAlias("(유)한빛상사"))
        Assert.Equal("한빛상사", GetCompNameAlias("㈜한빛상사"))
        Assert.Equal("(주)", GetCompNameAlias("(주)"))
    End Sub

End Class
