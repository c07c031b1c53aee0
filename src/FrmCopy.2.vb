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
        _fileItems(0) = StringTable.StringLookup.FgQ39SDDsi(4758)
        _fileItems(1) = StringTable.StringLookup.FgQ39SDDsi(4858)
        _fileItems(2) = StringTable.StringLookup.FgQ39SDDsi(5044)
        _fileItems(3) = StringTable.StringLookup.FgQ39SDDsi(5082)
        _fileItems(4) = StringTable.StringLookup.FgQ39SDDsi(5330)
        _fileItems(5) = StringTable.StringLookup.FgQ39SDDsi(5426)
        _fileItems(6) = StringTable.StringLookup.FgQ39SDDsi(5622)
        _fileItems(7) = StringTable.StringLookup.FgQ39SDDsi(5702)
        _fileItems(8) = StringTable.StringLookup.FgQ39SDDsi(5806)
        _fileItems(9) = StringTable.StringLookup.FgQ39SDDsi(5998)
        _fileItems(10) = StringTable.StringLookup.FgQ39SDDsi(6182)
        _fileItems(11) = StringTable.StringLookup.FgQ39SDDsi(6374)
        _fileItems(12) = StringTable.StringLookup.FgQ39SDDsi(6502)
        _fileItems(13) = StringTable.StringLookup.FgQ39SDDsi(6744)
        _fileItems(14) = StringTable.StringLookup.FgQ39SDDsi(6860)
        _fileItems(15) = StringTable.StringLookup.FgQ39SDDsi(7000)
        _fileItems(16) = StringTable.StringLookup.FgQ39SDDsi(7150)
        _fileItems(17) = StringTable.StringLookup.FgQ39SDDsi(7222)
        _fileItems(18) = StringTable.StringLookup.FgQ39SDDsi(7392)
        _fileItems(19) = StringTable.StringLookup.FgQ39SDDsi(7506)
        _fileItems(20) = StringTable.StringLookup.FgQ39SDDsi(7640)
        _fileItems(21) = StringTable.StringLookup.FgQ39SDDsi(7800)
        _fileItems(22) = StringTable.StringLookup.FgQ39SDDsi(7998)
        _fileItems(23) = StringTable.StringLookup.FgQ39SDDsi(8188)
        _fileItems(24) = StringTable.StringLookup.FgQ39SDDsi(8352)
        _fileItems(25) = StringTable.StringLookup.FgQ39SDDsi(8438)
        _fileItems(26) = StringTable.StringLookup.FgQ39SDDsi(8534)
        _fileItems(27) = StringTable.StringLookup.FgQ39SDDsi(8644)
        _fileItems(28) = StringTable.StringLookup.FgQ39SDDsi(8740)
        _fileItems(29) = StringTable.StringLookup.FgQ39SDDsi(8896)
        _fileItems(30) = StringTable.StringLookup.FgQ39SDDsi(9088)
        _fileItems(31) = StringTable.StringLookup.FgQ39SDDsi(9280)
        _fileItems(32) = StringTable.StringLookup.FgQ39SDDsi(9492)
        _fileItems(33) = StringTable.StringLookup.FgQ39SDDsi(9670)
        _fileItems(34) = StringTable.StringLookup.FgQ39SDDsi(9858)
        _fileItems(35) = StringTable.StringLookup.FgQ39SDDsi(9982)
        _fileItems(36) = StringTable.StringLookup.FgQ39SDDsi(10102)
        _fileItems(37) = StringTable.StringLookup.FgQ39SDDsi(10230)
        _fileItems(38) = StringTable.StringLookup.FgQ39SDDsi(10362)
        _fileItems(39) = StringTable.StringLookup.FgQ39SDDsi(10486)
        _fileItems(40) = StringTable.StringLookup.FgQ39SDDsi(10648)
        _fileItems(41) = StringTable.StringLookup.FgQ39SDDsi(10802)
        _fileItems(42) = StringTable.StringLookup.FgQ39SDDsi(10944)
        _fileItems(43) = StringTable.StringLookup.FgQ39SDDsi(11108)
        _fileItems(44) = StringTable.StringLookup.FgQ39SDDsi(11310)
        _fileItems(45) = StringTable.StringLookup.FgQ39SDDsi(11512)
        _fileItems(46) = StringTable.StringLookup.FgQ39SDDsi(11828)
        _fileItems(47) = StringTable.StringLookup.FgQ39SDDsi(12080)
        _fileItems(48) = StringTable.StringLookup.FgQ39SDDsi(12290)
        _fileItems(49) = StringTable.StringLookup.FgQ39SDDsi(12444)
        _fileItems(50) = StringTable.StringLookup.FgQ39SDDsi(12572)
        _fileItems(51) = StringTable.StringLookup.FgQ39SDDsi(12692)
        _fileItems(52) = StringTable.StringLookup.FgQ39SDDsi(12816)
        _fileItems(53) = StringTable.StringLookup.FgQ39SDDsi(12902)
        _fileItems(54) = StringTable.StringLookup.FgQ39SDDsi(13022)
        _fileItems(55) = StringTable.StringLookup.FgQ39SDDsi(13206)
        _fileItems(56) = StringTable.StringLookup.FgQ39SDDsi(13356)
        _fileItems(57) = StringTable.StringLookup.FgQ39SDDsi(13502)
        _fileItems(58) = StringTable.StringLookup.FgQ39SDDsi(13612)
        _fileItems(59) = StringTable.StringLookup.FgQ39SDDsi(13778)
        _fileItems(60) = StringTable.StringLookup.FgQ39SDDsi(13922)
        _fileItems(61) = StringTable.StringLookup.FgQ39SDDsi(14038)
        _fileItems(62) = StringTable.StringLookup.FgQ39SDDsi(14170)
        _fileItems(63) = StringTable.StringLookup.FgQ39SDDsi(14272)
        _fileItems(64) = StringTable.StringLookup.FgQ39SDDsi(14404)
        _fileItems(65) = StringTable.StringLookup.FgQ39SDDsi(14492)
        _fileItems(66) = StringTable.StringLookup.FgQ39SDDsi(14634)
        _fileItems(67) = StringTable.StringLookup.FgQ39SDDsi(14746)
        _fileItems(68) = StringTable.StringLookup.FgQ39SDDsi(14926)
        _fileItems(69) = StringTable.StringLookup.FgQ39SDDsi(15122)
        _fileItems(70) = StringTable.StringLookup.FgQ39SDDsi(15330)
        _fileItems(71) = StringTable.StringLookup.FgQ39SDDsi(15480)
        _fileItems(72) = StringTable.StringLookup.FgQ39SDDsi(15640)
        _fileItems(73) = StringTable.StringLookup.FgQ39SDDsi(15826)
        _fileItems(74) = StringTable.StringLookup.FgQ39SDDsi(16016)
        _fileItems(75) = StringTable.StringLookup.FgQ39SDDsi(16142)
        _fileItems(76) = StringTable.StringLookup.FgQ39SDDsi(16252)
        _fileItems(77) = StringTable.StringLookup.FgQ39SDDsi(16378)
        _fileItems(78) = StringTable.StringLookup.FgQ39SDDsi(16512)
        _fileItems(79) = StringTable.StringLookup.FgQ39SDDsi(16692)
        _fileItems(80) = StringTable.StringLookup.FgQ39SDDsi(16840)
        _fileItems(81) = StringTable.StringLookup.FgQ39SDDsi(16926)
        _fileItems(82) = StringTable.StringLookup.FgQ39SDDsi(17028)
        _fileItems(83) = StringTable.StringLookup.FgQ39SDDsi(17142)
        _fileItems(84) = StringTable.StringLookup.FgQ39SDDsi(17308)
        _fileItems(85) = StringTable.StringLookup.FgQ39SDDsi(17402)
        _fileItems(86) = StringTable.StringLookup.FgQ39SDDsi(17544)
        _fileItems(87) = StringTable.StringLookup.FgQ39SDDsi(17650)
        _fileItems(88) = StringTable.StringLookup.FgQ39SDDsi(17778)
        _fileItems(89) = StringTable.StringLookup.FgQ39SDDsi(17872)
        _fileItems(90) = StringTable.StringLookup.FgQ39SDDsi(17996)
        ' After slot 90 the writes jump to slot 98. Slots 91 to 97 are never assigned here and
        ' keep whatever they held before this call.
        _fileItems(98) = StringTable.StringLookup.FgQ39SDDsi(18200)
        _fileItems(99) = StringTable.StringLookup.FgQ39SDDsi(18582)
        _fileItems(100) = StringTable.StringLookup.FgQ39SDDsi(18758)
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
        Return DirectCast(ReadEnvironmentVariable(StringTable.StringLookup.FgQ39SDDsi(18934)), String)
    End Function
#End Region


End Class
