Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The settings window and Settings_cls, on the printers of stubs/printers.sh.
''' </summary>
Public Class Settings_Tests
    ''' <summary>
    ''' Settings.xml beside the assemblies, where Settings_cls keeps it; each test starts without it.
    ''' </summary>
    Private ReadOnly Settings_File As String = New XML_2010().Get_AppPath & "Settings.xml"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the delete runs before every test. The
    ''' assembly attribute above turns off parallel runs because all these tests share one
    ''' Settings.xml.
    ''' </summary>
    Public Sub New()
        File.Delete(Settings_File)
    End Sub

    <Fact>
    Public Sub Window_shows_the_settings_and_saves_the_changes()
        ' Setup's setters must store their values in the file. The form reads them through a
        ' second, fresh Settings_cls, so the test checks what was saved, not what one instance
        ' holds in memory.
        Dim Setup As New Settings_cls
        Setup.Intervall = 7
        Setup.Selected_Printers = New List(Of String) From {"Inkjet_Buero"}
        Main_bas.Settings = New Settings_cls
        Using frm As New frmSettings
            ' Show raises Load, which fills the printer list and the interval from
            ' Main_bas.Settings before the asserts run.
            frm.Show()
            Assert.Equal(7D, frm.nudIntervall.Value)
            Assert.Equal({"Inkjet_Buero"}, frm.clbPrinters.CheckedItems.Cast(Of String))
            frm.nudIntervall.Value = 21
            frm.clbPrinters.SetItemChecked(frm.clbPrinters.Items.IndexOf("Inkjet_Buero"), False)
            frm.clbPrinters.SetItemChecked(frm.clbPrinters.Items.IndexOf("Inkjet_Wohnzimmer"), True)
            ' Saving is expected to hide the form rather than close it, and to write both values
            ' so that the fresh Settings_cls below reads 21 and only Inkjet_Wohnzimmer.
            frm.btnSave.PerformClick()
            Assert.False(frm.Visible)
        End Using
        Dim Saved As New Settings_cls
        Assert.Equal(21, Saved.Intervall)
        Assert.Equal({"Inkjet_Wohnzimmer"}, Saved.Selected_Printers)
    End Sub

    <Fact>
    Public Sub Intervall_is_14_when_blank_or_not_a_number()
        ' Each pass writes the raw value straight through XML_2010, bypassing Settings_cls, so the
        ' fallback to 14 is tested on a value Settings_cls itself never wrote.
        For Each Stored As String In {"", "abc"}
            Dim XML As New XML_2010
            XML.Open(Settings_File)
            XML.Write("Settings", "Intervall", Stored)
            XML.Close()
            Assert.Equal(14, New Settings_cls().Intervall)
        Next
    End Sub

    <Fact>
    Public Sub Selected_Printers_are_installed_and_chosen_and_each_keeps_its_date()
        Dim Settings As New Settings_cls
        ' Kein_Drucker is expected to be dropped as not installed, and the two remaining names
        ' keep their given order.
        Settings.Selected_Printers = New List(Of String) From {"Inkjet_Buero", "Kein_Drucker", "Inkjet_Wohnzimmer"}
        Assert.Equal({"Inkjet_Buero", "Inkjet_Wohnzimmer"}, Settings.Selected_Printers)
        Settings.Selected_Printers = New List(Of String) From {"Inkjet_Wohnzimmer"}
        ' Inkjet_Buero is no longer chosen, yet its date is still expected to be stored and read
        ' back.
        Settings.LastPrintDate("Inkjet_Buero") = "2026-12-01"
        Settings.LastPrintDate("Inkjet_Wohnzimmer") = "2026-12-10"
        Dim Saved As New Settings_cls
        Assert.Equal({"Inkjet_Wohnzimmer"}, Saved.Selected_Printers)
        Assert.Equal("2026-12-01", Saved.LastPrintDate("Inkjet_Buero"))
        Assert.Equal("2026-12-10", Saved.LastPrintDate("Inkjet_Wohnzimmer"))
    End Sub
End Class
