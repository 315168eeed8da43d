''' <summary>
''' Drives the generators and converters on the Other tab. Each test selects the Other tab and then
''' its inner page, fills the inputs, clicks the page's button and checks the text written back. The
''' HTML encoder and the IP converter read from and write to the same box, so a second click works
''' on the first click's output.
''' </summary>
Public Class OtherToolsTests

    <Fact>
    Public Sub BookmarkGeneratorWritesTheFavouriteLink()
        Using d As New MainFormDriver
            d.SelectTab("tabMain", "tabpOther")
            d.SelectTab("tabOther", "tabpBmG")
            d.Ctl("txtOtherBmGURL").Text = "http://example.test/"
            d.Ctl("txtOtherBmGDesc").Text = "Example"
            d.Ctl("txtOtherBmGText").Text = "Bookmark us"
            d.Ctl("cmdOtherBmGGenerate").PerformClick()
            ' The quotes inside the script call appear backslash-escaped, and each doubled quote
            ' is one literal quote in VB.
            Assert.Contains("AddFavorite(\'http://example.test/\',\'Example\')"">Bookmark us</a>", d.Ctl("txtOtherBmGRes").Text)
        End Using
    End Sub

    <Fact>
    Public Sub LinkGuardWritesTheStatusLink()
        Using d As New MainFormDriver
            d.SelectTab("tabMain", "tabpOther")
            d.SelectTab("tabOther", "tabpLinkGuard")
            d.Ctl("txtOtherLGURL").Text = "http://example.test/"
            d.Ctl("txtOtherLGText").Text = "Safe"
            d.Ctl("txtOtherLGLinkText").Text = "Go"
            d.Ctl("cmdOtherLGGenerate").PerformClick()
            Assert.Equal("<a href=""http://example.test/"" onmouseover=""window.status='Safe';return true;"" onmouseout=""window.status=''"">Go</a>", d.Ctl("txtOtherLGRes").Text)
        End Using
    End Sub

    <Fact>
    Public Sub HTMLEncodeEscapesEveryCharacterInsideTheScript()
        Using d As New MainFormDriver
            d.SelectTab("tabMain", "tabpOther")
            d.SelectTab("tabOther", "tabpHTMLEncode")
            d.Ctl("txtOtherHTMLEncode").Text = "AB"
            d.Ctl("cmdOtherHTMLEncode").PerformClick()
            ' Every character becomes %XX of its code: A is 0x41 and B is 0x42.
            Assert.Contains("document.write(unescape(""%41%42""))", d.Ctl("txtOtherHTMLEncode").Text)
            d.Ctl("txtOtherHTMLEncode").Text = "é€"
            d.Ctl("cmdOtherHTMLEncode").PerformClick()
            ' é (0xE9) fits in one byte and keeps the %XX form, while € (0x20AC) takes the %uXXXX
            ' form.
            Assert.Contains("document.write(unescape(""%E9%u20AC""))", d.Ctl("txtOtherHTMLEncode").Text)
        End Using
    End Sub

    <Fact>
    Public Sub IPConverterConvertsBothWays()
        Using d As New MainFormDriver
            d.SelectTab("tabMain", "tabpOther")
            d.SelectTab("tabOther", "tabpIPConv")
            d.Ctl("txtOtherIPConv").Text = "1.2.3.4"
            d.Ctl("cmdOtherIPConv").PerformClick()
            Assert.Equal("16909060", d.Ctl("txtOtherIPConv").Text)
            ' The box now holds the number, so the same button converts it back to dotted form.
            d.Ctl("cmdOtherIPConv").PerformClick()
            Assert.Equal("1.2.3.4", d.Ctl("txtOtherIPConv").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAfterLoad()
        Using d As New MainFormDriver
            Assert.Equal("Version " & GetType(Meltatro.NetChecker.frmMain).Assembly.GetName().Version.ToString, d.Ctl("lblAboutVersion").Text)
        End Using
    End Sub

End Class
