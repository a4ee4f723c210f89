Imports System.Windows.Forms
Imports Trackstick_IO.UnitsOfMeasurement
Imports Xunit

' Mono's Windows Forms does not take forms on several threads at once, so test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub OptionsStoredByOkAreReadBackAfterAFreshLoad()
        ' Finally resets the settings, so stored options don't carry into later tests even if an
        ' assert fails.
        Try
            Using frm As New LorriNor.FormPreferences
                frm.Show()
                frm.optKPH.Checked = True
                frm.opt24Hour.Checked = True
                frm.optSpecificTimeZone.Checked = True
                frm.cboTimeZone.SelectedItem = "(GMT-04:30)"
                frm.OK_Button.PerformClick()
            End Using
            ' Reload reads the options back from storage, so the asserts check what OK stored, not
            ' values held in memory.
            LorriNor.My.Settings.Reload()
            Assert.Equal(SpeedUnit.KilometersPerHour, LorriNor.FormPreferences.SpeedUnit)
            Assert.Equal("HH:mm", LorriNor.FormPreferences.TimeFormat)
            Assert.Equal("(GMT-04:30)", LorriNor.FormPreferences.TimeZone)
            Using frm As New LorriNor.FormPreferences
                frm.Show()
                Assert.True(frm.optKPH.Checked)
                ' Closes the form without storing anything.
                frm.Cancel_Button.PerformClick()
            End Using
        Finally
            LorriNor.My.Settings.Reset()
        End Try
    End Sub

    <Theory>
    <InlineData("(GMT-04:30)", -4.5)>
    <InlineData("(GMT)", 0)>
    Public Sub TimeDifferenceOfTheTimeZoneStrings(ByVal zone As String, ByVal hours As Double)
        ' "(GMT-04:30)" gives -4.5 and "(GMT)" gives 0. CDbl makes the comparison between Doubles.
        Assert.Equal(hours, CDbl(LorriNor.FormPreferences.GetTimeDiffGMT(zone)))
    End Sub

    <Fact>
    Public Sub MainWindowOpensAndCloses()
        Dim frm As New LorriNor.FormMain
        frm.Show()
        Application.DoEvents()
        Assert.True(frm.IsMdiContainer)
        ' DoEvents lets the close be processed before IsDisposed is checked.
        frm.ExitApp()
        Application.DoEvents()
        Assert.True(frm.IsDisposed)
    End Sub

End Class
