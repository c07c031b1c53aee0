' Fills the form's _errorList array with message text fetched by numeric key from
' StringTable.StringLookup, and resolves a temporary directory path from an environment variable
' whose name also comes from that lookup. Neither member holds literal text: every message and the
' variable name depend on the string table. MakeErrorList has to run before code reads this file's
' messages from _errorList, because the array holds them only after that call. GetTempDirectory
' does not touch the array and does not depend on MakeErrorList having run.
Partial Public Class FrmCopy
    Inherits Form

#Region "Error List"

    ''' <summary>
    ''' Writes exactly one looked-up string into each listed slot, so the position in the array is
    ''' what links a slot to its message. The lookups run in order. If GetString throws partway
    ''' through, the slots before the failing one are already set and the rest keep their earlier
    ''' contents. Calling the method again repeats every lookup and overwrites the same slots.
    ''' </summary>
    Public Sub MakeErrorList()
        ' The keys rise with the index, but the gaps between them vary (100, then 186, then 38 for
        ' the first steps). So no key can be computed from its slot, and each key must stay paired
        ' with its own index when entries are edited.
        _errorList(0) = StringTable.StringLookup.GetString(4758)
        _errorList(1) = StringTable.StringLookup.GetString(4858)
        _errorList(2) = StringTable.StringLookup.GetString(5044)
        _errorList(3) = StringTable.StringLookup.GetString(5082)
        _errorList(4) = StringTable.StringLookup.GetString(5330)
        _errorList(5) = StringTable.StringLookup.GetString(5426)
        _errorList(6) = StringTable.StringLookup.GetString(5622)
        _errorList(7) = StringTable.StringLookup.GetString(5702)
        _errorList(8) = StringTable.StringLookup.GetString(5806)
        _errorList(9) = StringTable.StringLookup.GetString(5998)
        _errorList(10) = StringTable.StringLookup.GetString(6182)
        _errorList(11) = StringTable.StringLookup.GetString(6374)
        _errorList(12) = StringTable.StringLookup.GetString(6502)
        _errorList(13) = StringTable.StringLookup.GetString(6744)
        _errorList(14) = StringTable.StringLookup.GetString(6860)
        _errorList(15) = StringTable.StringLookup.GetString(7000)
        _errorList(16) = StringTable.StringLookup.GetString(7150)
        _errorList(17) = StringTable.StringLookup.GetString(7222)
        _errorList(18) = StringTable.StringLookup.GetString(7392)
        _errorList(19) = StringTable.StringLookup.GetString(7506)
        _errorList(20) = StringTable.StringLookup.GetString(7640)
        _errorList(21) = StringTable.StringLookup.GetString(7800)
        _errorList(22) = StringTable.StringLookup.GetString(7998)
        _errorList(23) = StringTable.StringLookup.GetString(8188)
        _errorList(24) = StringTable.StringLookup.GetString(8352)
        _errorList(25) = StringTable.StringLookup.GetString(8438)
        _errorList(26) = StringTable.StringLookup.GetString(8534)
        _errorList(27) = StringTable.StringLookup.GetString(8644)
        _errorList(28) = StringTable.StringLookup.GetString(8740)
        _errorList(29) = StringTable.StringLookup.GetString(8896)
        _errorList(30) = StringTable.StringLookup.GetString(9088)
        _errorList(31) = StringTable.StringLookup.GetString(9280)
        _errorList(32) = StringTable.StringLookup.GetString(9492)
        _errorList(33) = StringTable.StringLookup.GetString(9670)
        _errorList(34) = StringTable.StringLookup.GetString(9858)
        _errorList(35) = StringTable.StringLookup.GetString(9982)
        _errorList(36) = StringTable.StringLookup.GetString(10102)
        _errorList(37) = StringTable.StringLookup.GetString(10230)
        _errorList(38) = StringTable.StringLookup.GetString(10362)
        _errorList(39) = StringTable.StringLookup.GetString(10486)
        _errorList(40) = StringTable.StringLookup.GetString(10648)
        _errorList(41) = StringTable.StringLookup.GetString(10802)
        _errorList(42) = StringTable.StringLookup.GetString(10944)
        _errorList(43) = StringTable.StringLookup.GetString(11108)
        _errorList(44) = StringTable.StringLookup.GetString(11310)
        _errorList(45) = StringTable.StringLookup.GetString(11512)
        _errorList(46) = StringTable.StringLookup.GetString(11828)
        _errorList(47) = StringTable.StringLookup.GetString(12080)
        _errorList(48) = StringTable.StringLookup.GetString(12290)
        _errorList(49) = StringTable.StringLookup.GetString(12444)
        _errorList(50) = StringTable.StringLookup.GetString(12572)
        _errorList(51) = StringTable.StringLookup.GetString(12692)
        _errorList(52) = StringTable.StringLookup.GetString(12816)
        _errorList(53) = StringTable.StringLookup.GetString(12902)
        _errorList(54) = StringTable.StringLookup.GetString(13022)
        _errorList(55) = StringTable.StringLookup.GetString(13206)
        _errorList(56) = StringTable.StringLookup.GetString(13356)
        _errorList(57) = StringTable.StringLookup.GetString(13502)
        _errorList(58) = StringTable.StringLookup.GetString(13612)
        _errorList(59) = StringTable.StringLookup.GetString(13778)
        _errorList(60) = StringTable.StringLookup.GetString(13922)
        _errorList(61) = StringTable.StringLookup.GetString(14038)
        _errorList(62) = StringTable.StringLookup.GetString(14170)
        _errorList(63) = StringTable.StringLookup.GetString(14272)
        _errorList(64) = StringTable.StringLookup.GetString(14404)
        _errorList(65) = StringTable.StringLookup.GetString(14492)
        _errorList(66) = StringTable.StringLookup.GetString(14634)
        _errorList(67) = StringTable.StringLookup.GetString(14746)
        _errorList(68) = StringTable.StringLookup.GetString(14926)
        _errorList(69) = StringTable.StringLookup.GetString(15122)
        _errorList(70) = StringTable.StringLookup.GetString(15330)
        _errorList(71) = StringTable.StringLookup.GetString(15480)
        _errorList(72) = StringTable.StringLookup.GetString(15640)
        _errorList(73) = StringTable.StringLookup.GetString(15826)
        _errorList(74) = StringTable.StringLookup.GetString(16016)
        _errorList(75) = StringTable.StringLookup.GetString(16142)
        _errorList(76) = StringTable.StringLookup.GetString(16252)
        _errorList(77) = StringTable.StringLookup.GetString(16378)
        _errorList(78) = StringTable.StringLookup.GetString(16512)
        _errorList(79) = StringTable.StringLookup.GetString(16692)
        _errorList(80) = StringTable.StringLookup.GetString(16840)
        _errorList(81) = StringTable.StringLookup.GetString(16926)
        _errorList(82) = StringTable.StringLookup.GetString(17028)
        _errorList(83) = StringTable.StringLookup.GetString(17142)
        _errorList(84) = StringTable.StringLookup.GetString(17308)
        _errorList(85) = StringTable.StringLookup.GetString(17402)
        _errorList(86) = StringTable.StringLookup.GetString(17544)
        _errorList(87) = StringTable.StringLookup.GetString(17650)
        _errorList(88) = StringTable.StringLookup.GetString(17778)
        _errorList(89) = StringTable.StringLookup.GetString(17872)
        _errorList(90) = StringTable.StringLookup.GetString(17996)
        ' Slots 91 through 97 are not written by this method. They keep whatever they held before,
        ' which is Nothing if the array was freshly allocated as String and never filled.
        _errorList(98) = StringTable.StringLookup.GetString(18200)
        _errorList(99) = StringTable.StringLookup.GetString(18582)
        ' Index 100 is the highest slot written, so _errorList needs an upper bound of at least
        ' 100, which means 101 elements. A smaller array makes this assignment, or the earlier one
        ' at 98, throw IndexOutOfRangeException.
        _errorList(100) = StringTable.StringLookup.GetString(18758)
    End Sub

#End Region

#Region "Get Temp Directory"
    ''' <summary>
    ''' Returns the raw value of one environment variable, named by a string-table entry, as the
    ''' temp directory path. It adds no trailing separator, does not check that the directory
    ''' exists, and does not fall back to another location.
    ''' </summary>
    Public Function GetTempDirectory() As String
        ' DirectCast performs no conversion. A Nothing result passes through as Nothing, and a
        ' result whose run-time type is not String raises InvalidCastException instead of being
        ' turned into text.
        Return DirectCast(ReadEnvironmentVariable(StringTable.StringLookup.GetString(18934)), String)
    End Function
#End Region


End Class
