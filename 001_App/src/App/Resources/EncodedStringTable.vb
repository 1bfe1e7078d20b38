' Stand-in for the program's hidden string table, whose texts are not in these files: each member
' returns its own name, except ReadTextAt7466Len0, whose name states a zero-length text.
Namespace App.Resources
Friend Class EncodedStringTable
    Friend Shared Function ReadSkinNameText() As String
        Return NameOf(ReadSkinNameText)
    End Function
    Friend Shared Function ReadText01() As String
        Return NameOf(ReadText01)
    End Function
    Friend Shared Function ReadText02() As String
        Return NameOf(ReadText02)
    End Function
    Friend Shared Function ReadText03() As String
        Return NameOf(ReadText03)
    End Function
    Friend Shared Function ReadText04() As String
        Return NameOf(ReadText04)
    End Function
    Friend Shared Function ReadText05() As String
        Return NameOf(ReadText05)
    End Function
    Friend Shared Function ReadText06() As String
        Return NameOf(ReadText06)
    End Function
    Friend Shared Function ReadText07() As String
        Return NameOf(ReadText07)
    End Function
    Friend Shared Function ReadText08() As String
        Return NameOf(ReadText08)
    End Function
    Friend Shared Function ReadText09() As String
        Return NameOf(ReadText09)
    End Function
    Friend Shared Function ReadText10() As String
        Return NameOf(ReadText10)
    End Function
    Friend Shared Function ReadText11() As String
        Return NameOf(ReadText11)
    End Function
    Friend Shared Function ReadText12() As String
        Return NameOf(ReadText12)
    End Function
    Friend Shared Function ReadText13() As String
        Return NameOf(ReadText13)
    End Function
    Friend Shared Function ReadText14() As String
        Return NameOf(ReadText14)
    End Function
    Friend Shared Function ReadText15() As String
        Return NameOf(ReadText15)
    End Function
    Friend Shared Function ReadText16() As String
        Return NameOf(ReadText16)
    End Function
    Friend Shared Function ReadText17() As String
        Return NameOf(ReadText17)
    End Function
    Friend Shared Function ReadText18() As String
        Return NameOf(ReadText18)
    End Function
    Friend Shared Function ReadText19() As String
        Return NameOf(ReadText19)
    End Function
    Friend Shared Function ReadText20() As String
        Return NameOf(ReadText20)
    End Function
    Friend Shared Function ReadText21() As String
        Return NameOf(ReadText21)
    End Function
    Friend Shared Function ReadText22() As String
        Return NameOf(ReadText22)
    End Function
    Friend Shared Function ReadText23() As String
        Return NameOf(ReadText23)
    End Function
    Friend Shared Function ReadText24() As String
        Return NameOf(ReadText24)
    End Function
    Friend Shared Function ReadText25() As String
        Return NameOf(ReadText25)
    End Function
    Friend Shared Function ReadText26() As String
        Return NameOf(ReadText26)
    End Function
    Friend Shared Function ReadText27() As String
        Return NameOf(ReadText27)
    End Function
    Friend Shared Function ReadText28() As String
        Return NameOf(ReadText28)
    End Function
    Friend Shared Function ReadText29() As String
        Return NameOf(ReadText29)
    End Function
    Friend Shared Function ReadText30() As String
        Return NameOf(ReadText30)
    End Function
    Friend Shared Function ReadText31() As String
        Return NameOf(ReadText31)
    End Function
    Friend Shared Function ReadText32() As String
        Return NameOf(ReadText32)
    End Function
    Friend Shared Function ReadText33() As String
        Return NameOf(ReadText33)
    End Function
    Friend Shared Function ReadText34() As String
        Return NameOf(ReadText34)
    End Function
    Friend Shared Function ReadText35() As String
        Return NameOf(ReadText35)
    End Function
    Friend Shared Function ReadText36() As String
        Return NameOf(ReadText36)
    End Function
    Friend Shared Function ReadText37() As String
        Return NameOf(ReadText37)
    End Function
    Friend Shared Function ReadText38() As String
        Return NameOf(ReadText38)
    End Function
    Friend Shared Function ReadText39() As String
        Return NameOf(ReadText39)
    End Function
    Friend Shared Function ReadText40() As String
        Return NameOf(ReadText40)
    End Function
    Friend Shared Function ReadText41() As String
        Return NameOf(ReadText41)
    End Function
    Friend Shared Function ReadText42() As String
        Return NameOf(ReadText42)
    End Function
    Friend Shared Function ReadText43() As String
        Return NameOf(ReadText43)
    End Function
    Friend Shared Function ReadText44() As String
        Return NameOf(ReadText44)
    End Function
    Friend Shared Function ReadText45() As String
        Return NameOf(ReadText45)
    End Function
    Friend Shared Function ReadText46() As String
        Return NameOf(ReadText46)
    End Function
    Friend Shared Function ReadText47() As String
        Return NameOf(ReadText47)
    End Function
    Friend Shared Function ReadText48() As String
        Return NameOf(ReadText48)
    End Function
    Friend Shared Function ReadText49() As String
        Return NameOf(ReadText49)
    End Function
    Friend Shared Function ReadText50() As String
        Return NameOf(ReadText50)
    End Function
    Friend Shared Function ReadText51() As String
        Return NameOf(ReadText51)
    End Function
    Friend Shared Function ReadText52() As String
        Return NameOf(ReadText52)
    End Function
    Friend Shared Function ReadText53() As String
        Return NameOf(ReadText53)
    End Function
    Friend Shared Function ReadText54() As String
        Return NameOf(ReadText54)
    End Function
    Friend Shared Function ReadText55() As String
        Return NameOf(ReadText55)
    End Function
    Friend Shared Function ReadText56() As String
        Return NameOf(ReadText56)
    End Function
    Friend Shared Function ReadText57() As String
        Return NameOf(ReadText57)
    End Function
    Friend Shared Function ReadText58() As String
        Return NameOf(ReadText58)
    End Function
    Friend Shared Function ReadText59() As String
        Return NameOf(ReadText59)
    End Function
    Friend Shared Function ReadText60() As String
        Return NameOf(ReadText60)
    End Function
    Friend Shared Function ReadText61() As String
        Return NameOf(ReadText61)
    End Function
    Friend Shared Function ReadText62() As String
        Return NameOf(ReadText62)
    End Function
    Friend Shared Function ReadText63() As String
        Return NameOf(ReadText63)
    End Function
    Friend Shared Function ReadText64() As String
        Return NameOf(ReadText64)
    End Function
    Friend Shared Function ReadText65() As String
        Return NameOf(ReadText65)
    End Function
    Friend Shared Function ReadText66() As String
        Return NameOf(ReadText66)
    End Function
    Friend Shared Function ReadText67() As String
        Return NameOf(ReadText67)
    End Function
    Friend Shared Function ReadText68() As String
        Return NameOf(ReadText68)
    End Function
    Friend Shared Function ReadText69() As String
        Return NameOf(ReadText69)
    End Function
    Friend Shared Function ReadText70() As String
        Return NameOf(ReadText70)
    End Function
    Friend Shared Function ReadText71() As String
        Return NameOf(ReadText71)
    End Function
    Friend Shared Function ReadText72() As String
        Return NameOf(ReadText72)
    End Function
    Friend Shared Function ReadText73() As String
        Return NameOf(ReadText73)
    End Function
    Friend Shared Function ReadText74() As String
        Return NameOf(ReadText74)
    End Function
    Friend Shared Function ReadText75() As String
        Return NameOf(ReadText75)
    End Function
    Friend Shared Function ReadText76() As String
        Return NameOf(ReadText76)
    End Function
    Friend Shared Function ReadText77() As String
        Return NameOf(ReadText77)
    End Function
    Friend Shared Function ReadText78() As String
        Return NameOf(ReadText78)
    End Function
    Friend Shared Function ReadText79() As String
        Return NameOf(ReadText79)
    End Function
    Friend Shared Function ReadText80() As String
        Return NameOf(ReadText80)
    End Function
    Friend Shared Function ReadText81() As String
        Return NameOf(ReadText81)
    End Function
    Friend Shared Function ReadText82() As String
        Return NameOf(ReadText82)
    End Function
    Friend Shared Function ReadText83() As String
        Return NameOf(ReadText83)
    End Function
    Friend Shared Function ReadText84() As String
        Return NameOf(ReadText84)
    End Function
    Friend Shared Function ReadText85() As String
        Return NameOf(ReadText85)
    End Function
    Friend Shared Function ReadText86() As String
        Return NameOf(ReadText86)
    End Function
    Friend Shared Function ReadText87() As String
        Return NameOf(ReadText87)
    End Function
    Friend Shared Function ReadText88() As String
        Return NameOf(ReadText88)
    End Function
    Friend Shared Function ReadText89() As String
        Return NameOf(ReadText89)
    End Function
    Friend Shared Function ReadText90() As String
        Return NameOf(ReadText90)
    End Function
    Friend Shared Function ReadText91() As String
        Return NameOf(ReadText91)
    End Function
    Friend Shared Function ReadText92() As String
        Return NameOf(ReadText92)
    End Function
    Friend Shared Function ReadTextAt1264Len24() As String
        Return NameOf(ReadTextAt1264Len24)
    End Function
    Friend Shared Function ReadTextAt1730Len156() As String
        Return NameOf(ReadTextAt1730Len156)
    End Function
    Friend Shared Function ReadTextAt2170Len58() As String
        Return NameOf(ReadTextAt2170Len58)
    End Function
    Friend Shared Function ReadTextAt2228Len26() As String
        Return NameOf(ReadTextAt2228Len26)
    End Function
    Friend Shared Function ReadTextAt2544Len34() As String
        Return NameOf(ReadTextAt2544Len34)
    End Function
    Friend Shared Function ReadTextAt2622Len10() As String
        Return NameOf(ReadTextAt2622Len10)
    End Function
    Friend Shared Function ReadTextAt2704Len22() As String
        Return NameOf(ReadTextAt2704Len22)
    End Function
    Friend Shared Function ReadTextAt3326Len2() As String
        Return NameOf(ReadTextAt3326Len2)
    End Function
    Friend Shared Function ReadTextAt3382Len16() As String
        Return NameOf(ReadTextAt3382Len16)
    End Function
    Friend Shared Function ReadTextAt3468Len14() As String
        Return NameOf(ReadTextAt3468Len14)
    End Function
    Friend Shared Function ReadTextAt3500Len10() As String
        Return NameOf(ReadTextAt3500Len10)
    End Function
    Friend Shared Function ReadTextAt3698Len74() As String
        Return NameOf(ReadTextAt3698Len74)
    End Function
    Friend Shared Function ReadTextAt4238Len32() As String
        Return NameOf(ReadTextAt4238Len32)
    End Function
    Friend Shared Function ReadTextAt4754Len30() As String
        Return NameOf(ReadTextAt4754Len30)
    End Function
    Friend Shared Function ReadTextAt4838Len22() As String
        Return NameOf(ReadTextAt4838Len22)
    End Function
    Friend Shared Function ReadTextAt5030Len18() As String
        Return NameOf(ReadTextAt5030Len18)
    End Function
    Friend Shared Function ReadTextAt5316Len18() As String
        Return NameOf(ReadTextAt5316Len18)
    End Function
    Friend Shared Function ReadTextAt5966Len26() As String
        Return NameOf(ReadTextAt5966Len26)
    End Function
    Friend Shared Function ReadTextAt6210Len24() As String
        Return NameOf(ReadTextAt6210Len24)
    End Function
    Friend Shared Function ReadTextAt6408Len12() As String
        Return NameOf(ReadTextAt6408Len12)
    End Function
    Friend Shared Function ReadTextAt7120Len6() As String
        Return NameOf(ReadTextAt7120Len6)
    End Function
    Friend Shared Function ReadTextAt7438Len28() As String
        Return NameOf(ReadTextAt7438Len28)
    End Function
    Friend Shared Function ReadTextAt7466Len0() As String
        Return ""
    End Function
    Friend Shared Function ReadTextAt7548Len32() As String
        Return NameOf(ReadTextAt7548Len32)
    End Function
    Friend Shared Function ReadTextAt8014Len124() As String
        Return NameOf(ReadTextAt8014Len124)
    End Function
End Class
End Namespace
