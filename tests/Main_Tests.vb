''' <summary>
''' The start's due rule and the tray icon. Printing itself needs Windows and is not called here.
''' </summary>
Public Class Main_Tests
    <Fact>
    Public Sub A_printer_is_due_when_never_printed_or_printed_Intervall_days_ago()
        Dim Today As New Date(2026, 12, 16)
        Assert.True(Main_bas.Is_Due("", 14, Today))
        Assert.False(Main_bas.Is_Due("2026-12-03", 14, Today))
        Assert.True(Main_bas.Is_Due("2026-12-02", 14, Today))
    End Sub

    <Fact>
    Public Sub Create_tray_shows_the_icon_and_close_takes_it_away()
        Dim Tray As New Tray_bas
        Tray.Create_tray()
        Assert.True(Tray.Anti_inkjet_dry.Visible)
        Assert.Equal("Anti inkjet dry", Tray.Anti_inkjet_dry.Text)
        Assert.NotNull(Tray.Anti_inkjet_dry.Icon)
        Tray.close()
        Assert.Null(Tray.Anti_inkjet_dry)
    End Sub
End Class
