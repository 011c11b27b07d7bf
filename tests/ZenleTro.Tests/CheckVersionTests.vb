Imports ZenleTro

''' <summary>
''' The main window's version check: its timer (started by the designer, every 3 s) ticks once after the
''' start, asks the vendor's version service (not reached from here: no version known) and stops.
''' </summary>
<Collection("Program")>
Public Class CheckVersionTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub TheVersionIsCheckedOnceAfterTheStart()
        Dim waited As Stopwatch = Stopwatch.StartNew()
        ' Only the tick stops the timer.
        Fx.Drive(Sub()
                     While Fx.Main.TimerCheckVersion.Enabled AndAlso waited.ElapsedMilliseconds < 10000
                         Application.DoEvents()
                         Threading.Thread.Sleep(50)
                     End While
                 End Sub)
        Assert.False(Fx.Main.TimerCheckVersion.Enabled)
        Assert.False(Tools.Common.NewVersionAvailable)
    End Sub
End Class
