' Runs the program's windows as a user does, against the sensor unit stand-in on loopback.
' A timer acts on a window once it is open, so it also works inside the program's modal loops.
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Harness
    Public Const UNIT_ADDRESS As String = "127.0.0.3"
    Public Const UNIT_PORT As Integer = 10351
    Private unitThread As Thread

    ''' <summary>A fresh settings folder whose file points the program at the stand-in.</summary>
    Public Function PrepareSettings(Optional port As Integer = UNIT_PORT) As String
        If unitThread Is Nothing Then
            unitThread = New Thread(Sub() SensorUnit.SensorUnit.Main({UNIT_ADDRESS, UNIT_PORT.ToString()})) With {.IsBackground = True}
            unitThread.Start()
        End If
        Dim dir As String = Path.Combine(Path.GetTempPath(), "compass-" & Guid.NewGuid().ToString("N"))
        mApp.DEFFOLDER = dir
        mApp.AppCulture = Globalization.CultureInfo.GetCultureInfo("ja-JP")
        mApp.AppInitial()
        mApp.pSys.Connect = 1
        mApp.ConnectIp = "127.000.000.003"
        mApp.ConnectPort = port.ToString()
        mApp.pSys.FOLDER = Path.Combine(dir, "SaveData")
        mApp.AccessDefaultFile(Path.Combine(dir, mApp.DEFFILE), True)
        Return dir
    End Function

    ''' <summary>Shows the main window and picks the type in the selection dialog.</summary>
    Public Function StartMain(Optional quattro As Boolean = False) As FMain
        WhenOpen(Of fSelect)(Sub(f) CType(If(quattro, f.btnQuattro, f.btnUno), Button).PerformClick())
        Dim main As FMain = Global.COMPASS.My.MyProject.Forms.FMain
        main.Show()
        Return main
    End Function

    Public Sub CloseMain(main As FMain)
        main.Close()
        main.Dispose()
    End Sub

    ''' <summary>Runs act on a started main window, closes it, and returns the settings folder.</summary>
    Public Function WithMain(act As Action(Of FMain), Optional quattro As Boolean = False, Optional port As Integer = UNIT_PORT) As String
        Dim dir As String = PrepareSettings(port)
        Dim main As FMain = StartMain(quattro)
        Try
            act(main)
        Finally
            CloseMain(main)
        End Try
        Return dir
    End Function

    ''' <summary>Measures from the start button until stopWhen holds (or 15 s), then stops.</summary>
    Public Sub Measure(main As FMain, stopWhen As Func(Of Boolean))
        RunWhen(Function() mApp.fMeasFlag AndAlso stopWhen(), Sub() main.btnStart.PerformClick())
        main.btnStart.PerformClick()
    End Sub

    ''' <summary>Opens the settings dialog from the menu, runs steps in it, then closes it.</summary>
    Public Sub InSettings(main As FMain, steps As Action(Of fSetting))
        Dim failure As Exception = Nothing
        WhenOpen(Of fSetting)(Sub(s)
                                  Try
                                      steps(s)
                                  Catch ex As Exception
                                      failure = ex
                                  Finally
                                      s.btnClose.PerformClick()
                                  End Try
                              End Sub)
        main.SettingToolStripMenuItem.PerformClick()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Runs act on the first open window of type T, from a timer.</summary>
    Public Sub WhenOpen(Of T As Form)(act As Action(Of T))
        Dim open As Func(Of T) = Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
        ' As a user's click would, the window is brought to the front first: under Mono, a window
        ' acted on before it is active may not yet run its modal loop, and ignores its Close.
        RunWhen(Function()
                    Dim f As T = open()
                    If f Is Nothing OrElse Form.ActiveForm Is f Then Return f IsNot Nothing
                    f.Activate()
                    Return False
                End Function, Sub() If open() IsNot Nothing Then act(open()))
    End Sub

    ''' <summary>Runs act once cond holds, or when the time is up, from a timer.</summary>
    Public Sub RunWhen(cond As Func(Of Boolean), act As Action, Optional seconds As Double = 15)
        Dim limit As DateTime = Now.AddSeconds(seconds)
        Dim tm As New Windows.Forms.Timer With {.Interval = 20}
        AddHandler tm.Tick, Sub()
                                If Not cond() AndAlso Now < limit Then Return
                                tm.Stop()
                                tm.Dispose()
                                act()
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Pumps messages until cond holds; False after the time limit.</summary>
    Public Function WaitFor(cond As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim limit As DateTime = Now.AddSeconds(seconds)
        Do Until cond()
            If Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    ''' <summary>Raises a control's event as the user's action or the window manager would (OnLeave, OnActivated, ...).</summary>
    Public Sub Raise(c As Control, onEvent As String, e As EventArgs)
        c.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Sets a text box as the user types it, then leaves it.</summary>
    Public Sub TypeInto(box As TextBox, text As String)
        box.Text = text
        Raise(box, "OnLeave", EventArgs.Empty)
    End Sub
End Module

''' <summary>Answers every message box with OK while it lives, keeping their texts.</summary>
Class MessageAnswers
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly tm As New Windows.Forms.Timer With {.Interval = 20}
    Private ReadOnly answered As New HashSet(Of fMessage)

    Public Sub New()
        AddHandler tm.Tick, Sub()
                                For Each m In Application.OpenForms.OfType(Of fMessage)().Where(Function(f) f.Visible).ToList()
                                    ' A box is answered until it closes, its text kept once.
                                    If answered.Add(m) Then Texts.Add(m.Label1.Text)
                                    m.Button1.PerformClick()
                                Next
                            End Sub
        tm.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tm.Dispose()
    End Sub
End Class

''' <summary>Keeps what the program writes to the console, such as the commands it sends.</summary>
Class ConsoleLog
    Implements IDisposable
    Private ReadOnly before As TextWriter = Console.Out
    Private ReadOnly log As New StringWriter

    Public Sub New()
        Console.SetOut(TextWriter.Synchronized(log))
    End Sub

    Public Overrides Function ToString() As String
        Return log.ToString()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Console.SetOut(before)
    End Sub
End Class
