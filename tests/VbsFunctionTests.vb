''' <summary>
''' Checks that VbsFunction.DichSo reads an amount as Vietnamese words ending in "đồng chẵn.", with
''' one full ten-digit amount and a theory covering the special readings.
''' </summary>
Public Class VbsFunctionTests

    <Fact>
    Public Sub DichSo_ReadsEveryGroupOfAFullAmount()
        Assert.Equal("một tỉ hai trăm ba mươi tư triệu năm trăm sáu mươi bảy ngàn tám trăm chín mươi đồng chẵn.",
                     New VbsFunction().DichSo(1234567890D))
    End Sub

    ''' <summary>
    ''' For example, 1000005 reads an empty thousands group as "không ngàn", but 1000005000 drops
    ''' its trailing empty group.
    ''' </summary>
    <Theory>
    <InlineData(0, "không đồng chẵn.")>
    <InlineData(1000005000, "một tỉ không triệu năm ngàn đồng chẵn.")>
    <InlineData(1000005, "một triệu không ngàn không trăm linh năm đồng chẵn.")>
    <InlineData(1000050, "một triệu không ngàn không trăm năm mươi đồng chẵn.")>
    <InlineData(104, "một trăm linh tư đồng chẵn.")>
    <InlineData(15, "mười lăm đồng chẵn.")>
    <InlineData(21, "hai mươi mốt đồng chẵn.")>
    <InlineData(24, "hai mươi tư đồng chẵn.")>
    Public Sub DichSo_FollowsTheReadingRules(ByVal number As Long, ByVal words As String)
        Assert.Equal(words, New VbsFunction().DichSo(number))
    End Sub

End Class
