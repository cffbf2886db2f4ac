''' <summary>
''' Tests the settings file that startup creates and reads in a given folder under the ja-JP
''' culture. StartIn stands for one application start: it sets the folder and culture, runs
''' AppInitial and returns the file path. Calling it again on the same folder simulates a later
''' start. Keys come from GetCulcString so assertions use the culture's key text. The tests check
''' defaults, a value read back from disk, the reset of bad files, and a round trip through
''' AccessDefaultFile.
''' </summary>
Public Class SettingsFileTests
    Private Const HEADER As String = "AE SYSTEM SUPPORT TOOL PARAMETER FILE 2022.01.18"

    Private Shared Function StartIn(dir As String) As String
        mApp.DEFFOLDER = dir
        mApp.AppCulture = Globalization.CultureInfo.GetCultureInfo("ja-JP")
        mApp.AppInitial()
        Return Path.Combine(dir, mApp.DEFFILE)
    End Function

    Private Shared Function Key(selector As String) As String
        Return mApp.GetCulcString("", selector)
    End Function

    <Fact>
    Public Sub FirstStartWritesDefaults_LaterStartsRead_BadFileIsReset()
        ' A fresh folder for each run means the first start finds no file and must write the
        ' defaults.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "compass-" & Guid.NewGuid().ToString("N"))
        Dim file As String = StartIn(dir)
        Dim lines As String() = IO.File.ReadAllLines(file)
        Assert.Equal(HEADER, lines(0))
        Assert.Contains(Key("ini_GainValue") & ",1", lines)
        Assert.Contains(Key("ini_TeldebexEAddress") & ",192.168.000.100", lines)

        ' Only the gain line changes, from the default 1 to 4, so the next start shows that values
        ' are read from the file.
        IO.File.WriteAllLines(file, lines.Select(Function(l) If(l.StartsWith(Key("ini_GainValue") & ","), Key("ini_GainValue") & ",4", l)))
        StartIn(dir)
        Assert.Equal(4, mApp.pSys.Gain)

        ' A wrong header, or an address that does not parse, resets every value and rewrites the file.
        For Each bad In {{"WRONG HEADER", Key("ini_GainValue") & ",4"}, {HEADER, Key("ini_ConnectIP") & ",1.2.3"}}
            ' Each bad file also holds gain 4, so finding gain back at 1 shows a full reset rather
            ' than one skipped line.
            IO.File.WriteAllLines(file, {bad(0), Key("ini_GainValue") & ",4", bad(1)})
            StartIn(dir)
            Assert.Equal(1, mApp.pSys.Gain)
            Assert.Equal("192.168.000.100", mApp.ConnectIp)
            Assert.Equal(HEADER, IO.File.ReadAllLines(file)(0))
        Next
    End Sub

    <Fact>
    Public Sub SettingsSavedAndReadBackUnderJapaneseKeys()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "compass-" & Guid.NewGuid().ToString("N"))
        Dim file As String = StartIn(dir)
        Dim saved As String = Path.Combine(dir, "saved.csv")
        With mApp.pSys
            .Connect = 1 : .NumCom = "/dev/ttyUSB0" : .MelEAddr = "010.000.000.005" : .MelEPort = "4000"
            .NetMask = "255.255.000.000" : .MelSecPcAddr = "010.000.000.009" : .YGRAPH(0) = 3 : .YGRAPH(1) = 2
            .MAXVALUE(0) = 4000 : .MAXVALUE(1) = 1000000.0 : .MAXVALUE(2) = 1234 : .MAXVALUE(3) = 600 : .MAXVALUE(4) = 30
            .FOLDER = Path.Combine(dir, "data") : .Gain = 5 : .Hpf = 4 : .Cross = 1 : .Threshold = 42
            .TxInterval = 2 : .AxisSel = 3 : .Apportion = 7 : .SensCheck = 1 : .AppNum = 2 : .FORMAT = 1
        End With
        mApp.ConnectIp = "127.000.000.002"
        mApp.ConnectPort = "10400"
        Dim before As ClsVar = mApp.pSys
        Assert.True(mApp.AccessDefaultFile(saved, True))

        StartIn(dir)
        Assert.True(mApp.AccessDefaultFile(saved, False))
        ' Array fields are compared separately below, element by element.
        Dim fields = GetType(ClsVar).GetFields().Where(Function(f) Not f.FieldType.IsArray)
        Assert.All(fields, Sub(f) Assert.Equal(f.GetValue(before), f.GetValue(mApp.pSys)))
        Assert.Equal(before.YGRAPH, mApp.pSys.YGRAPH)
        Assert.Equal(before.MAXVALUE, mApp.pSys.MAXVALUE)
        Assert.Equal({"127.000.000.002", "10400"}, {mApp.ConnectIp, mApp.ConnectPort})

        ' Reading a file that does not exist reports failure.
        Assert.False(mApp.AccessDefaultFile(Path.Combine(dir, "missing.csv"), False))
    End Sub
End Class
