' The string table of Registrations: the program reads its texts (paths, keys, addresses,
' messages) through LoadStringN by number. In the shipped program the table was held encoded;
' its data is not part of these sources, so the table holds no entries and every number reads
' as an empty string.
Namespace App.Resources

    ''' <summary>
    ''' StringTable holds one text array and a parameterless accessor per text number. As a Friend
    ''' module its members are shared, need no instance and are visible only inside this assembly.
    ''' Callers choose a text by calling the accessor whose name carries its number, so the method
    ''' name is the only link between a call site and an array position.
    ''' </summary>
    Friend Module StringTable

        ''' <summary>
        ''' An element's position in the array is its text number: element k is what Load(k) and
        ''' LoadStringk return. ReadOnly fixes the array reference once it is initialised, but not
        ''' the elements inside it. Because numbering is positional, LoadString514 needs an array of
        ''' at least 515 elements, with every lower position occupied. Inserting or removing an
        ''' element shifts the number of every element after it, so each accessor past that point
        ''' would then read its neighbour's text.
        ''' </summary>
        Private ReadOnly Table As String() = {}

        ''' <summary>
        ''' Load is the single lookup behind every accessor. It returns element Index when Index is
        ''' below the array length, and String.Empty otherwise, so a number past the end gives an
        ''' empty text instead of an exception. For example, with a ten-element array, Load(9)
        ''' passes 9 &lt; 10 and returns the tenth element, while Load(10) fails 10 &lt; 10 and
        ''' returns String.Empty. It is Private, so only the accessors in this module can reach it.
        ''' </summary>
        Private Function Load(ByVal Index As Integer) As String
            ' Only the upper bound is tested, so Index must be non-negative. A negative value
            ' passes the comparison, and indexing the array with it throws
            ' IndexOutOfRangeException. Each accessor below passes a fixed literal of zero or
            ' more, so every call made through them keeps this precondition.
            If Index < Table.Length Then Return Table(Index)
            ' An out-of-range number returns String.Empty rather than Nothing, so callers can
            ' concatenate the result or read its Length without a null check. The same empty
            ' result means a caller cannot tell a number beyond the array apart from an element
            ' that is itself an empty string.
            Return String.Empty
        End Function

        ''' <summary>
        ''' Each accessor hard-codes its index and takes no argument, so the number a caller reads
        ''' is fixed by the method it names. LoadString0 reads element 0, the first in the array.
        ''' The digits in a method's name and the literal passed to Load must agree; if a copied
        ''' accessor changes only one of them, its callers silently get another number's text.
        ''' </summary>
        Friend Function LoadString0() As String
            Return Load(0)
        End Function
        ''' <summary>
        ''' From LoadString0 to LoadString147 the accessors run without a gap, one for each
        ''' consecutive index. An array that fills elements 0 through 147 therefore gives every one
        ''' of them its own entry.
        ''' </summary>
        Friend Function LoadString1() As String
            Return Load(1)
        End Function
        Friend Function LoadString2() As String
            Return Load(2)
        End Function
        Friend Function LoadString3() As String
            Return Load(3)
        End Function
        Friend Function LoadString4() As String
            Return Load(4)
        End Function
        Friend Function LoadString5() As String
            Return Load(5)
        End Function
        Friend Function LoadString6() As String
            Return Load(6)
        End Function
        Friend Function LoadString7() As String
            Return Load(7)
        End Function
        Friend Function LoadString8() As String
            Return Load(8)
        End Function
        Friend Function LoadString9() As String
            Return Load(9)
        End Function
        Friend Function LoadString10() As String
            Return Load(10)
        End Function
        Friend Function LoadString11() As String
            Return Load(11)
        End Function
        Friend Function LoadString12() As String
            Return Load(12)
        End Function
        Friend Function LoadString13() As String
            Return Load(13)
        End Function
        Friend Function LoadString14() As String
            Return Load(14)
        End Function
        Friend Function LoadString15() As String
            Return Load(15)
        End Function
        Friend Function LoadString16() As String
            Return Load(16)
        End Function
        Friend Function LoadString17() As String
            Return Load(17)
        End Function
        Friend Function LoadString18() As String
            Return Load(18)
        End Function
        Friend Function LoadString19() As String
            Return Load(19)
        End Function
        Friend Function LoadString20() As String
            Return Load(20)
        End Function
        Friend Function LoadString21() As String
            Return Load(21)
        End Function
        Friend Function LoadString22() As String
            Return Load(22)
        End Function
        Friend Function LoadString23() As String
            Return Load(23)
        End Function
        Friend Function LoadString24() As String
            Return Load(24)
        End Function
        Friend Function LoadString25() As String
            Return Load(25)
        End Function
        Friend Function LoadString26() As String
            Return Load(26)
        End Function
        Friend Function LoadString27() As String
            Return Load(27)
        End Function
        Friend Function LoadString28() As String
            Return Load(28)
        End Function
        Friend Function LoadString29() As String
            Return Load(29)
        End Function
        Friend Function LoadString30() As String
            Return Load(30)
        End Function
        Friend Function LoadString31() As String
            Return Load(31)
        End Function
        Friend Function LoadString32() As String
            Return Load(32)
        End Function
        Friend Function LoadString33() As String
            Return Load(33)
        End Function
        Friend Function LoadString34() As String
            Return Load(34)
        End Function
        Friend Function LoadString35() As String
            Return Load(35)
        End Function
        Friend Function LoadString36() As String
            Return Load(36)
        End Function
        Friend Function LoadString37() As String
            Return Load(37)
        End Function
        Friend Function LoadString38() As String
            Return Load(38)
        End Function
        Friend Function LoadString39() As String
            Return Load(39)
        End Function
        Friend Function LoadString40() As String
            Return Load(40)
        End Function
        Friend Function LoadString41() As String
            Return Load(41)
        End Function
        Friend Function LoadString42() As String
            Return Load(42)
        End Function
        Friend Function LoadString43() As String
            Return Load(43)
        End Function
        Friend Function LoadString44() As String
            Return Load(44)
        End Function
        Friend Function LoadString45() As String
            Return Load(45)
        End Function
        Friend Function LoadString46() As String
            Return Load(46)
        End Function
        Friend Function LoadString47() As String
            Return Load(47)
        End Function
        Friend Function LoadString48() As String
            Return Load(48)
        End Function
        Friend Function LoadString49() As String
            Return Load(49)
        End Function
        Friend Function LoadString50() As String
            Return Load(50)
        End Function
        Friend Function LoadString51() As String
            Return Load(51)
        End Function
        Friend Function LoadString52() As String
            Return Load(52)
        End Function
        Friend Function LoadString53() As String
            Return Load(53)
        End Function
        Friend Function LoadString54() As String
            Return Load(54)
        End Function
        Friend Function LoadString55() As String
            Return Load(55)
        End Function
        Friend Function LoadString56() As String
            Return Load(56)
        End Function
        Friend Function LoadString57() As String
            Return Load(57)
        End Function
        Friend Function LoadString58() As String
            Return Load(58)
        End Function
        Friend Function LoadString59() As String
            Return Load(59)
        End Function
        Friend Function LoadString60() As String
            Return Load(60)
        End Function
        Friend Function LoadString61() As String
            Return Load(61)
        End Function
        Friend Function LoadString62() As String
            Return Load(62)
        End Function
        Friend Function LoadString63() As String
            Return Load(63)
        End Function
        Friend Function LoadString64() As String
            Return Load(64)
        End Function
        Friend Function LoadString65() As String
            Return Load(65)
        End Function
        Friend Function LoadString66() As String
            Return Load(66)
        End Function
        Friend Function LoadString67() As String
            Return Load(67)
        End Function
        Friend Function LoadString68() As String
            Return Load(68)
        End Function
        Friend Function LoadString69() As String
            Return Load(69)
        End Function
        Friend Function LoadString70() As String
            Return Load(70)
        End Function
        Friend Function LoadString71() As String
            Return Load(71)
        End Function
        Friend Function LoadString72() As String
            Return Load(72)
        End Function
        Friend Function LoadString73() As String
            Return Load(73)
        End Function
        Friend Function LoadString74() As String
            Return Load(74)
        End Function
        Friend Function LoadString75() As String
            Return Load(75)
        End Function
        Friend Function LoadString76() As String
            Return Load(76)
        End Function
        Friend Function LoadString77() As String
            Return Load(77)
        End Function
        Friend Function LoadString78() As String
            Return Load(78)
        End Function
        Friend Function LoadString79() As String
            Return Load(79)
        End Function
        Friend Function LoadString80() As String
            Return Load(80)
        End Function
        Friend Function LoadString81() As String
            Return Load(81)
        End Function
        Friend Function LoadString82() As String
            Return Load(82)
        End Function
        Friend Function LoadString83() As String
            Return Load(83)
        End Function
        Friend Function LoadString84() As String
            Return Load(84)
        End Function
        Friend Function LoadString85() As String
            Return Load(85)
        End Function
        Friend Function LoadString86() As String
            Return Load(86)
        End Function
        Friend Function LoadString87() As String
            Return Load(87)
        End Function
        Friend Function LoadString88() As String
            Return Load(88)
        End Function
        Friend Function LoadString89() As String
            Return Load(89)
        End Function
        Friend Function LoadString90() As String
            Return Load(90)
        End Function
        Friend Function LoadString91() As String
            Return Load(91)
        End Function
        Friend Function LoadString92() As String
            Return Load(92)
        End Function
        Friend Function LoadString93() As String
            Return Load(93)
        End Function
        Friend Function LoadString94() As String
            Return Load(94)
        End Function
        Friend Function LoadString95() As String
            Return Load(95)
        End Function
        Friend Function LoadString96() As String
            Return Load(96)
        End Function
        Friend Function LoadString97() As String
            Return Load(97)
        End Function
        Friend Function LoadString98() As String
            Return Load(98)
        End Function
        Friend Function LoadString99() As String
            Return Load(99)
        End Function
        ''' <summary>
        ''' The length test makes the required size one more than the highest number wanted. With
        ''' exactly 100 elements, LoadString100 evaluates 100 &lt; 100 as false and returns
        ''' String.Empty. The array needs 101 elements before this accessor returns element 100.
        ''' </summary>
        Friend Function LoadString100() As String
            Return Load(100)
        End Function
        Friend Function LoadString101() As String
            Return Load(101)
        End Function
        Friend Function LoadString102() As String
            Return Load(102)
        End Function
        Friend Function LoadString103() As String
            Return Load(103)
        End Function
        Friend Function LoadString104() As String
            Return Load(104)
        End Function
        Friend Function LoadString105() As String
            Return Load(105)
        End Function
        Friend Function LoadString106() As String
            Return Load(106)
        End Function
        Friend Function LoadString107() As String
            Return Load(107)
        End Function
        Friend Function LoadString108() As String
            Return Load(108)
        End Function
        Friend Function LoadString109() As String
            Return Load(109)
        End Function
        Friend Function LoadString110() As String
            Return Load(110)
        End Function
        Friend Function LoadString111() As String
            Return Load(111)
        End Function
        Friend Function LoadString112() As String
            Return Load(112)
        End Function
        Friend Function LoadString113() As String
            Return Load(113)
        End Function
        Friend Function LoadString114() As String
            Return Load(114)
        End Function
        Friend Function LoadString115() As String
            Return Load(115)
        End Function
        Friend Function LoadString116() As String
            Return Load(116)
        End Function
        Friend Function LoadString117() As String
            Return Load(117)
        End Function
        Friend Function LoadString118() As String
            Return Load(118)
        End Function
        Friend Function LoadString119() As String
            Return Load(119)
        End Function
        Friend Function LoadString120() As String
            Return Load(120)
        End Function
        Friend Function LoadString121() As String
            Return Load(121)
        End Function
        Friend Function LoadString122() As String
            Return Load(122)
        End Function
        Friend Function LoadString123() As String
            Return Load(123)
        End Function
        Friend Function LoadString124() As String
            Return Load(124)
        End Function
        Friend Function LoadString125() As String
            Return Load(125)
        End Function
        Friend Function LoadString126() As String
            Return Load(126)
        End Function
        Friend Function LoadString127() As String
            Return Load(127)
        End Function
        Friend Function LoadString128() As String
            Return Load(128)
        End Function
        Friend Function LoadString129() As String
            Return Load(129)
        End Function
        Friend Function LoadString130() As String
            Return Load(130)
        End Function
        Friend Function LoadString131() As String
            Return Load(131)
        End Function
        Friend Function LoadString132() As String
            Return Load(132)
        End Function
        Friend Function LoadString133() As String
            Return Load(133)
        End Function
        Friend Function LoadString134() As String
            Return Load(134)
        End Function
        Friend Function LoadString135() As String
            Return Load(135)
        End Function
        Friend Function LoadString136() As String
            Return Load(136)
        End Function
        Friend Function LoadString137() As String
            Return Load(137)
        End Function
        Friend Function LoadString138() As String
            Return Load(138)
        End Function
        Friend Function LoadString139() As String
            Return Load(139)
        End Function
        Friend Function LoadString140() As String
            Return Load(140)
        End Function
        Friend Function LoadString141() As String
            Return Load(141)
        End Function
        Friend Function LoadString142() As String
            Return Load(142)
        End Function
        Friend Function LoadString143() As String
            Return Load(143)
        End Function
        Friend Function LoadString144() As String
            Return Load(144)
        End Function
        Friend Function LoadString145() As String
            Return Load(145)
        End Function
        Friend Function LoadString146() As String
            Return Load(146)
        End Function
        Friend Function LoadString147() As String
            Return Load(147)
        End Function
        ''' <summary>
        ''' The sequence steps from 147 straight to 149, and no accessor here passes 148. Element
        ''' 148 can be read only through Load inside the module. It still holds its place in the
        ''' array, so some entry must sit at position 148 for LoadString149 and every later accessor
        ''' to line up with their own texts.
        ''' </summary>
        Friend Function LoadString149() As String
            Return Load(149)
        End Function
        Friend Function LoadString150() As String
            Return Load(150)
        End Function
        Friend Function LoadString151() As String
            Return Load(151)
        End Function
        Friend Function LoadString152() As String
            Return Load(152)
        End Function
        ''' <summary>
        ''' LoadString152 is followed directly by LoadString155, so no accessor here passes 153 or
        ''' 154. Those two positions still count toward the numbering of every later element, so
        ''' LoadString155 needs at least 156 elements to return anything other than String.Empty.
        ''' </summary>
        Friend Function LoadString155() As String
            Return Load(155)
        End Function
        Friend Function LoadString156() As String
            Return Load(156)
        End Function
        Friend Function LoadString157() As String
            Return Load(157)
        End Function
        Friend Function LoadString158() As String
            Return Load(158)
        End Function
        Friend Function LoadString159() As String
            Return Load(159)
        End Function
        ''' <summary>
        ''' Index 160 is skipped before this accessor, and 162 is skipped after it. As with the
        ''' other jumps, the skipped positions keep their places in the array, and LoadString161
        ''' still reads element 161, not the 161st non-skipped entry.
        ''' </summary>
        Friend Function LoadString161() As String
            Return Load(161)
        End Function
        Friend Function LoadString163() As String
            Return Load(163)
        End Function
        Friend Function LoadString164() As String
            Return Load(164)
        End Function
        Friend Function LoadString165() As String
            Return Load(165)
        End Function
        Friend Function LoadString166() As String
            Return Load(166)
        End Function
        Friend Function LoadString167() As String
            Return Load(167)
        End Function
        Friend Function LoadString168() As String
            Return Load(168)
        End Function
        Friend Function LoadString169() As String
            Return Load(169)
        End Function
        ''' <summary>
        ''' After 169 the numbers jump to 189, so positions 170 through 188 have no accessor. That
        ''' is the widest gap in this module. LoadString189 reads element 189 and needs at least 190
        ''' elements. Nineteen positions in between must be filled with something even though
        ''' nothing here reads them.
        ''' </summary>
        Friend Function LoadString189() As String
            Return Load(189)
        End Function
        ''' <summary>
        ''' LoadString189, LoadString193 and LoadString196 each stand alone, separated from their
        ''' neighbours by positions no accessor passes. Each still reads the element whose position
        ''' matches its own digits.
        ''' </summary>
        Friend Function LoadString193() As String
            Return Load(193)
        End Function
        Friend Function LoadString196() As String
            Return Load(196)
        End Function
        ''' <summary>
        ''' LoadString210 stands alone, and 211 is skipped after it. From LoadString212 to
        ''' LoadString226 the accessors run unbroken, one per index.
        ''' </summary>
        Friend Function LoadString210() As String
            Return Load(210)
        End Function
        Friend Function LoadString212() As String
            Return Load(212)
        End Function
        Friend Function LoadString213() As String
            Return Load(213)
        End Function
        Friend Function LoadString214() As String
            Return Load(214)
        End Function
        Friend Function LoadString215() As String
            Return Load(215)
        End Function
        Friend Function LoadString216() As String
            Return Load(216)
        End Function
        Friend Function LoadString217() As String
            Return Load(217)
        End Function
        Friend Function LoadString218() As String
            Return Load(218)
        End Function
        Friend Function LoadString219() As String
            Return Load(219)
        End Function
        Friend Function LoadString220() As String
            Return Load(220)
        End Function
        Friend Function LoadString221() As String
            Return Load(221)
        End Function
        Friend Function LoadString222() As String
            Return Load(222)
        End Function
        Friend Function LoadString223() As String
            Return Load(223)
        End Function
        Friend Function LoadString224() As String
            Return Load(224)
        End Function
        Friend Function LoadString225() As String
            Return Load(225)
        End Function
        Friend Function LoadString226() As String
            Return Load(226)
        End Function
        ''' <summary>
        ''' After 226 the numbers jump to 242, a single accessor with no neighbours. Positions 227
        ''' through 241 and 243 through 249 have no accessor here, but they still count toward the
        ''' position of 242 and of everything after it.
        ''' </summary>
        Friend Function LoadString242() As String
            Return Load(242)
        End Function
        ''' <summary>
        ''' LoadString250 to LoadString254 form a short unbroken run. After it the numbers jump to
        ''' 267, skipping 255 through 266.
        ''' </summary>
        Friend Function LoadString250() As String
            Return Load(250)
        End Function
        Friend Function LoadString251() As String
            Return Load(251)
        End Function
        Friend Function LoadString252() As String
            Return Load(252)
        End Function
        Friend Function LoadString253() As String
            Return Load(253)
        End Function
        Friend Function LoadString254() As String
            Return Load(254)
        End Function
        ''' <summary>
        ''' From LoadString267 to LoadString397 the accessors run without a gap, 131 in all. Each
        ''' one passes the literal matching its name and nothing else.
        ''' </summary>
        Friend Function LoadString267() As String
            Return Load(267)
        End Function
        Friend Function LoadString268() As String
            Return Load(268)
        End Function
        Friend Function LoadString269() As String
            Return Load(269)
        End Function
        Friend Function LoadString270() As String
            Return Load(270)
        End Function
        Friend Function LoadString271() As String
            Return Load(271)
        End Function
        Friend Function LoadString272() As String
            Return Load(272)
        End Function
        Friend Function LoadString273() As String
            Return Load(273)
        End Function
        Friend Function LoadString274() As String
            Return Load(274)
        End Function
        Friend Function LoadString275() As String
            Return Load(275)
        End Function
        Friend Function LoadString276() As String
            Return Load(276)
        End Function
        Friend Function LoadString277() As String
            Return Load(277)
        End Function
        Friend Function LoadString278() As String
            Return Load(278)
        End Function
        Friend Function LoadString279() As String
            Return Load(279)
        End Function
        Friend Function LoadString280() As String
            Return Load(280)
        End Function
        Friend Function LoadString281() As String
            Return Load(281)
        End Function
        Friend Function LoadString282() As String
            Return Load(282)
        End Function
        Friend Function LoadString283() As String
            Return Load(283)
        End Function
        Friend Function LoadString284() As String
            Return Load(284)
        End Function
        Friend Function LoadString285() As String
            Return Load(285)
        End Function
        Friend Function LoadString286() As String
            Return Load(286)
        End Function
        Friend Function LoadString287() As String
            Return Load(287)
        End Function
        Friend Function LoadString288() As String
            Return Load(288)
        End Function
        Friend Function LoadString289() As String
            Return Load(289)
        End Function
        Friend Function LoadString290() As String
            Return Load(290)
        End Function
        Friend Function LoadString291() As String
            Return Load(291)
        End Function
        Friend Function LoadString292() As String
            Return Load(292)
        End Function
        Friend Function LoadString293() As String
            Return Load(293)
        End Function
        Friend Function LoadString294() As String
            Return Load(294)
        End Function
        Friend Function LoadString295() As String
            Return Load(295)
        End Function
        Friend Function LoadString296() As String
            Return Load(296)
        End Function
        Friend Function LoadString297() As String
            Return Load(297)
        End Function
        Friend Function LoadString298() As String
            Return Load(298)
        End Function
        Friend Function LoadString299() As String
            Return Load(299)
        End Function
        Friend Function LoadString300() As String
            Return Load(300)
        End Function
        Friend Function LoadString301() As String
            Return Load(301)
        End Function
        Friend Function LoadString302() As String
            Return Load(302)
        End Function
        Friend Function LoadString303() As String
            Return Load(303)
        End Function
        Friend Function LoadString304() As String
            Return Load(304)
        End Function
        Friend Function LoadString305() As String
            Return Load(305)
        End Function
        Friend Function LoadString306() As String
            Return Load(306)
        End Function
        Friend Function LoadString307() As String
            Return Load(307)
        End Function
        Friend Function LoadString308() As String
            Return Load(308)
        End Function
        Friend Function LoadString309() As String
            Return Load(309)
        End Function
        Friend Function LoadString310() As String
            Return Load(310)
        End Function
        Friend Function LoadString311() As String
            Return Load(311)
        End Function
        Friend Function LoadString312() As String
            Return Load(312)
        End Function
        Friend Function LoadString313() As String
            Return Load(313)
        End Function
        Friend Function LoadString314() As String
            Return Load(314)
        End Function
        Friend Function LoadString315() As String
            Return Load(315)
        End Function
        Friend Function LoadString316() As String
            Return Load(316)
        End Function
        ''' <summary>
        ''' Every accessor in this run, like those before it, differs from the others only in its
        ''' literal. None caches, trims or formats the text, so each call returns exactly what Load
        ''' finds at that position, or String.Empty beyond the end.
        ''' </summary>
        Friend Function LoadString317() As String
            Return Load(317)
        End Function
        Friend Function LoadString318() As String
            Return Load(318)
        End Function
        Friend Function LoadString319() As String
            Return Load(319)
        End Function
        Friend Function LoadString320() As String
            Return Load(320)
        End Function
        Friend Function LoadString321() As String
            Return Load(321)
        End Function
        Friend Function LoadString322() As String
            Return Load(322)
        End Function
        Friend Function LoadString323() As String
            Return Load(323)
        End Function
        Friend Function LoadString324() As String
            Return Load(324)
        End Function
        Friend Function LoadString325() As String
            Return Load(325)
        End Function
        Friend Function LoadString326() As String
            Return Load(326)
        End Function
        Friend Function LoadString327() As String
            Return Load(327)
        End Function
        Friend Function LoadString328() As String
            Return Load(328)
        End Function
        Friend Function LoadString329() As String
            Return Load(329)
        End Function
        Friend Function LoadString330() As String
            Return Load(330)
        End Function
        Friend Function LoadString331() As String
            Return Load(331)
        End Function
        Friend Function LoadString332() As String
            Return Load(332)
        End Function
        Friend Function LoadString333() As String
            Return Load(333)
        End Function
        Friend Function LoadString334() As String
            Return Load(334)
        End Function
        Friend Function LoadString335() As String
            Return Load(335)
        End Function
        Friend Function LoadString336() As String
            Return Load(336)
        End Function
        Friend Function LoadString337() As String
            Return Load(337)
        End Function
        Friend Function LoadString338() As String
            Return Load(338)
        End Function
        Friend Function LoadString339() As String
            Return Load(339)
        End Function
        Friend Function LoadString340() As String
            Return Load(340)
        End Function
        Friend Function LoadString341() As String
            Return Load(341)
        End Function
        Friend Function LoadString342() As String
            Return Load(342)
        End Function
        Friend Function LoadString343() As String
            Return Load(343)
        End Function
        Friend Function LoadString344() As String
            Return Load(344)
        End Function
        Friend Function LoadString345() As String
            Return Load(345)
        End Function
        Friend Function LoadString346() As String
            Return Load(346)
        End Function
        Friend Function LoadString347() As String
            Return Load(347)
        End Function
        Friend Function LoadString348() As String
            Return Load(348)
        End Function
        Friend Function LoadString349() As String
            Return Load(349)
        End Function
        Friend Function LoadString350() As String
            Return Load(350)
        End Function
        Friend Function LoadString351() As String
            Return Load(351)
        End Function
        Friend Function LoadString352() As String
            Return Load(352)
        End Function
        Friend Function LoadString353() As String
            Return Load(353)
        End Function
        Friend Function LoadString354() As String
            Return Load(354)
        End Function
        Friend Function LoadString355() As String
            Return Load(355)
        End Function
        Friend Function LoadString356() As String
            Return Load(356)
        End Function
        Friend Function LoadString357() As String
            Return Load(357)
        End Function
        Friend Function LoadString358() As String
            Return Load(358)
        End Function
        Friend Function LoadString359() As String
            Return Load(359)
        End Function
        Friend Function LoadString360() As String
            Return Load(360)
        End Function
        Friend Function LoadString361() As String
            Return Load(361)
        End Function
        Friend Function LoadString362() As String
            Return Load(362)
        End Function
        Friend Function LoadString363() As String
            Return Load(363)
        End Function
        Friend Function LoadString364() As String
            Return Load(364)
        End Function
        Friend Function LoadString365() As String
            Return Load(365)
        End Function
        Friend Function LoadString366() As String
            Return Load(366)
        End Function
        Friend Function LoadString367() As String
            Return Load(367)
        End Function
        Friend Function LoadString368() As String
            Return Load(368)
        End Function
        Friend Function LoadString369() As String
            Return Load(369)
        End Function
        Friend Function LoadString370() As String
            Return Load(370)
        End Function
        Friend Function LoadString371() As String
            Return Load(371)
        End Function
        Friend Function LoadString372() As String
            Return Load(372)
        End Function
        Friend Function LoadString373() As String
            Return Load(373)
        End Function
        Friend Function LoadString374() As String
            Return Load(374)
        End Function
        Friend Function LoadString375() As String
            Return Load(375)
        End Function
        Friend Function LoadString376() As String
            Return Load(376)
        End Function
        Friend Function LoadString377() As String
            Return Load(377)
        End Function
        Friend Function LoadString378() As String
            Return Load(378)
        End Function
        Friend Function LoadString379() As String
            Return Load(379)
        End Function
        Friend Function LoadString380() As String
            Return Load(380)
        End Function
        Friend Function LoadString381() As String
            Return Load(381)
        End Function
        Friend Function LoadString382() As String
            Return Load(382)
        End Function
        Friend Function LoadString383() As String
            Return Load(383)
        End Function
        Friend Function LoadString384() As String
            Return Load(384)
        End Function
        Friend Function LoadString385() As String
            Return Load(385)
        End Function
        Friend Function LoadString386() As String
            Return Load(386)
        End Function
        Friend Function LoadString387() As String
            Return Load(387)
        End Function
        Friend Function LoadString388() As String
            Return Load(388)
        End Function
        Friend Function LoadString389() As String
            Return Load(389)
        End Function
        Friend Function LoadString390() As String
            Return Load(390)
        End Function
        Friend Function LoadString391() As String
            Return Load(391)
        End Function
        Friend Function LoadString392() As String
            Return Load(392)
        End Function
        Friend Function LoadString393() As String
            Return Load(393)
        End Function
        Friend Function LoadString394() As String
            Return Load(394)
        End Function
        Friend Function LoadString395() As String
            Return Load(395)
        End Function
        Friend Function LoadString396() As String
            Return Load(396)
        End Function
        Friend Function LoadString397() As String
            Return Load(397)
        End Function
        ''' <summary>
        ''' After 397 the numbers jump to 400, and 398 and 399 have no accessor. LoadString400 and
        ''' the three accessors after it, for 405, 409 and 422, each stand apart from their
        ''' neighbours.
        ''' </summary>
        Friend Function LoadString400() As String
            Return Load(400)
        End Function
        ''' <summary>
        ''' LoadString405 sits alone between 400 and 409, with no accessor for 401 through 404 or
        ''' for 406 through 408.
        ''' </summary>
        Friend Function LoadString405() As String
            Return Load(405)
        End Function
        ''' <summary>
        ''' LoadString409 is followed only by 422, so positions 410 through 421 have no accessor
        ''' here, though they still set where 422 and every later number fall.
        ''' </summary>
        Friend Function LoadString409() As String
            Return Load(409)
        End Function
        Friend Function LoadString422() As String
            Return Load(422)
        End Function
        ''' <summary>
        ''' From LoadString425 to LoadString514 the accessors run without a gap, 90 in all. Indices
        ''' 423 and 424, just before this run, have no accessor.
        ''' </summary>
        Friend Function LoadString425() As String
            Return Load(425)
        End Function
        Friend Function LoadString426() As String
            Return Load(426)
        End Function
        Friend Function LoadString427() As String
            Return Load(427)
        End Function
        Friend Function LoadString428() As String
            Return Load(428)
        End Function
        Friend Function LoadString429() As String
            Return Load(429)
        End Function
        Friend Function LoadString430() As String
            Return Load(430)
        End Function
        Friend Function LoadString431() As String
            Return Load(431)
        End Function
        Friend Function LoadString432() As String
            Return Load(432)
        End Function
        Friend Function LoadString433() As String
            Return Load(433)
        End Function
        Friend Function LoadString434() As String
            Return Load(434)
        End Function
        Friend Function LoadString435() As String
            Return Load(435)
        End Function
        Friend Function LoadString436() As String
            Return Load(436)
        End Function
        Friend Function LoadString437() As String
            Return Load(437)
        End Function
        Friend Function LoadString438() As String
            Return Load(438)
        End Function
        Friend Function LoadString439() As String
            Return Load(439)
        End Function
        Friend Function LoadString440() As String
            Return Load(440)
        End Function
        Friend Function LoadString441() As String
            Return Load(441)
        End Function
        Friend Function LoadString442() As String
            Return Load(442)
        End Function
        Friend Function LoadString443() As String
            Return Load(443)
        End Function
        Friend Function LoadString444() As String
            Return Load(444)
        End Function
        Friend Function LoadString445() As String
            Return Load(445)
        End Function
        Friend Function LoadString446() As String
            Return Load(446)
        End Function
        Friend Function LoadString447() As String
            Return Load(447)
        End Function
        Friend Function LoadString448() As String
            Return Load(448)
        End Function
        Friend Function LoadString449() As String
            Return Load(449)
        End Function
        Friend Function LoadString450() As String
            Return Load(450)
        End Function
        Friend Function LoadString451() As String
            Return Load(451)
        End Function
        Friend Function LoadString452() As String
            Return Load(452)
        End Function
        Friend Function LoadString453() As String
            Return Load(453)
        End Function
        Friend Function LoadString454() As String
            Return Load(454)
        End Function
        Friend Function LoadString455() As String
            Return Load(455)
        End Function
        Friend Function LoadString456() As String
            Return Load(456)
        End Function
        Friend Function LoadString457() As String
            Return Load(457)
        End Function
        Friend Function LoadString458() As String
            Return Load(458)
        End Function
        Friend Function LoadString459() As String
            Return Load(459)
        End Function
        Friend Function LoadString460() As String
            Return Load(460)
        End Function
        Friend Function LoadString461() As String
            Return Load(461)
        End Function
        Friend Function LoadString462() As String
            Return Load(462)
        End Function
        Friend Function LoadString463() As String
            Return Load(463)
        End Function
        Friend Function LoadString464() As String
            Return Load(464)
        End Function
        Friend Function LoadString465() As String
            Return Load(465)
        End Function
        Friend Function LoadString466() As String
            Return Load(466)
        End Function
        Friend Function LoadString467() As String
            Return Load(467)
        End Function
        Friend Function LoadString468() As String
            Return Load(468)
        End Function
        Friend Function LoadString469() As String
            Return Load(469)
        End Function
        Friend Function LoadString470() As String
            Return Load(470)
        End Function
        Friend Function LoadString471() As String
            Return Load(471)
        End Function
        Friend Function LoadString472() As String
            Return Load(472)
        End Function
        Friend Function LoadString473() As String
            Return Load(473)
        End Function
        Friend Function LoadString474() As String
            Return Load(474)
        End Function
        Friend Function LoadString475() As String
            Return Load(475)
        End Function
        Friend Function LoadString476() As String
            Return Load(476)
        End Function
        Friend Function LoadString477() As String
            Return Load(477)
        End Function
        Friend Function LoadString478() As String
            Return Load(478)
        End Function
        Friend Function LoadString479() As String
            Return Load(479)
        End Function
        Friend Function LoadString480() As String
            Return Load(480)
        End Function
        Friend Function LoadString481() As String
            Return Load(481)
        End Function
        Friend Function LoadString482() As String
            Return Load(482)
        End Function
        Friend Function LoadString483() As String
            Return Load(483)
        End Function
        Friend Function LoadString484() As String
            Return Load(484)
        End Function
        Friend Function LoadString485() As String
            Return Load(485)
        End Function
        Friend Function LoadString486() As String
            Return Load(486)
        End Function
        Friend Function LoadString487() As String
            Return Load(487)
        End Function
        Friend Function LoadString488() As String
            Return Load(488)
        End Function
        Friend Function LoadString489() As String
            Return Load(489)
        End Function
        Friend Function LoadString490() As String
            Return Load(490)
        End Function
        Friend Function LoadString491() As String
            Return Load(491)
        End Function
        Friend Function LoadString492() As String
            Return Load(492)
        End Function
        Friend Function LoadString493() As String
            Return Load(493)
        End Function
        Friend Function LoadString494() As String
            Return Load(494)
        End Function
        Friend Function LoadString495() As String
            Return Load(495)
        End Function
        Friend Function LoadString496() As String
            Return Load(496)
        End Function
        Friend Function LoadString497() As String
            Return Load(497)
        End Function
        Friend Function LoadString498() As String
            Return Load(498)
        End Function
        Friend Function LoadString499() As String
            Return Load(499)
        End Function
        ''' <summary>
        ''' The same length rule applies this far along the array. An array of 501 elements or more
        ''' lets LoadString500 return element 500, while 500 elements or fewer make it return
        ''' String.Empty.
        ''' </summary>
        Friend Function LoadString500() As String
            Return Load(500)
        End Function
        Friend Function LoadString501() As String
            Return Load(501)
        End Function
        Friend Function LoadString502() As String
            Return Load(502)
        End Function
        Friend Function LoadString503() As String
            Return Load(503)
        End Function
        Friend Function LoadString504() As String
            Return Load(504)
        End Function
        Friend Function LoadString505() As String
            Return Load(505)
        End Function
        Friend Function LoadString506() As String
            Return Load(506)
        End Function
        Friend Function LoadString507() As String
            Return Load(507)
        End Function
        Friend Function LoadString508() As String
            Return Load(508)
        End Function
        Friend Function LoadString509() As String
            Return Load(509)
        End Function
        Friend Function LoadString510() As String
            Return Load(510)
        End Function
        Friend Function LoadString511() As String
            Return Load(511)
        End Function
        Friend Function LoadString512() As String
            Return Load(512)
        End Function
        Friend Function LoadString513() As String
            Return Load(513)
        End Function
        ''' <summary>
        ''' LoadString514 has the highest index of any accessor in the module. An array of 515
        ''' elements therefore covers every accessor here, and any element beyond position 514 could
        ''' be read only through Load inside the module.
        ''' </summary>
        Friend Function LoadString514() As String
            Return Load(514)
        End Function

    End Module

End Namespace
