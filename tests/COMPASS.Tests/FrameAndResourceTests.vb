''' <summary>
''' Checks, outside the window harness, how a measurement frame in the serial buffer is parsed or
''' rejected, how opening a missing serial port fails, and that the string resources are complete.
''' xUnit makes one instance per test, so the constructor resets the shared program state before
''' each test and Dispose turns fDataActive off after it.
''' </summary>
Public Class FrameAndResourceTests
    Implements IDisposable
    ''' <summary>A measurement frame as the unit sends it, with its checksum.</summary>
    Private Shared Sub LoadFrame(Optional ms As Integer = 250, Optional amp As Integer = 1200)
        Dim f(32) As Byte
        f(0) = &H70
        f(2) = CByte(ms >> 8) : f(3) = CByte(ms And &HFF)
        f(5) = 7 : f(7) = 8 : f(9) = 9
        f(10) = CByte(amp >> 8) : f(11) = CByte(amp And &HFF)
        f(17) = 100
        f(19) = 50
        f(25) = 12
        ' &H31 holds interval index 1 in the low nibble and apportion 3 in the high one, read back
        ' as rEdgeTime and rApportion.
        f(26) = &H31
        f(31) = &H21
        f(32) = mFpga.GetSumCheck(f, 32)
        Array.Copy(f, mSerial.SerBuf, 33)
    End Sub

    Public Sub New()
        mApp.AppCulture = Globalization.CultureInfo.GetCultureInfo("ja-JP")
        mApp.pSys = New ClsVar()
        mDisplay.GCls = New ClsGRAPH()
        mApp.DataSaveFlag = 0
        ' Drawing is left out here: the window tests draw real frames.
        mApp.fDataActive = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mApp.fDataActive = False
    End Sub

    <Fact>
    Public Sub FrameParsed_BadChecksumAndOutOfRangeRejected()
        LoadFrame()
        Assert.True(mFpga.GetDataStore())
        Assert.Equal({1200.0, 100.0, 50.0, 12.0}, {mFpga.rAmp, mFpga.rEng, mFpga.rRms, mFpga.rCounts})
        Assert.Equal({1, 3, &H21}, {mFpga.rEdgeTime, mFpga.rApportion, mFpga.rVer})
        Assert.Equal(1200.0, mDisplay.GCls.gData(0))

        LoadFrame()
        ' Flipping one bit of the checksum must be enough to have the frame rejected.
        mSerial.SerBuf(32) = CByte(mSerial.SerBuf(32) Xor 1)
        Assert.False(mFpga.GetDataStore())
        ' 1000 ms is one past the largest millisecond, and 5001 is just over the 5000 amplitude
        ' limit.
        LoadFrame(ms:=1000)
        Assert.False(mFpga.GetDataStore())
        LoadFrame(amp:=5001)
        Assert.False(mFpga.GetDataStore())
    End Sub

    <Fact>
    Public Sub SerialOpenWithoutPortObjectReportsFailure()
        mSerial.sPort = Nothing
        mApp.pSys.NumCom = "/nonexistent/ttyCOMPASS"
        Using answers As New MessageAnswers()
            Assert.False(mSerial.SerialPortOpen())
            Assert.Single(answers.Texts)
        End Using
        ' Disposing the default instance makes the next access to My.Forms.FMain create a fresh
        ' window.
        Global.COMPASS.My.MyProject.Forms.FMain.Dispose()
    End Sub

    <Fact>
    Public Sub EveryJapaneseStringPresent_SettingsKeysDistinct()
        Dim props = GetType(Global.COMPASS.My.Resources.Resources).GetProperties().Where(Function(p) p.PropertyType Is GetType(String))
        Assert.Equal(166, props.Count())
        Assert.All(props, Sub(p) Assert.False(String.IsNullOrEmpty(CStr(p.GetValue(Nothing))), p.Name))
        Dim keys = props.Where(Function(p) p.Name.StartsWith("ini_")).Select(Function(p) CStr(p.GetValue(Nothing))).ToList()
        Assert.Equal(keys.Count, keys.Distinct().Count())
        Assert.DoesNotContain(keys, Function(k) k.Contains(","))
        Assert.NotEqual(mApp.GetCulcString("", "main_start"), mApp.GetCulcString("", "main_stop"))
    End Sub
End Class
