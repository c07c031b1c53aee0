Partial Public Class FrmCopy
    Inherits Form

#Region "Error List"

    ''' <summary>
    ''' Fills each slot from the shared string store, which is looked up by a fixed key. The slot
    ''' number is the position the list is read by, so moving a line to another slot changes which
    ''' message appears there. Calling this again overwrites the same slots with fresh lookups and
    ''' leaves every other slot as it was.
    ''' </summary>
    Public Sub MakeErrorList()
        ' Slot 0 takes the text for key 4758. The keys rise with each slot but are not evenly
        ' spaced, so each key must be copied exactly rather than computed from the slot number.
        _fileItems(0) = StringTable.StringLookup.GetString(4758)
        _fileItems(1) = StringTable.StringLookup.GetString(4858)
        _fileItems(2) = StringTable.StringLookup.GetString(5044)
        _fileItems(3) = StringTable.StringLookup.GetString(5082)
        _fileItems(4) = StringTable.StringLookup.GetString(5330)
        _fileItems(5) = StringTable.StringLookup.GetString(5426)
        _fileItems(6) = StringTable.StringLookup.GetString(5622)
        _fileItems(7) = StringTable.StringLookup.GetString(5702)
        _fileItems(8) = StringTable.StringLookup.GetString(5806)
        _fileItems(9) = StringTable.StringLookup.GetString(5998)
        _fileItems(10) = StringTable.StringLookup.GetString(6182)
        _fileItems(11) = StringTable.StringLookup.GetString(6374)
        _fileItems(12) = StringTable.StringLookup.GetString(6502)
        _fileItems(13) = StringTable.StringLookup.GetString(6744)
        _fileItems(14) = StringTable.StringLookup.GetString(6860)
        _fileItems(15) = StringTable.StringLookup.GetString(7000)
        _fileItems(16) = StringTable.StringLookup.GetString(7150)
        _fileItems(17) = StringTable.StringLookup.GetString(7222)
        _fileItems(18) = StringTable.StringLookup.GetString(7392)
        _fileItems(19) = StringTable.StringLookup.GetString(7506)
        _fileItems(20) = StringTable.StringLookup.GetString(7640)
        _fileItems(21) = StringTable.StringLookup.GetString(7800)
        _fileItems(22) = StringTable.StringLookup.GetString(7998)
        _fileItems(23) = StringTable.StringLookup.GetString(8188)
        _fileItems(24) = StringTable.StringLookup.GetString(8352)
        _fileItems(25) = StringTable.StringLookup.GetString(8438)
        _fileItems(26) = StringTable.StringLookup.GetString(8534)
        _fileItems(27) = StringTable.StringLookup.GetString(8644)
        _fileItems(28) = StringTable.StringLookup.GetString(8740)
        _fileItems(29) = StringTable.StringLookup.GetString(8896)
        _fileItems(30) = StringTable.StringLookup.GetString(9088)
        _fileItems(31) = StringTable.StringLookup.GetString(9280)
        _fileItems(32) = StringTable.StringLookup.GetString(9492)
        _fileItems(33) = StringTable.StringLookup.GetString(9670)
        _fileItems(34) = StringTable.StringLookup.GetString(9858)
        _fileItems(35) = StringTable.StringLookup.GetString(9982)
        _fileItems(36) = StringTable.StringLookup.GetString(10102)
        _fileItems(37) = StringTable.StringLookup.GetString(10230)
        _fileItems(38) = StringTable.StringLookup.GetString(10362)
        _fileItems(39) = StringTable.StringLookup.GetString(10486)
        _fileItems(40) = StringTable.StringLookup.GetString(10648)
        _fileItems(41) = StringTable.StringLookup.GetString(10802)
        _fileItems(42) = StringTable.StringLookup.GetString(10944)
        _fileItems(43) = StringTable.StringLookup.GetString(11108)
        _fileItems(44) = StringTable.StringLookup.GetString(11310)
        _fileItems(45) = StringTable.StringLookup.GetString(11512)
        _fileItems(46) = StringTable.StringLookup.GetString(11828)
        _fileItems(47) = StringTable.StringLookup.GetString(12080)
        _fileItems(48) = StringTable.StringLookup.GetString(12290)
        _fileItems(49) = StringTable.StringLookup.GetString(12444)
        _fileItems(50) = StringTable.StringLookup.GetString(12572)
        _fileItems(51) = StringTable.StringLookup.GetString(12692)
        _fileItems(52) = StringTable.StringLookup.GetString(12816)
        _fileItems(53) = StringTable.StringLookup.GetString(12902)
        _fileItems(54) = StringTable.StringLookup.GetString(13022)
        _fileItems(55) = StringTable.StringLookup.GetString(13206)
        _fileItems(56) = StringTable.StringLookup.GetString(13356)
        _fileItems(57) = StringTable.StringLookup.GetString(13502)
        _fileItems(58) = StringTable.StringLookup.GetString(13612)
        _fileItems(59) = StringTable.StringLookup.GetString(13778)
        _fileItems(60) = StringTable.StringLookup.GetString(13922)
        _fileItems(61) = StringTable.StringLookup.GetString(14038)
        _fileItems(62) = StringTable.StringLookup.GetString(14170)
        _fileItems(63) = StringTable.StringLookup.GetString(14272)
        _fileItems(64) = StringTable.StringLookup.GetString(14404)
        _fileItems(65) = StringTable.StringLookup.GetString(14492)
        _fileItems(66) = StringTable.StringLookup.GetString(14634)
        _fileItems(67) = StringTable.StringLookup.GetString(14746)
        _fileItems(68) = StringTable.StringLookup.GetString(14926)
        _fileItems(69) = StringTable.StringLookup.GetString(15122)
        _fileItems(70) = StringTable.StringLookup.GetString(15330)
        _fileItems(71) = StringTable.StringLookup.GetString(15480)
        _fileItems(72) = StringTable.StringLookup.GetString(15640)
        _fileItems(73) = StringTable.StringLookup.GetString(15826)
        _fileItems(74) = StringTable.StringLookup.GetString(16016)
        _fileItems(75) = StringTable.StringLookup.GetString(16142)
        _fileItems(76) = StringTable.StringLookup.GetString(16252)
        _fileItems(77) = StringTable.StringLookup.GetString(16378)
        _fileItems(78) = StringTable.StringLookup.GetString(16512)
        _fileItems(79) = StringTable.StringLookup.GetString(16692)
        _fileItems(80) = StringTable.StringLookup.GetString(16840)
        _fileItems(81) = StringTable.StringLookup.GetString(16926)
        _fileItems(82) = StringTable.StringLookup.GetString(17028)
        _fileItems(83) = StringTable.StringLookup.GetString(17142)
        _fileItems(84) = StringTable.StringLookup.GetString(17308)
        _fileItems(85) = StringTable.StringLookup.GetString(17402)
        _fileItems(86) = StringTable.StringLookup.GetString(17544)
        _fileItems(87) = StringTable.StringLookup.GetString(17650)
        _fileItems(88) = StringTable.StringLookup.GetString(17778)
        _fileItems(89) = StringTable.StringLookup.GetString(17872)
        _fileItems(90) = StringTable.StringLookup.GetString(17996)
        ' After slot 90 the writes jump to slot 98. Slots 91 to 97 are never assigned here and
        ' keep whatever they held before this call.
        _fileItems(98) = StringTable.StringLookup.GetString(18200)
        _fileItems(99) = StringTable.StringLookup.GetString(18582)
        _fileItems(100) = StringTable.StringLookup.GetString(18758)
    End Sub

#End Region

#Region "Get Temp Directory"
    ''' <summary>
    ''' Gets the temporary folder from an environment variable. The variable's name is read from the
    ''' string store.
    ''' </summary>
    Public Function GetTempDirectory() As String
        ' DirectCast lets a Nothing result pass through as Nothing. Any result that is not a
        ' String throws InvalidCastException.
        Return DirectCast(ReadEnvironmentVariable(StringTable.StringLookup.GetString(18934)), String)
    End Function
#End Region


End Class
