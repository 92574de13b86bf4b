''' <summary>
''' The start: install and trial gate, then the main window. Plus the rules it rests on.
''' </summary>
Public Class StartTests
    Private Const Program As String = "Passwords + Address Book Manager"

    Private Shared Function RegFile() As String
        ' This is the evaluation record file, kept in Config.
        Return Path.Combine(Config, "PasswordsManager.sys")
    End Function

    ''' <summary>
    ''' A first start of an installed copy, then File > Exit, leaves the .sys and .cfg files a
    ''' later start reads.
    ''' </summary>
    Private Shared Sub FirstStartThenExit()
        Install()
        Start()
        Click(Form.MenuItem5)
    End Sub

    Private Shared Sub WriteEvaluationRecord(ByVal dtFirstRun As Date, ByVal sMachine As String)
        ' The record has six fields joined by "`": first-run date, program name, version,
        ' registered name, registration ID and machine ID. The whole record is encrypted as one
        ' line.
        File.WriteAllText(RegFile, Encrypt(CStr(dtFirstRun) & "`" & Program & "`3.0`Jane Sample`PM-XXXXX`" & sMachine) & vbLf)
    End Sub

    <Fact> Public Sub NotInstalledStopsAtError1()
        ' InChild is given the message that must stop a copy which was started without Install.
        If InChild("UNAUTHORIZED USAGE! (ERROR #1)") IsNot Nothing Then Exit Sub
        Start()
    End Sub

    <Fact> Public Sub FirstStartWritesEvaluationRecordAndDefaults()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        ' The first start reports one error from loading empty settings, then writes the defaults.
        Assert.Equal({"ERROR LOAD SETTINGS: Attempting to deserialize an empty stream."}, Messages)
        Assert.Equal(Program & " 3.0", Form.Text)
        Dim record() As String = ParseLine(Decrypt(File.ReadAllLines(RegFile)(0)), "`")
        ' The record's date is today, and its machine field starts with the machine name followed
        ' by "|".
        Assert.Equal({CStr(Date.Today), Program, "3.0", "Jane Sample", "PM-XXXXX", sGetMachineID()}, record)
        Assert.StartsWith(Environment.MachineName & "|", record(5))
        hshAppSettings.Clear()
        ' The table is cleared first so that only values read from the file are checked: FirstRun
        ' "No", the F5 to F7 hotkeys and Quick Access on.
        LoadConfig()
        Assert.Equal("No", hshAppSettings("FirstRun"))
        Assert.Equal({"F5", "F6", "F7", "True"}, {hshAppSettings("Settings_UserNameKey"), hshAppSettings("Settings_PasswordKey"), hshAppSettings("Settings_ExtraKey"), hshAppSettings("Settings_QuickAccess")})
    End Sub

    <Fact> Public Sub SecondStartCountsDownTheEvaluation()
        If InChild() IsNot Nothing Then Exit Sub
        FirstStartThenExit()
        Dim output As String = StartAgain()
        ' A second start on the day of the first still reports 30 days remaining.
        Assert.Contains("MSG " & Program & ": 30 days remained.", output)
        Assert.Contains("STARTED " & Program & " 3.0 registered=False", output)
    End Sub

    <Fact> Public Sub ExpiredEvaluationEndsTheProgram()
        If InChild() IsNot Nothing Then Exit Sub
        FirstStartThenExit()
        ' A first-run date 31 days back, with this machine's ID, ends in expiry: the Register
        ' dialog closes and the main window never starts.
        WriteEvaluationRecord(Date.Today.AddDays(-31), sGetMachineID())
        Dim output As String = StartAgain()
        Assert.Contains("MSG EXPIRED EVALUATION VERSION!: Evaluation period has expired.  Please register " & Program & " v.3.0.", output)
        Assert.Contains("CLOSED Register " & Program, output)
        Assert.DoesNotContain("STARTED", output)
    End Sub

    <Fact> Public Sub RecordFromAnotherMachineStopsAtError2()
        If InChild() IsNot Nothing Then Exit Sub
        FirstStartThenExit()
        ' The right date with a different machine field stops the program with error 2 instead.
        WriteEvaluationRecord(Date.Today, "another machine")
        Dim output As String = StartAgain()
        Assert.Contains("MSG UNAUTHORIZED USAGE! (ERROR #2)", output)
        Assert.Contains("CLOSED Register " & Program, output)
        Assert.DoesNotContain("STARTED", output)
    End Sub

    <Fact> Public Sub EncryptRoundTrips()
        ' Round trips keep non-ASCII text and both separators, "~" and "`". Empty input gives
        ' Nothing in both directions.
        Assert.Equal("user~pässword`1", Decrypt(Encrypt("user~pässword`1")))
        Assert.NotEqual("secret", Encrypt("secret"))
        Assert.Null(Encrypt(""))
        Assert.Null(Decrypt(""))
    End Sub

    ''' <summary>
    ''' Undecryptable data gives Nothing. Data that is not DES output (such as the empty notes
    ''' file written for an account without notes) is passed over quietly; text that is not Base-64
    ''' is reported (Mono's text is not among those Decrypt keeps quiet about), not thrown.
    ''' </summary>
    <Fact> Public Sub UndecryptableInputGivesNothing()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        Messages.Clear()
        ' There are three bad inputs: a newline alone, eight Base-64 bytes that are not valid
        ' output, and "abc", which is not Base-64. Each gives Nothing, and only one error is
        ' reported.
        For Each bad As String In {vbLf, Convert.ToBase64String({1, 2, 3, 4, 5, 6, 7, 8}), "abc"}
            Dim result As String = "?"
            [Do](Sub() result = Decrypt(bad))
            Assert.Null(result)
        Next
        Assert.Equal(1, Messages.Count)
        Assert.StartsWith("ERROR: ", Messages(0))
    End Sub

    <Fact> Public Sub ParseLineSplitsOnEveryDelimiter()
        ' Empty fields between delimiters and after a trailing delimiter are kept.
        Assert.Equal({"a", "", "b c", ""}, ParseLine("a~~b c~", "~"))
        Assert.Equal({"x"}, ParseLine("x", "`"))
    End Sub

    <Fact> Public Sub ValidateFileNameReplacesEveryReservedCharacter()
        ' Each of the nine reserved characters becomes "-".
        Assert.Equal("a-b-c-d-e-f-g-h-i-j", sValidateFileName("a*b:c?d>e<f|g""h/i\j"))
        Assert.Equal("plain name.txt", sValidateFileName("plain name.txt"))
    End Sub

    <Fact> Public Sub SaveConfigThenLoadConfigRoundTrips()
        If InChild() IsNot Nothing Then Exit Sub
        ' The file path is set directly because the program is not started here. The Single and
        ' Boolean values come back with their types, and no other keys appear.
        sConfigFile = Path.Combine(Config, "PasswordsManager.cfg")
        hshAppSettings("Options_FontSize") = 9.75!
        hshAppSettings("Settings_QuickEdit") = True
        SaveConfig()
        hshAppSettings = New Hashtable
        LoadConfig()
        Assert.Equal(9.75!, hshAppSettings("Options_FontSize"))
        Assert.Equal(True, hshAppSettings("Settings_QuickEdit"))
        Assert.Equal(2, hshAppSettings.Count)
    End Sub
End Class
