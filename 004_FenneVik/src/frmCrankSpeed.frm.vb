' Partial form code that loads fixed crank-speed sample tables, builds the number set used for
' injection-timing reads, converts tick counts to speed, and handles the sample-size box with its
' analysis list. A sample run fills sSample.fInjectSpeed, copies it into y1, averages it, then
' writes the average to lblCurrentSpeed and centres the first graph's limits on it.
' MakeInjectTimingSet must call ClearSet, then AddToSet, then MakeSet, and only then
' UpdateInjectionTiming. Editing txtCyl writes sSpeed.wSampleSize, and that value sizes the rows
' InitLvwAnalysis builds. The methods share state only through form and module fields such as
' sSample, sSpeed, sMVCNumber and the b-prefixed flags.
Imports hwParameters.Constants
Imports C1.Win.C1FlexGrid

Partial Friend Class frmCrankSpeed
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads one of two fixed speed tables chosen by lIndex and publishes its average. The average
    ''' feeds the label and the graph limits, and bSpeedSample is set at the end. With an lIndex
    ''' other than 0 or 1, no table is written and the average is taken over whatever sSample
    ''' already holds.
    ''' </summary>
    Private Sub SampleTest(ByVal lIndex As Integer)

        ' Each case first calls InitSpeedExamination with exactly the number of entries it then
        ' writes, so the count and the table must be changed together.
        Select Case lIndex
            Case 0
                ' The 258 passed here matches the entries written below, indices 0 through 257.
                InitSpeedExamination(258)
                ' Case 0 values stay between about 2082.0 and 2115.9, so the average lands near
                ' 2098.
                sSample.fInjectSpeed(0) = 2095.368887
                sSample.fInjectSpeed(1) = 2097.627222
                sSample.fInjectSpeed(2) = 2099.885557
                sSample.fInjectSpeed(3) = 2108.979934
                sSample.fInjectSpeed(4) = 2106.721599
                sSample.fInjectSpeed(5) = 2106.721599
                sSample.fInjectSpeed(6) = 2102.143893
                sSample.fInjectSpeed(7) = 2106.721599
                sSample.fInjectSpeed(8) = 2108.979934
                sSample.fInjectSpeed(9) = 2106.721599
                sSample.fInjectSpeed(10) = 2108.979934
                sSample.fInjectSpeed(11) = 2106.721599
                sSample.fInjectSpeed(12) = 2102.143893
                sSample.fInjectSpeed(13) = 2111.23827
                sSample.fInjectSpeed(14) = 2102.143893
                sSample.fInjectSpeed(15) = 2102.143893
                sSample.fInjectSpeed(16) = 2104.463264
                sSample.fInjectSpeed(17) = 2106.721599
                sSample.fInjectSpeed(18) = 2106.721599
                sSample.fInjectSpeed(19) = 2108.979934
                sSample.fInjectSpeed(20) = 2106.721599
                sSample.fInjectSpeed(21) = 2108.979934
                sSample.fInjectSpeed(22) = 2111.23827
                sSample.fInjectSpeed(23) = 2111.23827
                sSample.fInjectSpeed(24) = 2102.143893
                sSample.fInjectSpeed(25) = 2106.721599
                sSample.fInjectSpeed(26) = 2108.979934
                sSample.fInjectSpeed(27) = 2106.721599
                sSample.fInjectSpeed(28) = 2104.463264
                sSample.fInjectSpeed(29) = 2104.463264
                sSample.fInjectSpeed(30) = 2102.143893
                sSample.fInjectSpeed(31) = 2104.463264
                sSample.fInjectSpeed(32) = 2099.885557
                sSample.fInjectSpeed(33) = 2102.143893
                sSample.fInjectSpeed(34) = 2099.885557
                sSample.fInjectSpeed(35) = 2097.627222
                sSample.fInjectSpeed(36) = 2097.627222
                sSample.fInjectSpeed(37) = 2088.654917
                sSample.fInjectSpeed(38) = 2095.368887
                sSample.fInjectSpeed(39) = 2090.913252
                sSample.fInjectSpeed(40) = 2088.654917
                sSample.fInjectSpeed(41) = 2090.913252
                sSample.fInjectSpeed(42) = 2086.457618
                sSample.fInjectSpeed(43) = 2088.654917
                sSample.fInjectSpeed(44) = 2084.199283
                sSample.fInjectSpeed(45) = 2088.654917
                sSample.fInjectSpeed(46) = 2088.654917
                sSample.fInjectSpeed(47) = 2084.199283
                sSample.fInjectSpeed(48) = 2086.457618
                sSample.fInjectSpeed(49) = 2084.199283
                sSample.fInjectSpeed(50) = 2086.457618
                sSample.fInjectSpeed(51) = 2090.913252
                sSample.fInjectSpeed(52) = 2093.171588
                sSample.fInjectSpeed(53) = 2086.457618
                sSample.fInjectSpeed(54) = 2086.457618
                sSample.fInjectSpeed(55) = 2095.368887
                sSample.fInjectSpeed(56) = 2088.654917
                sSample.fInjectSpeed(57) = 2090.913252
                sSample.fInjectSpeed(58) = 2093.171588
                sSample.fInjectSpeed(59) = 2090.913252
                sSample.fInjectSpeed(60) = 2090.913252
                sSample.fInjectSpeed(61) = 2099.885557
                sSample.fInjectSpeed(62) = 2093.171588
                sSample.fInjectSpeed(63) = 2097.627222
                sSample.fInjectSpeed(64) = 2097.627222
                sSample.fInjectSpeed(65) = 2102.143893
                sSample.fInjectSpeed(66) = 2104.463264
                sSample.fInjectSpeed(67) = 2102.143893
                sSample.fInjectSpeed(68) = 2108.979934
                sSample.fInjectSpeed(69) = 2108.979934
                sSample.fInjectSpeed(70) = 2104.463264
                sSample.fInjectSpeed(71) = 2111.23827
                sSample.fInjectSpeed(72) = 2108.979934
                sSample.fInjectSpeed(73) = 2104.463264
                sSample.fInjectSpeed(74) = 2108.979934
                sSample.fInjectSpeed(75) = 2106.721599
                sSample.fInjectSpeed(76) = 2108.979934
                sSample.fInjectSpeed(77) = 2106.721599
                sSample.fInjectSpeed(78) = 2106.721599
                sSample.fInjectSpeed(79) = 2111.23827
                sSample.fInjectSpeed(80) = 2104.463264
                sSample.fInjectSpeed(81) = 2108.979934
                sSample.fInjectSpeed(82) = 2108.979934
                sSample.fInjectSpeed(83) = 2108.979934
                sSample.fInjectSpeed(84) = 2115.877012
                sSample.fInjectSpeed(85) = 2104.463264
                sSample.fInjectSpeed(86) = 2102.143893
                sSample.fInjectSpeed(87) = 2115.877012
                sSample.fInjectSpeed(88) = 2111.23827
                sSample.fInjectSpeed(89) = 2111.23827
                sSample.fInjectSpeed(90) = 2108.979934
                sSample.fInjectSpeed(91) = 2108.979934
                sSample.fInjectSpeed(92) = 2106.721599
                sSample.fInjectSpeed(93) = 2108.979934
                sSample.fInjectSpeed(94) = 2102.143893
                sSample.fInjectSpeed(95) = 2104.463264
                sSample.fInjectSpeed(96) = 2097.627222
                sSample.fInjectSpeed(97) = 2106.721599
                sSample.fInjectSpeed(98) = 2095.368887
                sSample.fInjectSpeed(99) = 2099.885557
                sSample.fInjectSpeed(100) = 2099.885557
                sSample.fInjectSpeed(101) = 2093.171588
                sSample.fInjectSpeed(102) = 2093.171588
                sSample.fInjectSpeed(103) = 2090.913252
                sSample.fInjectSpeed(104) = 2095.368887
                sSample.fInjectSpeed(105) = 2093.171588
                sSample.fInjectSpeed(106) = 2090.913252
                sSample.fInjectSpeed(107) = 2090.913252
                sSample.fInjectSpeed(108) = 2090.913252
                sSample.fInjectSpeed(109) = 2090.913252
                sSample.fInjectSpeed(110) = 2086.457618
                sSample.fInjectSpeed(111) = 2086.457618
                sSample.fInjectSpeed(112) = 2090.913252
                sSample.fInjectSpeed(113) = 2084.199283
                sSample.fInjectSpeed(114) = 2088.654917
                sSample.fInjectSpeed(115) = 2088.654917
                sSample.fInjectSpeed(116) = 2086.457618
                sSample.fInjectSpeed(117) = 2090.913252
                sSample.fInjectSpeed(118) = 2082.001984
                sSample.fInjectSpeed(119) = 2090.913252
                sSample.fInjectSpeed(120) = 2088.654917
                sSample.fInjectSpeed(121) = 2090.913252
                sSample.fInjectSpeed(122) = 2093.171588
                sSample.fInjectSpeed(123) = 2095.368887
                sSample.fInjectSpeed(124) = 2093.171588
                sSample.fInjectSpeed(125) = 2097.627222
                sSample.fInjectSpeed(126) = 2095.368887
                sSample.fInjectSpeed(127) = 2102.143893
                sSample.fInjectSpeed(128) = 2097.627222
                sSample.fInjectSpeed(129) = 2097.627222
                sSample.fInjectSpeed(130) = 2097.627222
                sSample.fInjectSpeed(131) = 2099.885557
                sSample.fInjectSpeed(132) = 2108.979934
                sSample.fInjectSpeed(133) = 2106.721599
                sSample.fInjectSpeed(134) = 2106.721599
                sSample.fInjectSpeed(135) = 2104.463264
                sSample.fInjectSpeed(136) = 2106.721599
                sSample.fInjectSpeed(137) = 2111.23827
                sSample.fInjectSpeed(138) = 2108.979934
                sSample.fInjectSpeed(139) = 2108.979934
                sSample.fInjectSpeed(140) = 2111.23827
                sSample.fInjectSpeed(141) = 2106.721599
                sSample.fInjectSpeed(142) = 2115.877012
                sSample.fInjectSpeed(143) = 2106.721599
                sSample.fInjectSpeed(144) = 2106.721599
                sSample.fInjectSpeed(145) = 2108.979934
                sSample.fInjectSpeed(146) = 2106.721599
                sSample.fInjectSpeed(147) = 2106.721599
                sSample.fInjectSpeed(148) = 2106.721599
                sSample.fInjectSpeed(149) = 2106.721599
                sSample.fInjectSpeed(150) = 2106.721599
                sSample.fInjectSpeed(151) = 2111.23827
                sSample.fInjectSpeed(152) = 2111.23827
                sSample.fInjectSpeed(153) = 2104.463264
                sSample.fInjectSpeed(154) = 2108.979934
                sSample.fInjectSpeed(155) = 2108.979934
                sSample.fInjectSpeed(156) = 2111.23827
                sSample.fInjectSpeed(157) = 2108.979934
                sSample.fInjectSpeed(158) = 2106.721599
                sSample.fInjectSpeed(159) = 2106.721599
                sSample.fInjectSpeed(160) = 2108.979934
                sSample.fInjectSpeed(161) = 2104.463264
                sSample.fInjectSpeed(162) = 2102.143893
                sSample.fInjectSpeed(163) = 2102.143893
                sSample.fInjectSpeed(164) = 2097.627222
                sSample.fInjectSpeed(165) = 2095.368887
                sSample.fInjectSpeed(166) = 2088.654917
                sSample.fInjectSpeed(167) = 2095.368887
                sSample.fInjectSpeed(168) = 2088.654917
                sSample.fInjectSpeed(169) = 2088.654917
                sSample.fInjectSpeed(170) = 2088.654917
                sSample.fInjectSpeed(171) = 2086.457618
                sSample.fInjectSpeed(172) = 2090.913252
                sSample.fInjectSpeed(173) = 2086.457618
                sSample.fInjectSpeed(174) = 2086.457618
                sSample.fInjectSpeed(175) = 2090.913252
                sSample.fInjectSpeed(176) = 2086.457618
                sSample.fInjectSpeed(177) = 2088.654917
                sSample.fInjectSpeed(178) = 2084.199283
                sSample.fInjectSpeed(179) = 2088.654917
                sSample.fInjectSpeed(180) = 2090.913252
                sSample.fInjectSpeed(181) = 2090.913252
                sSample.fInjectSpeed(182) = 2084.199283
                sSample.fInjectSpeed(183) = 2086.457618
                sSample.fInjectSpeed(184) = 2093.171588
                sSample.fInjectSpeed(185) = 2084.199283
                sSample.fInjectSpeed(186) = 2090.913252
                sSample.fInjectSpeed(187) = 2093.171588
                sSample.fInjectSpeed(188) = 2090.913252
                sSample.fInjectSpeed(189) = 2088.654917
                sSample.fInjectSpeed(190) = 2099.885557
                sSample.fInjectSpeed(191) = 2097.627222
                sSample.fInjectSpeed(192) = 2097.627222
                sSample.fInjectSpeed(193) = 2099.885557
                sSample.fInjectSpeed(194) = 2104.463264
                sSample.fInjectSpeed(195) = 2104.463264
                sSample.fInjectSpeed(196) = 2104.463264
                sSample.fInjectSpeed(197) = 2108.979934
                sSample.fInjectSpeed(198) = 2111.23827
                sSample.fInjectSpeed(199) = 2104.463264
                sSample.fInjectSpeed(200) = 2111.23827
                sSample.fInjectSpeed(201) = 2104.463264
                sSample.fInjectSpeed(202) = 2106.721599
                sSample.fInjectSpeed(203) = 2108.979934
                sSample.fInjectSpeed(204) = 2106.721599
                sSample.fInjectSpeed(205) = 2108.979934
                sSample.fInjectSpeed(206) = 2106.721599
                sSample.fInjectSpeed(207) = 2106.721599
                sSample.fInjectSpeed(208) = 2111.23827
                sSample.fInjectSpeed(209) = 2104.463264
                sSample.fInjectSpeed(210) = 2106.721599
                sSample.fInjectSpeed(211) = 2108.979934
                sSample.fInjectSpeed(212) = 2106.721599
                sSample.fInjectSpeed(213) = 2113.557641
                sSample.fInjectSpeed(214) = 2102.143893
                sSample.fInjectSpeed(215) = 2099.885557
                sSample.fInjectSpeed(216) = 2111.23827
                sSample.fInjectSpeed(217) = 2108.979934
                sSample.fInjectSpeed(218) = 2108.979934
                sSample.fInjectSpeed(219) = 2108.979934
                sSample.fInjectSpeed(220) = 2106.721599
                sSample.fInjectSpeed(221) = 2106.721599
                sSample.fInjectSpeed(222) = 2111.23827
                sSample.fInjectSpeed(223) = 2102.143893
                sSample.fInjectSpeed(224) = 2106.721599
                sSample.fInjectSpeed(225) = 2099.885557
                sSample.fInjectSpeed(226) = 2106.721599
                sSample.fInjectSpeed(227) = 2097.627222
                sSample.fInjectSpeed(228) = 2099.885557
                sSample.fInjectSpeed(229) = 2097.627222
                sSample.fInjectSpeed(230) = 2093.171588
                sSample.fInjectSpeed(231) = 2088.654917
                sSample.fInjectSpeed(232) = 2090.913252
                sSample.fInjectSpeed(233) = 2090.913252
                sSample.fInjectSpeed(234) = 2088.654917
                sSample.fInjectSpeed(235) = 2088.654917
                sSample.fInjectSpeed(236) = 2084.199283
                sSample.fInjectSpeed(237) = 2086.457618
                sSample.fInjectSpeed(238) = 2086.457618
                sSample.fInjectSpeed(239) = 2084.199283
                sSample.fInjectSpeed(240) = 2082.001984
                sSample.fInjectSpeed(241) = 2088.654917
                sSample.fInjectSpeed(242) = 2082.001984
                sSample.fInjectSpeed(243) = 2088.654917
                sSample.fInjectSpeed(244) = 2088.654917
                sSample.fInjectSpeed(245) = 2086.457618
                sSample.fInjectSpeed(246) = 2090.913252
                sSample.fInjectSpeed(247) = 2082.001984
                sSample.fInjectSpeed(248) = 2090.913252
                sSample.fInjectSpeed(249) = 2086.457618
                sSample.fInjectSpeed(250) = 2086.457618
                sSample.fInjectSpeed(251) = 2088.654917
                sSample.fInjectSpeed(252) = 2090.913252
                sSample.fInjectSpeed(253) = 2088.654917
                sSample.fInjectSpeed(254) = 2093.171588
                sSample.fInjectSpeed(255) = 2090.913252
                sSample.fInjectSpeed(256) = 2097.627222
                sSample.fInjectSpeed(257) = 2097.627222
            ' Case 1 is the shorter table and shows a wider spread than case 0, from about 2077.2
            ' to 2120.9.
            Case 1
                ' The 96 matches the entries written below, indices 0 through 95.
                InitSpeedExamination(96)
                ' Entries are written in index order, and no gaps are allowed, because the
                ' averaging loop below reads every index up to sSample.wRevTeethNumber - 1.
                sSample.fInjectSpeed(0) = 2102.143893
                sSample.fInjectSpeed(1) = 2109.773404
                sSample.fInjectSpeed(2) = 2108.064393
                sSample.fInjectSpeed(3) = 2105.561913
                sSample.fInjectSpeed(4) = 2106.416419
                sSample.fInjectSpeed(5) = 2104.707408
                sSample.fInjectSpeed(6) = 2093.781949
                sSample.fInjectSpeed(7) = 2085.420005
                sSample.fInjectSpeed(8) = 2089.570459
                sSample.fInjectSpeed(9) = 2087.922484
                sSample.fInjectSpeed(10) = 2090.424964
                sSample.fInjectSpeed(11) = 2090.424964
                sSample.fInjectSpeed(12) = 2082.978561
                sSample.fInjectSpeed(13) = 2086.27451
                sSample.fInjectSpeed(14) = 2085.420005
                sSample.fInjectSpeed(15) = 2083.77203
                sSample.fInjectSpeed(16) = 2097.138933
                sSample.fInjectSpeed(17) = 2117.463951
                sSample.fInjectSpeed(18) = 2112.336919
                sSample.fInjectSpeed(19) = 2101.350423
                sSample.fInjectSpeed(20) = 2114.04593
                sSample.fInjectSpeed(21) = 2115.75494
                sSample.fInjectSpeed(22) = 2104.707408
                sSample.fInjectSpeed(23) = 2113.191424
                sSample.fInjectSpeed(24) = 2112.336919
                sSample.fInjectSpeed(25) = 2108.064393
                sSample.fInjectSpeed(26) = 2108.918898
                sSample.fInjectSpeed(27) = 2105.561913
                sSample.fInjectSpeed(28) = 2108.064393
                sSample.fInjectSpeed(29) = 2085.420005
                sSample.fInjectSpeed(30) = 2077.180133
                sSample.fInjectSpeed(31) = 2084.626535
                sSample.fInjectSpeed(32) = 2085.420005
                sSample.fInjectSpeed(33) = 2083.77203
                sSample.fInjectSpeed(34) = 2086.27451
                sSample.fInjectSpeed(35) = 2088.776989
                sSample.fInjectSpeed(36) = 2087.129015
                sSample.fInjectSpeed(37) = 2090.424964
                sSample.fInjectSpeed(38) = 2095.429923
                sSample.fInjectSpeed(39) = 2103.852903
                sSample.fInjectSpeed(40) = 2109.773404
                sSample.fInjectSpeed(41) = 2109.773404
                sSample.fInjectSpeed(42) = 2108.064393
                sSample.fInjectSpeed(43) = 2101.350423
                sSample.fInjectSpeed(44) = 2120.881971
                sSample.fInjectSpeed(45) = 2102.998398
                sSample.fInjectSpeed(46) = 2114.900435
                sSample.fInjectSpeed(47) = 2114.900435
                sSample.fInjectSpeed(48) = 2112.336919
                sSample.fInjectSpeed(49) = 2114.900435
                sSample.fInjectSpeed(50) = 2109.773404
                sSample.fInjectSpeed(51) = 2108.918898
                sSample.fInjectSpeed(52) = 2110.627909
                sSample.fInjectSpeed(53) = 2108.918898
                sSample.fInjectSpeed(54) = 2096.284428
                sSample.fInjectSpeed(55) = 2084.626535
                sSample.fInjectSpeed(56) = 2091.279469
                sSample.fInjectSpeed(57) = 2090.424964
                sSample.fInjectSpeed(58) = 2091.279469
                sSample.fInjectSpeed(59) = 2094.636454
                sSample.fInjectSpeed(60) = 2094.636454
                sSample.fInjectSpeed(61) = 2097.932403
                sSample.fInjectSpeed(62) = 2099.641413
                sSample.fInjectSpeed(63) = 2095.429923
                sSample.fInjectSpeed(64) = 2093.781949
                sSample.fInjectSpeed(65) = 2095.429923
                sSample.fInjectSpeed(66) = 2103.852903
                sSample.fInjectSpeed(67) = 2114.04593
                sSample.fInjectSpeed(68) = 2117.463951
                sSample.fInjectSpeed(69) = 2113.191424
                sSample.fInjectSpeed(70) = 2102.998398
                sSample.fInjectSpeed(71) = 2112.336919
                sSample.fInjectSpeed(72) = 2114.04593
                sSample.fInjectSpeed(73) = 2109.773404
                sSample.fInjectSpeed(74) = 2111.482414
                sSample.fInjectSpeed(75) = 2105.561913
                sSample.fInjectSpeed(76) = 2108.918898
                sSample.fInjectSpeed(77) = 2107.209888
                sSample.fInjectSpeed(78) = 2079.682612
                sSample.fInjectSpeed(79) = 2080.476081
                sSample.fInjectSpeed(80) = 2082.978561
                sSample.fInjectSpeed(81) = 2081.330587
                sSample.fInjectSpeed(82) = 2084.626535
                sSample.fInjectSpeed(83) = 2086.27451
                sSample.fInjectSpeed(84) = 2085.420005
                sSample.fInjectSpeed(85) = 2090.424964
                sSample.fInjectSpeed(86) = 2115.75494
                sSample.fInjectSpeed(87) = 2111.482414
                sSample.fInjectSpeed(88) = 2106.416419
                sSample.fInjectSpeed(89) = 2114.900435
                sSample.fInjectSpeed(90) = 2111.482414
                sSample.fInjectSpeed(91) = 2104.707408
                sSample.fInjectSpeed(92) = 2110.627909
                sSample.fInjectSpeed(93) = 2106.416419
                sSample.fInjectSpeed(94) = 2109.773404
                sSample.fInjectSpeed(95) = 2107.209888
        End Select

        ' The sum is built as a Double so that adding hundreds of values near 2100 keeps its
        ' fractional part.
        Dim fSum As Double = 0
        ' Short limits the loop to sSample.wRevTeethNumber of at most 32767. A larger count
        ' overflows the counter.
        Dim i As Short
        ' The loop count is sSample.wRevTeethNumber, not the size the selected case passed to
        ' InitSpeedExamination. The two have to agree, or the loop reads stale entries or runs
        ' past the filled part.
        For i = 0 To sSample.wRevTeethNumber - 1
            ' y1 is filled one place higher than the source, so fInjectSpeed(0) ends up in y1(1)
            ' and y1(0) is left untouched.
            y1(i + 1) = sSample.fInjectSpeed(i)
            fSum = fSum + sSample.fInjectSpeed(i)
        Next i
        ' The VB "/" operator always divides as floating point. A zero tooth count therefore
        ' yields NaN (0/0) rather than throwing.
        fAverageSpeed = fSum / sSample.wRevTeethNumber
        ' The average is shown using the display format of the first graph channel, so label and
        ' graph show the same precision.
        lblCurrentSpeed.Text = Format(fAverageSpeed, sGraph(1).sFormat)
        ' The graph window is centred on the average with a half-width of fSpeedRange. For
        ' example, an average of 2098 with fSpeedRange 50 gives a maximum of 2148 and a minimum of
        ' 2048.
        sGraphOut.fGraphMax(1) = fAverageSpeed + fSpeedRange
        sGraphOut.fGraphMin(1) = fAverageSpeed - fSpeedRange
        ' The flag is raised only after the table, the y1 copy, the label and the limits are all
        ' in place.
        bSpeedSample = True

    End Sub

    ''' <summary>
    ''' Rebuilds the injection-timing set from scratch. It adds two number pairs per cylinder to set
    ''' wInjectExamineSetNumber, registers the set, and then refreshes the timing display.
    ''' </summary>
    Private Sub MakeInjectTimingSet()

        ' The set is emptied first, so repeated calls do not pile up duplicate entries from
        ' earlier runs.
        ClearSet(wInjectExamineSetNumber, False)

        With sMVCNumber
            ' The fallback bases are written into sMVCNumber itself. Once stored, they stay there
            ' until other code changes them or sets bMVCInit.
            If .bMVCInit = False Then
                .lBeginCorr(0) = 3980
                .lBeginCorr(1) = 3990
                .lPeriodCorr(0) = 3960
                .lPeriodCorr(1) = 3970
            End If
        End With

        ' For each index i, and for each of the wCylinder(0) cylinders, the code adds
        ' lBeginCorr(i)+wCyl and then lPeriodCorr(i)+wCyl. With the fallback bases and two
        ' cylinders, the order is 3980, 3960, 3981, 3961, 3990, 3970, 3991, 3971.
        For i As Short = 0 To 1
            ' If wCylinder(0) is 0 or less, the inner loop never runs and MakeSet receives an
            ' empty set.
            For wCyl As Short = 0 To wCylinder(0) - 1
                AddToSet(sMVCNumber.lBeginCorr(i) + wCyl, wInjectExamineSetNumber)
                AddToSet(sMVCNumber.lPeriodCorr(i) + wCyl, wInjectExamineSetNumber)
            Next wCyl
        Next i

        ' The result of MakeSet is kept in bInjectTimingSet, but UpdateInjectionTiming on the next
        ' line runs whatever that result is.
        bInjectTimingSet = MakeSet(wInjectExamineSetNumber)
        UpdateInjectionTiming()
    End Sub

    ''' <summary>
    ''' Fills fTestSpeed(0) through fTestSpeed(119) with fixed values, so that array must have at
    ''' least 120 slots or an IndexOutOfRangeException is raised.
    ''' </summary>
    Private Sub TestSpeed()

        ' Values start at 522.72, the highest is 531.73 at index 5, and the lowest is 448.11 at
        ' index 111. Each assignment replaces the previous content at its index.
        fTestSpeed(0) = 522.72
        fTestSpeed(1) = 522.72
        fTestSpeed(2) = 526.66
        fTestSpeed(3) = 531.46
        fTestSpeed(4) = 530.92
        fTestSpeed(5) = 531.73
        fTestSpeed(6) = 530.92
        fTestSpeed(7) = 529.58
        fTestSpeed(8) = 529.05
        fTestSpeed(9) = 525.08
        fTestSpeed(10) = 521.42
        fTestSpeed(11) = 519.1
        fTestSpeed(12) = 515.78
        fTestSpeed(13) = 509.76
        fTestSpeed(14) = 504.61
        fTestSpeed(15) = 499.8
        fTestSpeed(16) = 492.29
        fTestSpeed(17) = 481.88
        fTestSpeed(18) = 477.06
        fTestSpeed(19) = 470.64
        fTestSpeed(20) = 459.5
        fTestSpeed(21) = 455.51
        fTestSpeed(22) = 451.78
        fTestSpeed(23) = 453.73
        fTestSpeed(24) = 465.83
        fTestSpeed(25) = 474.25
        fTestSpeed(26) = 484.11
        fTestSpeed(27) = 506.07
        fTestSpeed(28) = 502.19
        fTestSpeed(29) = 512.5
        fTestSpeed(30) = 518.58
        fTestSpeed(31) = 521.42
        fTestSpeed(32) = 526.92
        fTestSpeed(33) = 527.19
        fTestSpeed(34) = 526.66
        fTestSpeed(35) = 528.25
        fTestSpeed(36) = 530.39
        fTestSpeed(37) = 527.98
        fTestSpeed(38) = 525.34
        fTestSpeed(39) = 525.08
        fTestSpeed(40) = 522.46
        fTestSpeed(41) = 518.84
        fTestSpeed(42) = 517.05
        fTestSpeed(43) = 509.26
        fTestSpeed(44) = 505.58
        fTestSpeed(45) = 500.99
        fTestSpeed(46) = 492.98
        fTestSpeed(47) = 486.13
        fTestSpeed(48) = 479.02
        fTestSpeed(49) = 469.58
        fTestSpeed(50) = 456.5
        fTestSpeed(51) = 448.88
        fTestSpeed(52) = 450.61
        fTestSpeed(53) = 456.3
        fTestSpeed(54) = 468.95
        fTestSpeed(55) = 475.33
        fTestSpeed(56) = 486.35
        fTestSpeed(57) = 494.61
        fTestSpeed(58) = 507.05
        fTestSpeed(59) = 508.28
        fTestSpeed(60) = 520.9
        fTestSpeed(61) = 520.9
        fTestSpeed(62) = 524.55
        fTestSpeed(63) = 529.58
        fTestSpeed(64) = 528.52
        fTestSpeed(65) = 529.32
        fTestSpeed(66) = 528.52
        fTestSpeed(67) = 527.45
        fTestSpeed(68) = 526.66
        fTestSpeed(69) = 522.98
        fTestSpeed(70) = 519.1
        fTestSpeed(71) = 517.3
        fTestSpeed(72) = 513.5
        fTestSpeed(73) = 508.52
        fTestSpeed(74) = 503.16
        fTestSpeed(75) = 499.08
        fTestSpeed(76) = 491.14
        fTestSpeed(77) = 481.66
        fTestSpeed(78) = 476.84
        fTestSpeed(79) = 470.64
        fTestSpeed(80) = 459.7
        fTestSpeed(81) = 455.9
        fTestSpeed(82) = 451.78
        fTestSpeed(83) = 453.73
        fTestSpeed(84) = 465.62
        fTestSpeed(85) = 474.25
        fTestSpeed(86) = 485.23
        fTestSpeed(87) = 507.78
        fTestSpeed(88) = 503.4
        fTestSpeed(89) = 513.76
        fTestSpeed(90) = 520.13
        fTestSpeed(91) = 522.98
        fTestSpeed(92) = 527.98
        fTestSpeed(93) = 528.25
        fTestSpeed(94) = 527.72
        fTestSpeed(95) = 528.78
        fTestSpeed(96) = 530.92
        fTestSpeed(97) = 527.98
        fTestSpeed(98) = 525.87
        fTestSpeed(99) = 525.08
        fTestSpeed(100) = 522.2
        fTestSpeed(101) = 518.58
        fTestSpeed(102) = 516.29
        fTestSpeed(103) = 508.28
        fTestSpeed(104) = 504.85
        fTestSpeed(105) = 499.8
        fTestSpeed(106) = 491.83
        fTestSpeed(107) = 485.0
        fTestSpeed(108) = 477.71
        fTestSpeed(109) = 468.32
        fTestSpeed(110) = 455.31
        fTestSpeed(111) = 448.11
        fTestSpeed(112) = 448.88
        fTestSpeed(113) = 453.34
        fTestSpeed(114) = 467.49
        fTestSpeed(115) = 474.47
        fTestSpeed(116) = 486.58
        fTestSpeed(117) = 495.08
        fTestSpeed(118) = 507.78
        fTestSpeed(119) = 508.77

    End Sub

    ''' <summary>
    ''' Converts a tick count into speed by dividing the constant fTicksToSpeed by fZeitintervall.
    ''' The lTime-based interval it divides by depends on wToothNo and the stroke flag.
    ''' </summary>
    Private Function TicksToSpeed(ByVal wToothNo As Short, ByVal lTime As Integer) As Double

        Dim fZeitintervall As Double

        ' Zeit die zwei Zähne brauchen (aber nicht im 4 Takt controller!)
        If bTwoOrFourStroke = True Then
            ' lTime is turned into a Double before the multiplication, so the product cannot
            ' overflow Integer even for large tick counts. For example, lTime 1000 with wToothNo 2
            ' gives 2000, and the result is fTicksToSpeed / 2000.
            fZeitintervall = CDbl(lTime) * wToothNo
        Else
            ' When the flag is False, the same inputs are halved. lTime 1000 with wToothNo 2 gives
            ' 1000, so the resulting speed is twice the value from the True branch.
            fZeitintervall = CDbl(lTime) * wToothNo / 2
        End If

        ' A zero lTime or zero wToothNo makes the interval 0. The function then returns 0 instead
        ' of dividing by zero, which would give Infinity.
        If (fZeitintervall <> 0) Then
            TicksToSpeed = fTicksToSpeed / fZeitintervall
        Else
            TicksToSpeed = 0
        End If

    End Function


    ''' <summary>
    ''' Select-all is posted with BeginInvoke so it runs after focus handling finishes. Run
    ''' directly, it could be undone by the caret placement of the mouse click that gave the box
    ''' focus.
    ''' </summary>
    Private Sub txtCyl_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCyl.Enter
        Me.BeginInvoke(New Action(Sub()
                                      AS_module.SelectAllText(txtCyl)
                                  End Sub))
    End Sub

    ''' <summary>
    ''' Enter commits the box. The text is parsed, clamped to 1..40 and stored in
    ''' sSpeed.wSampleSize, and the list and picture are rebuilt only when the value actually
    ''' changed. All other keys pass through untouched.
    ''' </summary>
    Private Sub txtCyl_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCyl.KeyPress
        ' Asc works on the typed character. Only the carriage return (13) gets special handling.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            ' Setting KeyAscii to 0 marks the key as consumed. Further down, this becomes Handled
            ' = True, so Enter is never inserted and does not beep.
            KeyAscii = 0
            Dim wValue As Integer
            ' Val reads only the leading numeric part, and assigning the Double to an Integer
            ' rounds it. For example, "12abc" gives 12, "3.6" gives 4, and text that starts with
            ' letters gives 0.
            wValue = Val(txtCyl.Text)
            ' The two clamps keep the sample size in 1..40. For example, 0 becomes 1 and 55
            ' becomes 40, so InitLvwAnalysis always builds between 1 and 40 rows.
            If wValue < 1 Then wValue = 1
            If wValue > 40 Then wValue = 40
            ' When the value did not change, the list and the picture are left alone. Only the
            ' text is normalised below.
            If sSpeed.wSampleSize <> wValue Then
                sSpeed.wSampleSize = wValue
                ' The list is rebuilt before any repaint, so PaintSpeedAnalysis sees rows that
                ' match the new sample size.
                InitLvwAnalysis()
                ' While bPictureUpdate is True, only the list is rebuilt here. bFilterInit is
                ' raised just before the repaint that happens in this branch.
                If bPictureUpdate = False Then
                    bFilterInit = True
                    PaintSpeedAnalysis()
                End If
            End If
            ' The box is always rewritten with the clamped value and fully selected, so "55" shows
            ' as "40" after Enter.
            txtCyl.Text = CStr(wValue)
            txtCyl.SelectionStart = 0
            txtCyl.SelectionLength = Len(txtCyl.Text)
        End If

        ' KeyChar is written back on every key press. Unchanged keys keep their character, and
        ' Enter becomes Chr(0).
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box runs the same path as pressing Enter, so a value typed and then left by Tab
    ''' or a click is still clamped and applied.
    ''' </summary>
    Private Sub txtCyl_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCyl.Leave
        ' The KeyPressEventArgs created here is not shown to the control, so setting Handled on it
        ' in the handler has no effect beyond this call.
        Call txtCyl_KeyPress(txtCyl, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Rebuilds lvwSpeedAnalysis with one row per sample, numbered 1 to sSpeed.wSampleSize. Each
    ''' row gets six sub-items that hold fixed placeholder text until other code fills them.
    ''' </summary>
    Private Sub InitLvwAnalysis()
        Dim i As Short

        With lvwSpeedAnalysis
            ' Clearing first means the row count always equals the current sample size, never the
            ' previous one plus the new one.
            .Items.Clear()
            Dim oItem As ListViewItem
            ' With the clamp in txtCyl_KeyPress, the count is 1..40. If wSampleSize is 0 or
            ' negative, no rows are added.
            For i = 1 To CShort(sSpeed.wSampleSize)
                ' Each row's key is "p" followed by its number, for example "p3" for row 3, and
                ' its text is the number alone. Other code can find a row by key through Items.
                oItem = .Items.Add("p" & CStr(i), CStr(i), "")
                ' The six sub-items are added in a fixed order, Speed, SpeedVar1, TicksVar1,
                ' SpeedVar2, TicksVar2, Dev, so code that addresses them by position depends on
                ' this order.
                oItem.SubItems.Add("Speed")
                oItem.SubItems.Add("SpeedVar1")
                oItem.SubItems.Add("TicksVar1")
                oItem.SubItems.Add("SpeedVar2")
                oItem.SubItems.Add("TicksVar2")
                oItem.SubItems.Add("Dev")
            Next i
        End With
    End Sub

End Class
