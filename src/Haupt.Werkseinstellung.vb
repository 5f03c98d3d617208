Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

#Region "Anwender-Sub"

#Region "Sicherung"
    'standart werte

    Public Sub Werte_Werkseinstellung()

        ' Overwrites all 128 steps of the three tables with fixed values. Nothing is read first,
        ' so calling it again gives the same result. The arrays are not allocated here. If one is
        ' Nothing, the first assignment to it throws NullReferenceException. If one is too short,
        ' IndexOutOfRangeException is raised at the first missing index. Steps already assigned
        ' then hold defaults while later steps keep their old values, with no rollback.
        K2_wert(1) = 129
        ' Index 0 of each array is never written, so if the arrays start at 0 as .NET arrays do,
        ' element 0 keeps whatever it held before. Within each step the order is K2_wert, then
        ' K3_wert, then K4_wert.
        K3_wert(1) = 8
        ' K4_wert is written last in every step. For example, if K4_wert ended at index 60, steps
        ' 1 to 60 would be fully reset. At step 61, K2_wert(61) and K3_wert(61) would already hold
        ' their new values before K4_wert(61) throws.
        K4_wert(1) = 32

        ' Neighbouring steps often share values, for example steps 1 and 2 in K2_wert. Each step
        ' is still assigned separately, so changing one step does not affect the next.
        K2_wert(2) = 129
        K3_wert(2) = 24
        ' K4_wert holds 48 from step 2 through step 8, which is seven separate lines. There is no
        ' loop or shared constant, so changing that run means editing each of the seven
        ' assignments.
        K4_wert(2) = 48

        K2_wert(3) = 129
        K3_wert(3) = 26
        K4_wert(3) = 48

        K2_wert(4) = 129
        K3_wert(4) = 10
        K4_wert(4) = 48

        ' From step 4 to step 5 only K2_wert changes, from 129 to 193. K3_wert stays 10 and
        ' K4_wert stays 48, so each column can change on its own from one step to the next.
        K2_wert(5) = 193
        K3_wert(5) = 10
        K4_wert(5) = 48

        K2_wert(6) = 193
        K3_wert(6) = 138
        K4_wert(6) = 48

        K2_wert(7) = 65
        K3_wert(7) = 138
        K4_wert(7) = 48

        K2_wert(8) = 65
        K3_wert(8) = 131
        K4_wert(8) = 48

        ' Step 9 is one of the places where all three tables change at once. Step 8 holds 65, 131,
        ' 48 and step 9 holds 67, 195, 176.
        K2_wert(9) = 67
        K3_wert(9) = 195
        K4_wert(9) = 176

        K2_wert(10) = 67
        K3_wert(10) = 87
        K4_wert(10) = 176

        K2_wert(11) = 67
        K3_wert(11) = 87
        K4_wert(11) = 176

        K2_wert(12) = 71
        K3_wert(12) = 87
        K4_wert(12) = 176

        K2_wert(13) = 7
        K3_wert(13) = 117
        K4_wert(13) = 240

        K2_wert(14) = 7
        K3_wert(14) = 52
        K4_wert(14) = 112

        K2_wert(15) = 15
        K3_wert(15) = 52
        K4_wert(15) = 112

        K2_wert(16) = 15
        K3_wert(16) = 52
        K4_wert(16) = 112

        K2_wert(17) = 14
        K3_wert(17) = 60
        K4_wert(17) = 52

        K2_wert(18) = 14
        K3_wert(18) = 44
        K4_wert(18) = 52

        K2_wert(19) = 14
        K3_wert(19) = 44
        K4_wert(19) = 37


        K2_wert(20) = 14
        K3_wert(20) = 72
        K4_wert(20) = 37

        K2_wert(21) = 30
        ' K3_wert holds 8 for the eight steps 21 through 28 and changes to 24 at step 29.
        ' Meanwhile K2_wert and K4_wert keep changing across that run.
        K3_wert(21) = 8
        K4_wert(21) = 37

        K2_wert(22) = 30
        K3_wert(22) = 8
        K4_wert(22) = 37

        K2_wert(23) = 62
        K3_wert(23) = 8
        K4_wert(23) = 165

        K2_wert(24) = 62
        K3_wert(24) = 8
        K4_wert(24) = 132

        K2_wert(25) = 62
        K3_wert(25) = 8
        K4_wert(25) = 132

        K2_wert(26) = 62
        K3_wert(26) = 8
        K4_wert(26) = 132

        K2_wert(27) = 190
        K3_wert(27) = 8
        K4_wert(27) = 132

        K2_wert(28) = 190
        K3_wert(28) = 8
        K4_wert(28) = 128

        K2_wert(29) = 158
        K3_wert(29) = 24
        K4_wert(29) = 144

        K2_wert(30) = 158
        K3_wert(30) = 24
        K4_wert(30) = 146

        K2_wert(31) = 156
        K3_wert(31) = 154
        K4_wert(31) = 18

        K2_wert(32) = 156
        K3_wert(32) = 219
        K4_wert(32) = 18


        K2_wert(33) = 156
        K3_wert(33) = 155
        K4_wert(33) = 18

        K2_wert(34) = 156
        K3_wert(34) = 25
        K4_wert(34) = 2

        K2_wert(35) = 28
        K3_wert(35) = 25
        K4_wert(35) = 2

        K2_wert(36) = 28
        K3_wert(36) = 28
        K4_wert(36) = 130

        K2_wert(37) = 28
        K3_wert(37) = 28
        K4_wert(37) = 130

        K2_wert(38) = 28
        K3_wert(38) = 92
        K4_wert(38) = 2

        K2_wert(39) = 28
        K3_wert(39) = 92
        K4_wert(39) = 64

        K2_wert(40) = 92
        K3_wert(40) = 92
        K4_wert(40) = 64

        K2_wert(41) = 92
        K3_wert(41) = 84
        K4_wert(41) = 72

        K2_wert(42) = 93
        K3_wert(42) = 20
        K4_wert(42) = 73

        K2_wert(43) = 95
        K3_wert(43) = 20
        K4_wert(43) = 73

        K2_wert(44) = 95
        K3_wert(44) = 20
        K4_wert(44) = 9

        K2_wert(45) = 31
        K3_wert(45) = 20
        K4_wert(45) = 9

        K2_wert(46) = 27
        K3_wert(46) = 20
        K4_wert(46) = 153

        K2_wert(47) = 27
        K3_wert(47) = 20
        K4_wert(47) = 81


        K2_wert(48) = 27
        K3_wert(48) = 52
        K4_wert(48) = 16


        K2_wert(49) = 59
        K3_wert(49) = 52
        K4_wert(49) = 16


        K2_wert(50) = 59
        K3_wert(50) = 52
        K4_wert(50) = 16

        K2_wert(51) = 43
        K3_wert(51) = 116
        K4_wert(51) = 20

        K2_wert(52) = 11
        ' Every literal in this method lies between 0 and 255 inclusive. The largest values are
        ' 248 in K2_wert (steps 76 and 77), 244 in K3_wert (this step, 52) and 240 in K4_wert
        ' (step 13). If the element type were narrower than these numbers, the assignment would
        ' fail at run time or at compile time.
        K3_wert(52) = 244
        K4_wert(52) = 20

        K2_wert(53) = 11
        K3_wert(53) = 180
        K4_wert(53) = 69

        K2_wert(54) = 139
        K3_wert(54) = 180
        K4_wert(54) = 69

        K2_wert(55) = 137
        K3_wert(55) = 180
        K4_wert(55) = 69

        K2_wert(56) = 137
        K3_wert(56) = 165
        K4_wert(56) = 69


        K2_wert(57) = 137
        K3_wert(57) = 165
        K4_wert(57) = 69

        K2_wert(58) = 137
        K3_wert(58) = 133
        K4_wert(58) = 69

        K2_wert(59) = 137
        K3_wert(59) = 133
        K4_wert(59) = 69

        K2_wert(60) = 137
        K3_wert(60) = 133
        K4_wert(60) = 67


        K2_wert(61) = 141
        K3_wert(61) = 133
        K4_wert(61) = 3

        K2_wert(62) = 13
        ' At step 62 K2_wert and K3_wert hold the same value, 13. Nothing ties the two tables
        ' together, so editing one does not change the other.
        K3_wert(62) = 13
        K4_wert(62) = 3

        K2_wert(63) = 13
        K3_wert(63) = 12
        K4_wert(63) = 19


        K2_wert(64) = 13
        K3_wert(64) = 12
        K4_wert(64) = 19


        K2_wert(65) = 13
        K3_wert(65) = 12
        K4_wert(65) = 147


        K2_wert(66) = 13
        K3_wert(66) = 12
        K4_wert(66) = 211


        K2_wert(67) = 77
        K3_wert(67) = 12
        K4_wert(67) = 67


        K2_wert(68) = 77
        K3_wert(68) = 12
        K4_wert(68) = 1


        K2_wert(69) = 92
        K3_wert(69) = 12
        K4_wert(69) = 1


        K2_wert(70) = 92
        K3_wert(70) = 12
        K4_wert(70) = 1


        K2_wert(71) = 88
        K3_wert(71) = 12
        K4_wert(71) = 9

        K2_wert(72) = 88
        K3_wert(72) = 142
        K4_wert(72) = 9

        K2_wert(73) = 88
        K3_wert(73) = 142
        K4_wert(73) = 9

        K2_wert(74) = 88
        K3_wert(74) = 142
        K4_wert(74) = 137

        K2_wert(75) = 120
        K3_wert(75) = 142
        K4_wert(75) = 137

        K2_wert(76) = 248
        K3_wert(76) = 158
        K4_wert(76) = 153

        K2_wert(77) = 248
        K3_wert(77) = 30
        K4_wert(77) = 153

        K2_wert(78) = 104
        K3_wert(78) = 30
        K4_wert(78) = 217

        K2_wert(79) = 104
        K3_wert(79) = 92
        K4_wert(79) = 209

        K2_wert(80) = 104
        K3_wert(80) = 84
        K4_wert(80) = 213

        K2_wert(81) = 104
        K3_wert(81) = 20
        K4_wert(81) = 213

        K2_wert(82) = 104
        K3_wert(82) = 20
        K4_wert(82) = 148

        K2_wert(83) = 96
        K3_wert(83) = 20
        K4_wert(83) = 132

        K2_wert(84) = 224
        K3_wert(84) = 4
        K4_wert(84) = 132

        K2_wert(85) = 160
        K3_wert(85) = 4
        K4_wert(85) = 36

        K2_wert(86) = 160
        K3_wert(86) = 4
        K4_wert(86) = 36

        K2_wert(87) = 160
        K3_wert(87) = 4
        K4_wert(87) = 36

        K2_wert(88) = 160
        K3_wert(88) = 4
        K4_wert(88) = 164

        K2_wert(89) = 160
        K3_wert(89) = 36
        K4_wert(89) = 37

        K2_wert(90) = 162
        K3_wert(90) = 36
        K4_wert(90) = 5

        K2_wert(91) = 162
        K3_wert(91) = 36
        K4_wert(91) = 21

        K2_wert(92) = 162
        K3_wert(92) = 52
        K4_wert(92) = 17

        K2_wert(93) = 162
        K3_wert(93) = 48
        K4_wert(93) = 17

        K2_wert(94) = 178
        K3_wert(94) = 178
        K4_wert(94) = 16

        K2_wert(95) = 176
        K3_wert(95) = 178
        K4_wert(95) = 16

        K2_wert(96) = 48
        K3_wert(96) = 210
        K4_wert(96) = 16

        K2_wert(97) = 48
        K3_wert(97) = 146
        K4_wert(97) = 16

        K2_wert(98) = 32
        K3_wert(98) = 18
        K4_wert(98) = 16

        K2_wert(99) = 32
        K3_wert(99) = 18
        K4_wert(99) = 16


        K2_wert(100) = 32
        K3_wert(100) = 18
        ' K4_wert(100) and K4_wert(101) are the only zeros written anywhere in the three tables.
        ' The lowest value in K2_wert is 7 and in K3_wert is 4. The zero is stored explicitly like
        ' any other default rather than being left to the array's initial value.
        K4_wert(100) = 0

        K2_wert(101) = 32
        K3_wert(101) = 18
        K4_wert(101) = 0

        K2_wert(102) = 32
        K3_wert(102) = 18
        K4_wert(102) = 2

        K2_wert(103) = 32
        K3_wert(103) = 82
        K4_wert(103) = 2

        K2_wert(104) = 32
        K3_wert(104) = 18
        K4_wert(104) = 34

        K2_wert(105) = 32
        K3_wert(105) = 178
        K4_wert(105) = 34

        K2_wert(106) = 32
        K3_wert(106) = 34
        K4_wert(106) = 34

        K2_wert(107) = 32
        K3_wert(107) = 32
        K4_wert(107) = 162

        K2_wert(108) = 36
        K3_wert(108) = 40
        K4_wert(108) = 162

        K2_wert(109) = 36
        K3_wert(109) = 40
        K4_wert(109) = 38

        K2_wert(110) = 36
        K3_wert(110) = 40
        K4_wert(110) = 38

        K2_wert(111) = 52
        K3_wert(111) = 168
        K4_wert(111) = 36

        K2_wert(112) = 112
        K3_wert(112) = 168
        K4_wert(112) = 36

        K2_wert(113) = 80
        K3_wert(113) = 169
        K4_wert(113) = 36

        K2_wert(114) = 80
        K3_wert(114) = 169
        K4_wert(114) = 109

        K2_wert(115) = 80
        K3_wert(115) = 129
        K4_wert(115) = 77

        K2_wert(116) = 84
        K3_wert(116) = 197
        K4_wert(116) = 5

        K2_wert(117) = 84
        K3_wert(117) = 197
        K4_wert(117) = 1

        K2_wert(118) = 84
        K3_wert(118) = 197
        K4_wert(118) = 1

        K2_wert(119) = 84
        K3_wert(119) = 197
        K4_wert(119) = 33

        K2_wert(120) = 86
        K3_wert(120) = 197
        K4_wert(120) = 33

        K2_wert(121) = 86
        K3_wert(121) = 193
        K4_wert(121) = 41

        K2_wert(122) = 86
        K3_wert(122) = 65
        K4_wert(122) = 41

        K2_wert(123) = 87
        K3_wert(123) = 65
        K4_wert(123) = 41

        K2_wert(124) = 119
        K3_wert(124) = 17
        K4_wert(124) = 141

        K2_wert(125) = 117
        K3_wert(125) = 17
        K4_wert(125) = 141

        K2_wert(126) = 101
        K3_wert(126) = 17
        K4_wert(126) = 133

        K2_wert(127) = 37
        K3_wert(127) = 17
        K4_wert(127) = 133


        ' Highest index written here. Any entries above 128 are left unchanged.
        K2_wert(128) = 37
        K3_wert(128) = 17
        ' The method ends after this assignment. It raises no event, refreshes no control and
        ' writes nothing to storage. A caller that shows these tables or saves them has to do that
        ' itself after the call returns.
        K4_wert(128) = 69


    End Sub

#End Region

#End Region

    ''' <summary>
    ''' The debugger steps over this method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even when components.Dispose throws.
        Try
            ' The components container is released only when disposing is True. When it is False,
            ' only the base class cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container releases every component that was added to it. The
                ' AndAlso check means this call is skipped when components was never created, so a
                ' form without any components does not fail here.
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on so the Form base class can run its own cleanup.
            ' Because this runs in Finally and after the container, the base cleanup always comes
            ' last, even if releasing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
