' Holds a fixed table of UTF-8 text and hands out its strings one slot at a time, building each
' only on first request. The shared constructor rewrites every byte of EncodedData in place before
' any accessor can run. Each GetStringN then passes a fixed slot, offset and byte count to
' DecodeString, which builds the string and caches it in DecodedStrings. The 126 accessors cut the
' buffer into back-to-back ranges: each offset equals the previous offset plus the previous count,
' so together they cover bytes 0 to 2374 with no gap or overlap. A small generic delegate type
' sits alongside it in a separate namespace.
Namespace StringTables
''' <summary>
''' All members are Shared, so there is one table per application domain and no instance state.
''' Callers use the GetStringN functions rather than an instance.
''' </summary>
Friend Class StringTable

    ''' <summary>
    ''' Filled by the shared constructor. After its loop finishes, this holds plain UTF-8 bytes, and
    ''' every accessor reads from it by absolute position. Because it is Friend, other code in the
    ''' assembly can reach it, and any write to it would change what later first-time builds return.
    ''' </summary>
    Friend Shared EncodedData() As Byte
    ''' <summary>
    ''' VB array bounds are inclusive, so (125) gives 126 slots, indexes 0 to 125, one per accessor.
    ''' Nothing in a slot means it has not been built yet. Reads and writes are not locked: two
    ''' threads reaching an empty slot together may each build it, and both store text made from the
    ''' same bytes.
    ''' </summary>
    Friend Shared DecodedStrings(125) As String
    ''' <summary>
    ''' Shared worker behind every accessor: turns count bytes starting at offset into text and
    ''' caches it under index. It checks no bounds itself. If offset + count runs past the end of
    ''' EncodedData, Encoding.GetString throws ArgumentOutOfRangeException and nothing is cached.
    ''' </summary>
    Private Shared Function DecodeString(ByVal index As Integer, ByVal offset As Integer, ByVal count As Integer) As String
        ' count is a byte count, not a character count. A range holding multi-byte UTF-8 sequences
        ' comes out as fewer characters than count. Encoding.GetString never returns Nothing, so
        ' once this runs the slot stays filled.
        Dim text As String = System.Text.Encoding.UTF8.GetString(EncodedData, offset, count)
        ' The cache write happens before the return, so the index passed in must be the caller's
        ' own slot. A mismatched index would make some other accessor return this text later and
        ' skip its own bytes.
        DecodedStrings(index) = text
        ' Returns the string just built rather than rereading the slot, so the first call does not
        ' depend on the array write being visible.
        Return text
    End Function

    ''' <summary>
    ''' Pattern shared by every accessor: test the slot, build it once if empty, otherwise return
    ''' the cached string. Slot 0 is the first range.
    ''' </summary>
    Public Shared Function GetString0() As String
        If DecodedStrings(0) Is Nothing Then
            ' 57 bytes from offset 0, covering bytes 0 to 56. The next range therefore starts at 0
            ' + 57 = 57, as GetString1 expects.
            Return DecodeString(0, 0, 57)
        End If

        Return DecodedStrings(0)
    End Function

    Public Shared Function GetString1() As String
        If DecodedStrings(1) Is Nothing Then
            ' Starts at 57, where slot 0 ended, and takes 4 bytes (57 to 60), so the following
            ' slot begins at 61.
            Return DecodeString(1, 57, 4)
        End If

        Return DecodedStrings(1)
    End Function

    Public Shared Function GetString2() As String
        If DecodedStrings(2) Is Nothing Then
            ' 16 bytes from 61 end at byte 76, handing offset 77 to slot 3, whose 3 bytes then end
            ' at 79.
            Return DecodeString(2, 61, 16)
        End If

        Return DecodedStrings(2)
    End Function

    Public Shared Function GetString3() As String
        If DecodedStrings(3) Is Nothing Then
            Return DecodeString(3, 77, 3)
        End If

        Return DecodedStrings(3)
    End Function

    Public Shared Function GetString4() As String
        If DecodedStrings(4) Is Nothing Then
            ' A count of 0 gives a zero-length string, which is not Nothing, so it is cached and
            ' built once like any other slot. Offset 80 stays the start for slot 5 because 80 + 0
            ' = 80.
            Return DecodeString(4, 80, 0)
        End If

        Return DecodedStrings(4)
    End Function

    Public Shared Function GetString5() As String
        If DecodedStrings(5) Is Nothing Then
            ' Shares offset 80 with slot 4 without overlap, since slot 4 takes no bytes. This slot
            ' takes bytes 80 and 81.
            Return DecodeString(5, 80, 2)
        End If

        Return DecodedStrings(5)
    End Function

    Public Shared Function GetString6() As String
        If DecodedStrings(6) Is Nothing Then
            ' Single-byte range at 82, followed by another at 83. A one-byte range yields at most
            ' one character.
            Return DecodeString(6, 82, 1)
        End If

        Return DecodedStrings(6)
    End Function

    Public Shared Function GetString7() As String
        If DecodedStrings(7) Is Nothing Then
            Return DecodeString(7, 83, 1)
        End If

        Return DecodedStrings(7)
    End Function

    Public Shared Function GetString8() As String
        If DecodedStrings(8) Is Nothing Then
            Return DecodeString(8, 84, 21)
        End If

        Return DecodedStrings(8)
    End Function

    Public Shared Function GetString9() As String
        If DecodedStrings(9) Is Nothing Then
            ' One of the two longest ranges: 72 bytes from 105 to 176. 105 + 72 = 177 is where
            ' slot 10 begins.
            Return DecodeString(9, 105, 72)
        End If

        Return DecodedStrings(9)
    End Function

    Public Shared Function GetString10() As String
        If DecodedStrings(10) Is Nothing Then
            Return DecodeString(10, 177, 10)
        End If

        Return DecodedStrings(10)
    End Function

    Public Shared Function GetString11() As String
        If DecodedStrings(11) Is Nothing Then
            Return DecodeString(11, 187, 4)
        End If

        Return DecodedStrings(11)
    End Function

    Public Shared Function GetString12() As String
        If DecodedStrings(12) Is Nothing Then
            ' 22 bytes from 191 to 212. Changing any count breaks every later slot. For example,
            ' raising 22 to 23 would make slot 13's fixed offset 213 land one byte inside this
            ' range, and both strings would decode wrongly.
            Return DecodeString(12, 191, 22)
        End If

        Return DecodedStrings(12)
    End Function

    Public Shared Function GetString13() As String
        If DecodedStrings(13) Is Nothing Then
            Return DecodeString(13, 213, 31)
        End If

        Return DecodedStrings(13)
    End Function

    Public Shared Function GetString14() As String
        If DecodedStrings(14) Is Nothing Then
            Return DecodeString(14, 244, 31)
        End If

        Return DecodedStrings(14)
    End Function

    Public Shared Function GetString15() As String
        If DecodedStrings(15) Is Nothing Then
            Return DecodeString(15, 275, 11)
        End If

        Return DecodedStrings(15)
    End Function

    Public Shared Function GetString16() As String
        If DecodedStrings(16) Is Nothing Then
            Return DecodeString(16, 286, 5)
        End If

        Return DecodedStrings(16)
    End Function

    Public Shared Function GetString17() As String
        If DecodedStrings(17) Is Nothing Then
            Return DecodeString(17, 291, 3)
        End If

        Return DecodedStrings(17)
    End Function

    Public Shared Function GetString18() As String
        If DecodedStrings(18) Is Nothing Then
            ' 6 bytes, 294 to 299. The stored bytes depend on their absolute index, so these six
            ' cannot be moved to other positions in the array without being re-encoded for the new
            ' indexes.
            Return DecodeString(18, 294, 6)
        End If

        Return DecodedStrings(18)
    End Function

    Public Shared Function GetString19() As String
        If DecodedStrings(19) Is Nothing Then
            Return DecodeString(19, 300, 13)
        End If

        Return DecodedStrings(19)
    End Function

    Public Shared Function GetString20() As String
        If DecodedStrings(20) Is Nothing Then
            Return DecodeString(20, 313, 3)
        End If

        Return DecodedStrings(20)
    End Function

    Public Shared Function GetString21() As String
        If DecodedStrings(21) Is Nothing Then
            Return DecodeString(21, 316, 10)
        End If

        Return DecodedStrings(21)
    End Function

    Public Shared Function GetString22() As String
        If DecodedStrings(22) Is Nothing Then
            Return DecodeString(22, 326, 8)
        End If

        Return DecodedStrings(22)
    End Function

    Public Shared Function GetString23() As String
        If DecodedStrings(23) Is Nothing Then
            Return DecodeString(23, 334, 10)
        End If

        Return DecodedStrings(23)
    End Function

    Public Shared Function GetString24() As String
        If DecodedStrings(24) Is Nothing Then
            Return DecodeString(24, 344, 11)
        End If

        Return DecodedStrings(24)
    End Function

    Public Shared Function GetString25() As String
        If DecodedStrings(25) Is Nothing Then
            Return DecodeString(25, 355, 9)
        End If

        Return DecodedStrings(25)
    End Function

    Public Shared Function GetString26() As String
        If DecodedStrings(26) Is Nothing Then
            Return DecodeString(26, 364, 4)
        End If

        Return DecodedStrings(26)
    End Function

    Public Shared Function GetString27() As String
        If DecodedStrings(27) Is Nothing Then
            Return DecodeString(27, 368, 18)
        End If

        Return DecodedStrings(27)
    End Function

    Public Shared Function GetString28() As String
        If DecodedStrings(28) Is Nothing Then
            ' 30 bytes from 386 to 415; slot 29 picks up at 416 with 22 bytes.
            Return DecodeString(28, 386, 30)
        End If

        Return DecodedStrings(28)
    End Function

    Public Shared Function GetString29() As String
        If DecodedStrings(29) Is Nothing Then
            Return DecodeString(29, 416, 22)
        End If

        Return DecodedStrings(29)
    End Function

    Public Shared Function GetString30() As String
        If DecodedStrings(30) Is Nothing Then
            Return DecodeString(30, 438, 14)
        End If

        Return DecodedStrings(30)
    End Function

    Public Shared Function GetString31() As String
        If DecodedStrings(31) Is Nothing Then
            Return DecodeString(31, 452, 18)
        End If

        Return DecodedStrings(31)
    End Function

    Public Shared Function GetString32() As String
        If DecodedStrings(32) Is Nothing Then
            ' The first of two 4-byte ranges in a row: 470 to 473 here, then 474 to 477 in slot
            ' 33.
            Return DecodeString(32, 470, 4)
        End If

        Return DecodedStrings(32)
    End Function

    Public Shared Function GetString33() As String
        If DecodedStrings(33) Is Nothing Then
            Return DecodeString(33, 474, 4)
        End If

        Return DecodedStrings(33)
    End Function

    Public Shared Function GetString34() As String
        If DecodedStrings(34) Is Nothing Then
            Return DecodeString(34, 478, 18)
        End If

        Return DecodedStrings(34)
    End Function

    Public Shared Function GetString35() As String
        If DecodedStrings(35) Is Nothing Then
            Return DecodeString(35, 496, 7)
        End If

        Return DecodedStrings(35)
    End Function

    Public Shared Function GetString36() As String
        If DecodedStrings(36) Is Nothing Then
            Return DecodeString(36, 503, 13)
        End If

        Return DecodedStrings(36)
    End Function

    Public Shared Function GetString37() As String
        If DecodedStrings(37) Is Nothing Then
            Return DecodeString(37, 516, 25)
        End If

        Return DecodedStrings(37)
    End Function

    Public Shared Function GetString38() As String
        If DecodedStrings(38) Is Nothing Then
            Return DecodeString(38, 541, 18)
        End If

        Return DecodedStrings(38)
    End Function

    Public Shared Function GetString39() As String
        If DecodedStrings(39) Is Nothing Then
            Return DecodeString(39, 559, 14)
        End If

        Return DecodedStrings(39)
    End Function

    Public Shared Function GetString40() As String
        If DecodedStrings(40) Is Nothing Then
            Return DecodeString(40, 573, 2)
        End If

        Return DecodedStrings(40)
    End Function

    Public Shared Function GetString41() As String
        If DecodedStrings(41) Is Nothing Then
            Return DecodeString(41, 575, 2)
        End If

        Return DecodedStrings(41)
    End Function

    Public Shared Function GetString42() As String
        If DecodedStrings(42) Is Nothing Then
            ' 37 bytes, 577 to 613. Slot 43 starts at 577 + 37 = 614.
            Return DecodeString(42, 577, 37)
        End If

        Return DecodedStrings(42)
    End Function

    Public Shared Function GetString43() As String
        If DecodedStrings(43) Is Nothing Then
            Return DecodeString(43, 614, 23)
        End If

        Return DecodedStrings(43)
    End Function

    Public Shared Function GetString44() As String
        If DecodedStrings(44) Is Nothing Then
            Return DecodeString(44, 637, 30)
        End If

        Return DecodedStrings(44)
    End Function

    Public Shared Function GetString45() As String
        If DecodedStrings(45) Is Nothing Then
            Return DecodeString(45, 667, 28)
        End If

        Return DecodedStrings(45)
    End Function

    Public Shared Function GetString46() As String
        If DecodedStrings(46) Is Nothing Then
            Return DecodeString(46, 695, 25)
        End If

        Return DecodedStrings(46)
    End Function

    Public Shared Function GetString47() As String
        If DecodedStrings(47) Is Nothing Then
            Return DecodeString(47, 720, 35)
        End If

        Return DecodedStrings(47)
    End Function

    Public Shared Function GetString48() As String
        If DecodedStrings(48) Is Nothing Then
            Return DecodeString(48, 755, 31)
        End If

        Return DecodedStrings(48)
    End Function

    Public Shared Function GetString49() As String
        If DecodedStrings(49) Is Nothing Then
            Return DecodeString(49, 786, 46)
        End If

        Return DecodedStrings(49)
    End Function

    Public Shared Function GetString50() As String
        If DecodedStrings(50) Is Nothing Then
            Return DecodeString(50, 832, 33)
        End If

        Return DecodedStrings(50)
    End Function

    Public Shared Function GetString51() As String
        If DecodedStrings(51) Is Nothing Then
            Return DecodeString(51, 865, 30)
        End If

        Return DecodedStrings(51)
    End Function

    Public Shared Function GetString52() As String
        If DecodedStrings(52) Is Nothing Then
            ' 50 bytes at 895 to 944. Accessors are independent: calling this before any lower
            ' slot works, because each one carries its own absolute offset instead of walking
            ' earlier strings.
            Return DecodeString(52, 895, 50)
        End If

        Return DecodedStrings(52)
    End Function

    Public Shared Function GetString53() As String
        If DecodedStrings(53) Is Nothing Then
            Return DecodeString(53, 945, 33)
        End If

        Return DecodedStrings(53)
    End Function

    Public Shared Function GetString54() As String
        If DecodedStrings(54) Is Nothing Then
            ' 62 bytes, 978 to 1039, the same length as slot 66. Slot 55 resumes at 1040.
            Return DecodeString(54, 978, 62)
        End If

        Return DecodedStrings(54)
    End Function

    Public Shared Function GetString55() As String
        If DecodedStrings(55) Is Nothing Then
            Return DecodeString(55, 1040, 15)
        End If

        Return DecodedStrings(55)
    End Function

    Public Shared Function GetString56() As String
        If DecodedStrings(56) Is Nothing Then
            Return DecodeString(56, 1055, 36)
        End If

        Return DecodedStrings(56)
    End Function

    Public Shared Function GetString57() As String
        If DecodedStrings(57) Is Nothing Then
            Return DecodeString(57, 1091, 47)
        End If

        Return DecodedStrings(57)
    End Function

    Public Shared Function GetString58() As String
        If DecodedStrings(58) Is Nothing Then
            Return DecodeString(58, 1138, 38)
        End If

        Return DecodedStrings(58)
    End Function

    Public Shared Function GetString59() As String
        If DecodedStrings(59) Is Nothing Then
            Return DecodeString(59, 1176, 12)
        End If

        Return DecodedStrings(59)
    End Function

    Public Shared Function GetString60() As String
        If DecodedStrings(60) Is Nothing Then
            Return DecodeString(60, 1188, 5)
        End If

        Return DecodedStrings(60)
    End Function

    Public Shared Function GetString61() As String
        If DecodedStrings(61) Is Nothing Then
            Return DecodeString(61, 1193, 5)
        End If

        Return DecodedStrings(61)
    End Function

    Public Shared Function GetString62() As String
        If DecodedStrings(62) Is Nothing Then
            Return DecodeString(62, 1198, 10)
        End If

        Return DecodedStrings(62)
    End Function

    Public Shared Function GetString63() As String
        If DecodedStrings(63) Is Nothing Then
            Return DecodeString(63, 1208, 17)
        End If

        Return DecodedStrings(63)
    End Function

    Public Shared Function GetString64() As String
        If DecodedStrings(64) Is Nothing Then
            Return DecodeString(64, 1225, 9)
        End If

        Return DecodedStrings(64)
    End Function

    Public Shared Function GetString65() As String
        If DecodedStrings(65) Is Nothing Then
            Return DecodeString(65, 1234, 11)
        End If

        Return DecodedStrings(65)
    End Function

    Public Shared Function GetString66() As String
        If DecodedStrings(66) Is Nothing Then
            Return DecodeString(66, 1245, 62)
        End If

        Return DecodedStrings(66)
    End Function

    Public Shared Function GetString67() As String
        If DecodedStrings(67) Is Nothing Then
            ' The other 72-byte range, 1307 to 1378. 1307 + 72 = 1379 begins slot 68.
            Return DecodeString(67, 1307, 72)
        End If

        Return DecodedStrings(67)
    End Function

    Public Shared Function GetString68() As String
        If DecodedStrings(68) Is Nothing Then
            Return DecodeString(68, 1379, 14)
        End If

        Return DecodedStrings(68)
    End Function

    Public Shared Function GetString69() As String
        If DecodedStrings(69) Is Nothing Then
            Return DecodeString(69, 1393, 6)
        End If

        Return DecodedStrings(69)
    End Function

    Public Shared Function GetString70() As String
        If DecodedStrings(70) Is Nothing Then
            Return DecodeString(70, 1399, 14)
        End If

        Return DecodedStrings(70)
    End Function

    Public Shared Function GetString71() As String
        If DecodedStrings(71) Is Nothing Then
            Return DecodeString(71, 1413, 24)
        End If

        Return DecodedStrings(71)
    End Function

    Public Shared Function GetString72() As String
        If DecodedStrings(72) Is Nothing Then
            Return DecodeString(72, 1437, 22)
        End If

        Return DecodedStrings(72)
    End Function

    Public Shared Function GetString73() As String
        If DecodedStrings(73) Is Nothing Then
            Return DecodeString(73, 1459, 13)
        End If

        Return DecodedStrings(73)
    End Function

    Public Shared Function GetString74() As String
        If DecodedStrings(74) Is Nothing Then
            Return DecodeString(74, 1472, 23)
        End If

        Return DecodedStrings(74)
    End Function

    Public Shared Function GetString75() As String
        If DecodedStrings(75) Is Nothing Then
            Return DecodeString(75, 1495, 17)
        End If

        Return DecodedStrings(75)
    End Function

    Public Shared Function GetString76() As String
        If DecodedStrings(76) Is Nothing Then
            Return DecodeString(76, 1512, 13)
        End If

        Return DecodedStrings(76)
    End Function

    Public Shared Function GetString77() As String
        If DecodedStrings(77) Is Nothing Then
            Return DecodeString(77, 1525, 21)
        End If

        Return DecodedStrings(77)
    End Function

    Public Shared Function GetString78() As String
        If DecodedStrings(78) Is Nothing Then
            Return DecodeString(78, 1546, 33)
        End If

        Return DecodedStrings(78)
    End Function

    Public Shared Function GetString79() As String
        If DecodedStrings(79) Is Nothing Then
            Return DecodeString(79, 1579, 39)
        End If

        Return DecodedStrings(79)
    End Function

    Public Shared Function GetString80() As String
        If DecodedStrings(80) Is Nothing Then
            ' 41 bytes, 1618 to 1658. Slot 81 starts at 1659.
            Return DecodeString(80, 1618, 41)
        End If

        Return DecodedStrings(80)
    End Function

    Public Shared Function GetString81() As String
        If DecodedStrings(81) Is Nothing Then
            Return DecodeString(81, 1659, 28)
        End If

        Return DecodedStrings(81)
    End Function

    Public Shared Function GetString82() As String
        If DecodedStrings(82) Is Nothing Then
            Return DecodeString(82, 1687, 29)
        End If

        Return DecodedStrings(82)
    End Function

    Public Shared Function GetString83() As String
        If DecodedStrings(83) Is Nothing Then
            Return DecodeString(83, 1716, 22)
        End If

        Return DecodedStrings(83)
    End Function

    Public Shared Function GetString84() As String
        If DecodedStrings(84) Is Nothing Then
            Return DecodeString(84, 1738, 23)
        End If

        Return DecodedStrings(84)
    End Function

    Public Shared Function GetString85() As String
        If DecodedStrings(85) Is Nothing Then
            Return DecodeString(85, 1761, 16)
        End If

        Return DecodedStrings(85)
    End Function

    Public Shared Function GetString86() As String
        If DecodedStrings(86) Is Nothing Then
            Return DecodeString(86, 1777, 20)
        End If

        Return DecodedStrings(86)
    End Function

    Public Shared Function GetString87() As String
        If DecodedStrings(87) Is Nothing Then
            Return DecodeString(87, 1797, 19)
        End If

        Return DecodedStrings(87)
    End Function

    Public Shared Function GetString88() As String
        If DecodedStrings(88) Is Nothing Then
            Return DecodeString(88, 1816, 20)
        End If

        Return DecodedStrings(88)
    End Function

    Public Shared Function GetString89() As String
        If DecodedStrings(89) Is Nothing Then
            Return DecodeString(89, 1836, 23)
        End If

        Return DecodedStrings(89)
    End Function

    Public Shared Function GetString90() As String
        If DecodedStrings(90) Is Nothing Then
            ' 42 bytes, 1859 to 1900. Slot 91 follows at 1901.
            Return DecodeString(90, 1859, 42)
        End If

        Return DecodedStrings(90)
    End Function

    Public Shared Function GetString91() As String
        If DecodedStrings(91) Is Nothing Then
            Return DecodeString(91, 1901, 19)
        End If

        Return DecodedStrings(91)
    End Function

    Public Shared Function GetString92() As String
        If DecodedStrings(92) Is Nothing Then
            Return DecodeString(92, 1920, 20)
        End If

        Return DecodedStrings(92)
    End Function

    Public Shared Function GetString93() As String
        If DecodedStrings(93) Is Nothing Then
            Return DecodeString(93, 1940, 24)
        End If

        Return DecodedStrings(93)
    End Function

    Public Shared Function GetString94() As String
        If DecodedStrings(94) Is Nothing Then
            Return DecodeString(94, 1964, 23)
        End If

        Return DecodedStrings(94)
    End Function

    Public Shared Function GetString95() As String
        If DecodedStrings(95) Is Nothing Then
            Return DecodeString(95, 1987, 18)
        End If

        Return DecodedStrings(95)
    End Function

    Public Shared Function GetString96() As String
        If DecodedStrings(96) Is Nothing Then
            Return DecodeString(96, 2005, 21)
        End If

        Return DecodedStrings(96)
    End Function

    Public Shared Function GetString97() As String
        If DecodedStrings(97) Is Nothing Then
            Return DecodeString(97, 2026, 12)
        End If

        Return DecodedStrings(97)
    End Function

    Public Shared Function GetString98() As String
        If DecodedStrings(98) Is Nothing Then
            Return DecodeString(98, 2038, 12)
        End If

        Return DecodedStrings(98)
    End Function

    Public Shared Function GetString99() As String
        If DecodedStrings(99) Is Nothing Then
            ' One-byte range at 2050. Slot 100 takes the single byte at 2051.
            Return DecodeString(99, 2050, 1)
        End If

        Return DecodedStrings(99)
    End Function

    Public Shared Function GetString100() As String
        If DecodedStrings(100) Is Nothing Then
            Return DecodeString(100, 2051, 1)
        End If

        Return DecodedStrings(100)
    End Function

    Public Shared Function GetString101() As String
        If DecodedStrings(101) Is Nothing Then
            Return DecodeString(101, 2052, 10)
        End If

        Return DecodedStrings(101)
    End Function

    Public Shared Function GetString102() As String
        If DecodedStrings(102) Is Nothing Then
            Return DecodeString(102, 2062, 10)
        End If

        Return DecodedStrings(102)
    End Function

    Public Shared Function GetString103() As String
        If DecodedStrings(103) Is Nothing Then
            Return DecodeString(103, 2072, 11)
        End If

        Return DecodedStrings(103)
    End Function

    Public Shared Function GetString104() As String
        If DecodedStrings(104) Is Nothing Then
            Return DecodeString(104, 2083, 12)
        End If

        Return DecodedStrings(104)
    End Function

    Public Shared Function GetString105() As String
        If DecodedStrings(105) Is Nothing Then
            Return DecodeString(105, 2095, 9)
        End If

        Return DecodedStrings(105)
    End Function

    Public Shared Function GetString106() As String
        If DecodedStrings(106) Is Nothing Then
            Return DecodeString(106, 2104, 11)
        End If

        Return DecodedStrings(106)
    End Function

    Public Shared Function GetString107() As String
        If DecodedStrings(107) Is Nothing Then
            ' 30 bytes, 2115 to 2144. It is followed by a run of short slots, 108 to 114, of one
            ' or two bytes each (except slot 109 with 16).
            Return DecodeString(107, 2115, 30)
        End If

        Return DecodedStrings(107)
    End Function

    Public Shared Function GetString108() As String
        If DecodedStrings(108) Is Nothing Then
            Return DecodeString(108, 2145, 2)
        End If

        Return DecodedStrings(108)
    End Function

    Public Shared Function GetString109() As String
        If DecodedStrings(109) Is Nothing Then
            Return DecodeString(109, 2147, 16)
        End If

        Return DecodedStrings(109)
    End Function

    Public Shared Function GetString110() As String
        If DecodedStrings(110) Is Nothing Then
            Return DecodeString(110, 2163, 2)
        End If

        Return DecodedStrings(110)
    End Function

    Public Shared Function GetString111() As String
        If DecodedStrings(111) Is Nothing Then
            Return DecodeString(111, 2165, 2)
        End If

        Return DecodedStrings(111)
    End Function

    Public Shared Function GetString112() As String
        If DecodedStrings(112) Is Nothing Then
            ' Two bytes, 2167 and 2168. Slot 113 then takes only 2169, and slot 114 takes 2170 and
            ' 2171.
            Return DecodeString(112, 2167, 2)
        End If

        Return DecodedStrings(112)
    End Function

    Public Shared Function GetString113() As String
        If DecodedStrings(113) Is Nothing Then
            Return DecodeString(113, 2169, 1)
        End If

        Return DecodedStrings(113)
    End Function

    Public Shared Function GetString114() As String
        If DecodedStrings(114) Is Nothing Then
            Return DecodeString(114, 2170, 2)
        End If

        Return DecodedStrings(114)
    End Function

    Public Shared Function GetString115() As String
        If DecodedStrings(115) Is Nothing Then
            Return DecodeString(115, 2172, 33)
        End If

        Return DecodedStrings(115)
    End Function

    Public Shared Function GetString116() As String
        If DecodedStrings(116) Is Nothing Then
            Return DecodeString(116, 2205, 7)
        End If

        Return DecodedStrings(116)
    End Function

    Public Shared Function GetString117() As String
        If DecodedStrings(117) Is Nothing Then
            Return DecodeString(117, 2212, 18)
        End If

        Return DecodedStrings(117)
    End Function

    Public Shared Function GetString118() As String
        If DecodedStrings(118) Is Nothing Then
            Return DecodeString(118, 2230, 7)
        End If

        Return DecodedStrings(118)
    End Function

    Public Shared Function GetString119() As String
        If DecodedStrings(119) Is Nothing Then
            Return DecodeString(119, 2237, 8)
        End If

        Return DecodedStrings(119)
    End Function

    Public Shared Function GetString120() As String
        If DecodedStrings(120) Is Nothing Then
            Return DecodeString(120, 2245, 12)
        End If

        Return DecodedStrings(120)
    End Function

    Public Shared Function GetString121() As String
        If DecodedStrings(121) Is Nothing Then
            ' 56 bytes, 2257 to 2312. Slot 122 continues at 2313 for 46 bytes, ending at 2358.
            Return DecodeString(121, 2257, 56)
        End If

        Return DecodedStrings(121)
    End Function

    Public Shared Function GetString122() As String
        If DecodedStrings(122) Is Nothing Then
            Return DecodeString(122, 2313, 46)
        End If

        Return DecodedStrings(122)
    End Function

    Public Shared Function GetString123() As String
        If DecodedStrings(123) Is Nothing Then
            Return DecodeString(123, 2359, 6)
        End If

        Return DecodedStrings(123)
    End Function

    Public Shared Function GetString124() As String
        If DecodedStrings(124) Is Nothing Then
            ' Single byte at 2365, leaving 2366 as the start of the last slot.
            Return DecodeString(124, 2365, 1)
        End If

        Return DecodedStrings(124)
    End Function

    Public Shared Function GetString125() As String
        If DecodedStrings(125) Is Nothing Then
            ' Last range: 9 bytes from 2366 to 2374. A string appended after it would start at
            ' offset 2375 and need index 126. That also means enlarging DecodedStrings, whose
            ' upper bound stops at 125.
            Return DecodeString(125, 2366, 9)
        End If

        Return DecodedStrings(125)
    End Function

    ''' <summary>
    ''' Type initializer: runs once, before the first access to any Shared member, so every accessor
    ''' sees the rewritten bytes. If it threw, every later access to the type would throw
    ''' TypeInitializationException.
    ''' </summary>
    Shared Sub New()
        ' Stored form of the table. These values become the bytes the accessors read only after
        ' the loop below has run over them. The array must hold at least 2375 bytes, the end of
        ' the last accessor's range (2366 + 9).
        EncodedData = New Byte() {194, 223, 220, 217, 221, 149, 131, 130, 195, 211, 201, 143, 203, 222, 199, 196, 222, 214, 217, 203, 213, 218, 200, 147, 209, 220, 221, 158,
            215, 199, 221, 154, 222, 228, 227, 236, 224, 252, 163, 251, 227, 239, 233, 229, 231, 243, 237, 234, 244, 214, 249, 240, 242, 217, 243, 239,
            255, 195, 223, 194, 194, 246, 228, 229, 134, 130, 139, 136, 154, 134, 131, 131, 205, 137, 147, 142, 136, 211, 212, 209, 214, 219, 218, 132,
            150, 139, 136, 141, 200, 220, 223, 134, 129, 128, 218, 146, 165, 164, 175, 165, 171, 225, 175, 162, 175, 132, 140, 131, 246, 232, 136, 176,
            184, 241, 245, 172, 230, 166, 249, 237, 148, 159, 163, 147, 245, 248, 224, 224, 28, 69, 70, 25, 26, 2, 29, 104, 27, 102, 124, 21, 19, 98, 75,
            97, 249, 147, 1, 1, 120, 25, 14, 92, 2, 2, 15, 7, 117, 104, 113, 13, 73, 74, 77, 57, 103, 114, 36, 206, 187, 193, 163, 79, 34, 197, 160, 86,
            118, 118, 97, 90, 95, 91, 104, 114, 125, 127, 99, 35, 38, 37, 33, 125, 30, 31, 24, 26, 84, 64, 67, 26, 21, 20, 78, 6, 9, 8, 3, 9, 31, 85, 27,
            22, 19, 79, 76, 76, 82, 73, 80, 33, 23, 4, 84, 17, 47, 107, 43, 38, 32, 33, 41, 53, 43, 44, 46, 97, 47, 41, 48, 32, 40, 53, 61, 45, 18, 58,
            124, 37, 63, 63, 112, 42, 102, 42, 116, 59, 141, 206, 219, 221, 142, 223, 205, 222, 130, 194, 195, 194, 195, 212, 215, 204, 216, 215, 221, 238,
            219, 221, 239, 212, 198, 214, 252, 216, 216, 220, 242, 218, 248, 254, 229, 220, 252, 227, 192, 244, 236, 232, 239, 224, 235, 254, 199, 196, 222,
            200, 253, 235, 232, 246, 255, 248, 225, 193, 195, 194, 197, 248, 248, 252, 142, 188, 137, 157, 141, 135, 186, 132, 145, 138, 129, 149, 143, 145,
            163, 138, 142, 148, 185, 138, 141, 150, 143, 137, 191, 146, 153, 157, 165, 130, 132, 133, 165, 185, 188, 154, 186, 174, 184, 164, 177, 183, 169,
            162, 136, 162, 179, 182, 158, 186, 172, 184, 156, 190, 175, 184, 147, 176, 164, 184, 160, 182, 160, 188, 69, 69, 108, 72, 90, 78, 110, 76, 81, 70,
            97, 66, 82, 78, 82, 68, 78, 82, 87, 87, 110, 77, 89, 80, 91, 70, 93, 101, 89, 88, 88, 70, 78, 106, 124, 104, 76, 110, 127, 104, 68, 113, 101,
            100, 71, 100, 112, 108, 108, 122, 108, 112, 113, 113, 81, 124, 123, 127, 81, 114, 98, 126, 98, 116, 30, 2, 7, 7, 57, 10, 14, 37, 7, 15, 16, 62,
            11, 30, 39, 36, 62, 15, 23, 22, 18, 12, 44, 28, 21, 22, 62, 16, 27, 18, 35, 16, 40, 3, 45, 37, 62, 16, 33, 52, 18, 7, 13, 53, 41, 40, 40, 54, 12, 58,
            42, 10, 55, 43, 57, 31, 39, 42, 29, 40, 21, 22, 16, 33, 197, 196, 196, 218, 227, 206, 197, 193, 227, 192, 212, 200, 208, 198, 208, 204, 213, 213,
            213, 192, 253, 254, 248, 208, 211, 193, 219, 212, 194, 193, 213, 217, 227, 239, 233, 253, 231, 224, 226, 192, 227, 234, 236, 199, 233, 245, 233,
            213, 232, 242, 238, 248, 253, 230, 195, 237, 253, 255, 249, 242, 239, 241, 230, 240, 132, 131, 156, 157, 158, 156, 214, 194, 205, 148, 151, 150,
            200, 139, 157, 139, 145, 148, 153, 215, 157, 144, 145, 210, 130, 156, 131, 148, 132, 218, 133, 128, 175, 184, 188, 160, 161, 161, 164, 185, 182,
            179, 179, 251, 233, 232, 179, 178, 173, 245, 180, 160, 176, 180, 179, 188, 252, 176, 191, 188, 249, 191, 160, 161, 90, 88, 18, 6, 1, 88, 91,
            90, 12, 78, 89, 66, 71, 67, 87, 64, 72, 77, 81, 90, 91, 76, 18, 94, 93, 94, 31, 89, 66, 67, 68, 70, 48, 36, 39, 126, 121, 120, 34, 126, 109,
            111, 105, 101, 43, 112, 101, 113, 121, 115, 54, 122, 113, 114, 51, 117, 102, 103, 96, 98, 44, 56, 59, 98, 29, 28, 70, 31, 7, 28, 5, 12, 22, 10,
            22, 79, 5, 8, 9, 74, 23, 2, 59, 56, 58, 12, 9, 13, 2, 28, 2, 5, 41, 7, 6, 28, 60, 34, 36, 44, 41, 42, 12, 59, 43, 48, 41, 32, 50, 46, 50, 107,
            57, 52, 53, 49, 42, 43, 44, 46, 104, 124, 127, 38, 33, 32, 122, 52, 210, 206, 197, 203, 194, 202, 130, 206, 205, 206, 143, 210, 211, 215, 212,
            202, 200, 207, 208, 205, 202, 207, 207, 135, 157, 156, 199, 198, 193, 153, 216, 204, 228, 224, 231, 232, 160, 236, 227, 224, 173, 247, 239, 238,
            234, 244, 171, 246, 238, 250, 236, 240, 237, 235, 245, 254, 173, 227, 241, 227, 247, 250, 231, 168, 130, 159, 156, 153, 157, 213, 195, 194, 149,
            148, 151, 207, 139, 158, 201, 134, 155, 159, 214, 159, 140, 208, 157, 158, 134, 134, 145, 157, 159, 131, 145, 134, 229, 163, 188, 189, 190, 188,
            246, 226, 237, 175, 169, 162, 163, 169, 183, 172, 180, 188, 246, 175, 183, 172, 181, 188, 166, 186, 166, 255, 181, 184, 185, 189, 94, 95, 88, 90,
            20, 0, 3, 76, 82, 74, 14, 76, 95, 68, 69, 65, 87, 90, 74, 82, 91, 75, 18, 94, 93, 94, 31, 80, 70, 94, 27, 97, 101, 96, 109, 103, 125, 32, 105,
            99, 99, 97, 108, 100, 98, 65, 118, 96, 127, 122, 123, 109, 119, 105, 125, 105, 123, 124, 126, 81, 122, 126, 119, 112, 4, 24, 1, 7, 9, 65, 26,
            4, 17, 10, 1, 21, 15, 17, 74, 6, 21, 22, 16, 13, 10, 15, 15, 71, 93, 92, 22, 5, 6, 89, 24, 12, 36, 32, 39, 40, 96, 44, 35, 32, 109, 46, 57, 34,
            39, 35, 48, 42, 53, 55, 43, 118, 22, 58, 48, 45, 125, 27, 53, 61, 38, 8, 57, 44, 233, 234, 236, 221, 193, 192, 192, 222, 141, 216, 144, 220, 137,
            220, 149, 216, 215, 194, 251, 248, 250, 203, 211, 210, 222, 192, 158, 217, 194, 218, 216, 221, 254, 255, 248, 250, 180, 160, 163, 229, 231, 239,
            240, 175, 240, 238, 247, 236, 251, 239, 241, 239, 176, 252, 243, 240, 189, 254, 233, 193, 210, 218, 224, 250, 133, 135, 155, 129, 154, 155, 156, 158,
            216, 204, 207, 140, 159, 132, 133, 129, 142, 148, 151, 149, 141, 209, 145, 146, 157, 133, 145, 129, 134, 132, 218, 150, 165, 166, 231, 171, 187, 182,
            225, 160, 187, 160, 161, 165, 178, 168, 171, 169, 169, 244, 176, 173, 170, 175, 175, 231, 253, 252, 166, 184, 165, 190, 181, 161, 67, 93, 6, 74,
            65, 1, 89, 70, 13, 83, 82, 72, 80, 70, 71, 92, 23, 75, 87, 85, 87, 92, 69, 18, 123, 93, 70, 80, 90, 94, 80, 112, 103, 106, 97, 101, 75, 98, 109,
            100, 110, 117, 97, 109, 115, 98, 105, 124, 74, 95, 85, 109, 113, 112, 112, 110, 65, 92, 86, 69, 65, 86, 70, 80, 54, 61, 1, 26, 7, 14, 24, 4, 20,
            48, 5, 21, 19, 23, 48, 28, 10, 30, 21, 0, 61, 62, 56, 16, 19, 1, 27, 20, 2, 31, 0, 1, 58, 56, 114, 102, 97, 41, 56, 61, 108, 47, 57, 47, 45,
            40, 37, 107, 57, 52, 53, 118, 51, 38, 63, 60, 54, 39, 63, 62, 58, 36, 123, 56, 211, 232, 233, 237, 222, 206, 223, 222, 210, 204, 210, 213, 137,
            255, 233, 233, 236, 222, 202, 202, 215, 208, 210, 147, 202, 222, 220, 217, 194, 195, 196, 198, 176, 164, 167, 239, 250, 255, 162, 225, 251, 237, 235,
            238, 231, 169, 231, 234, 247, 180, 245, 224, 253, 254, 248, 233, 253, 252, 252, 226, 185, 250, 237, 214, 171, 175, 152, 136, 157, 156, 156, 130, 144,
            151, 207, 185, 171, 171, 178, 128, 136, 136, 145, 150, 144, 160, 171, 146, 128, 159, 148, 166, 159, 147, 145, 219, 178, 166, 164, 145, 131, 131, 154,
            168, 176, 176, 169, 174, 168, 233, 188, 168, 182, 148, 147, 249, 133, 239, 129, 136, 161, 182, 162, 241, 183, 181, 187, 167, 94, 11, 115, 24, 115,
            104, 73, 67, 71, 81, 65, 77, 6, 106, 101, 117, 115, 27, 94, 88, 87, 83, 73, 79, 87, 19, 107, 3, 107, 122, 117, 101, 67, 43, 100, 102, 105, 102,
            98, 45, 100, 98, 105, 109, 115, 117, 97, 37, 65, 40, 69, 93, 119, 108, 119, 61, 116, 102, 124, 125, 54, 76, 32, 72, 35, 5, 27, 28, 8, 9, 5, 14, 11,
            6, 14, 21, 70, 10, 1, 8, 21, 9, 1, 89, 37, 74, 33, 60, 17, 16, 21, 2, 5, 87, 16, 16, 36, 34, 45, 45, 110, 20, 122, 16, 111, 54, 46, 42, 40, 40,
            51, 43, 119, 123, 3, 110, 3, 11, 51, 50, 114, 62, 49, 63, 47, 119, 39, 48, 217, 216, 193, 198, 192, 220, 140, 246, 154, 254, 244, 206, 201, 135,
            201, 196, 212, 194, 152, 223, 215, 211, 217, 206, 146, 196, 213, 195, 211, 151, 199, 197, 239, 232, 225, 239, 231, 234, 232, 173, 217, 186, 221,
            213, 233, 232, 164, 232, 251, 245, 225, 185, 236, 250, 255, 244, 226, 250, 245, 255, 226, 228, 180, 226, 143, 153, 141, 201, 157, 159, 137, 142,
            139, 133, 137, 132, 130, 199, 191, 212, 202, 166, 185, 217, 141, 143, 153, 158, 155, 149, 153, 148, 146, 215, 149, 129, 190, 170, 171, 161, 163,
            170, 162, 185, 226, 180, 161, 178, 230, 169, 171, 177, 250, 189, 183, 172, 176, 187, 252, 134, 227, 226, 141, 144, 162, 163, 181, 182, 66, 70, 77,
            71, 90, 15, 67, 93, 71, 77, 0, 71, 71, 78, 72, 80, 72, 94, 24, 98, 15, 13, 97, 124, 70, 71, 81, 82, 94, 90, 81, 91, 126, 43, 127, 123, 103, 123,
            105, 45, 100, 98, 105, 109, 115, 117, 97, 37, 65, 42, 43, 68, 75, 113, 119, 115, 125, 100, 126, 49, 100, 114, 119, 124, 26, 2, 13, 7, 26, 79, 55,
            92, 86, 62, 34, 0, 2, 71, 22, 0, 25, 18, 8, 16, 27, 17, 8, 93, 6, 10, 0, 20, 86, 44, 69, 64, 23, 5, 39, 105, 35, 42, 63, 62, 35, 36, 37, 50, 102,
            28, 117, 115, 7, 18, 54, 47, 63, 51, 53, 57, 114, 62, 53, 34, 37, 54, 51, 48, 138, 240, 153, 158, 243, 251, 201, 213, 214, 131, 212, 206, 201,
            135, 200, 196, 200, 220, 221, 153, 229, 142, 132, 224, 251, 221, 198, 208, 218, 222, 208, 149, 249, 238, 251, 250, 231, 224, 226, 173, 217, 178,
            185, 220, 210, 254, 244, 224, 186, 245, 247, 237, 190, 236, 233, 237, 226, 252, 226, 229, 243, 243, 180, 206, 216, 219, 181, 168, 206, 157, 137,
            142, 139, 147, 137, 132, 136, 147, 196, 146, 155, 136, 216, 138, 142, 154, 159, 148, 148, 154, 149, 149, 214, 150, 153, 151, 163, 172, 189, 166,
            187, 188, 160, 180, 226, 152, 242, 240, 155, 138, 161, 182, 169, 186, 191, 188, 254, 182, 178, 253, 167, 160, 181, 241, 141, 229, 230, 136, 100,
            78, 92, 94, 65, 93, 71, 13, 68, 66, 73, 77, 83, 85, 65, 5, 97, 9, 11, 100, 119, 81, 74, 92, 94, 90, 84, 17, 83, 83, 93, 65, 42, 109, 97, 108, 98,
            107, 127, 45, 89, 49, 52, 92, 79, 105, 114, 100, 118, 114, 124, 57, 108, 122, 127, 116, 98, 122, 117, 127, 98, 100, 52, 78, 88, 94, 53, 39, 1,
            27, 76, 30, 23, 19, 16, 14, 20, 19, 1, 1, 90, 32, 74, 79, 35, 50, 61, 45, 59, 32, 21, 31, 18, 58, 21, 28, 38, 107, 46, 40, 39, 35, 41, 41, 99,
            99, 13, 0, 22, 14, 23, 32, 52, 63, 21, 56, 55, 51, 17, 28, 2, 26, 112, 52, 36, 37, 59, 39, 138, 240, 245, 137, 195, 214, 207, 204, 198, 215, 207,
            206, 202, 212, 215, 202, 214, 210, 220, 206, 223, 203, 223, 213, 215, 193, 194, 222, 196, 196, 209, 199, 227, 234, 228, 250, 251, 237, 230, 232,
            225, 247, 160, 245, 227, 255, 240, 231, 245, 255, 225, 185, 234, 250, 228, 233, 254, 250, 243, 244, 248, 244, 241, 220, 132, 141, 135, 133, 135,
            140, 137, 131, 129, 134, 169, 143, 128, 136, 196, 136, 143, 136, 140, 217, 156, 154, 220, 142, 151, 129, 153, 144, 154, 158, 142, 144, 174, 233,
            181, 235, 226, 237, 160, 164, 161, 166, 174, 178, 163, 152, 173, 161, 248, 225, 250, 164, 252, 162, 240, 255, 169, 168, 18, 118, 186, 190, 183, 176,
            68, 72, 77, 96, 74, 15, 65, 88, 81, 87, 0, 67, 67, 7, 81, 85, 74, 94, 74, 25, 74, 87, 93, 83, 18, 73, 85, 67, 89, 76, 22, 92, 110, 41, 50, 43, 44,
            35, 46, 121, 123, 115, 101, 35, 60, 37, 96, 96, 118, 126, 108, 124, 60, 98, 127, 114, 124, 103, 117, 127, 98, 58, 70, 112, 27, 30, 13, 26, 26, 63,
            30, 8, 15, 10, 21, 12, 50, 8, 11, 9, 9, 19, 12, 13, 14, 12, 70, 82, 93, 31, 25, 18, 19, 25, 7, 28, 36, 44, 102, 63, 39, 60, 37, 44, 54, 42, 54,
            111, 37, 40, 41, 106, 59, 43, 49, 118, 51, 38, 63, 60, 54, 32, 53, 35, 32, 62, 55, 48, 217, 132, 196, 192, 205, 202, 194, 222, 199, 203, 212, 213,
            214, 212, 158, 138, 149, 218, 200, 208, 144, 210, 197, 222, 211, 215, 221, 208, 196, 220, 209, 193, 164, 232, 231, 228, 161, 238, 252, 228, 173, 215,
            239, 234, 227, 233, 247, 170, 255, 245, 249, 251, 242, 250, 248, 217, 215, 223, 213, 197, 211, 184, 187, 241, 131, 152, 137, 139, 130, 138, 136}

        ' Walks every index once and rewrites it in place. Xor with the same key undoes itself, so
        ' a second pass would restore the stored form. The transform must happen exactly once,
        ' which running it only from the shared constructor provides.
        For i As Integer = 0 To EncodedData.Length - 1
            ' The key for each byte is its index Xor 170, and only the low 8 bits matter, so it
            ' repeats every 256 positions: i = 1 and i = 257 both act as 171. i is an Integer, so
            ' for i of 256 or more the Xor sets bits above 7. At i = 300, for example, bit 8 (256)
            ' ends up set, and And &HFF clears it so CByte never overflows. The parentheses are
            ' needed because VB binds And tighter than Xor. Without them, only 170 would be
            ' masked, and values over 255 would reach CByte.
            EncodedData(i) = CByte((EncodedData(i) Xor i Xor 170) And &HFF)
        Next
    End Sub
End Class
End Namespace

Namespace Factories
    ''' <summary>
    ''' Makes the debugger show the fixed text given here for values of the delegate below, instead
    ''' of its default display. ValueFactory(Of T0) is a function type that takes no arguments and
    ''' returns a single T0.
    ''' </summary>
    <System.Diagnostics.DebuggerDisplay("<generated method>", Type:="<generated method>")>
    Friend Delegate Function ValueFactory(Of T0)() As T0
End Namespace
