Imports System.IO

''' <summary>
''' XML_2010's public calls and Item_CLS, each test on a file of its own in the temp folder.
''' </summary>
Public Class XML_2010_Tests
    ''' <summary>
    ''' Each test instance gets its own GUID-named file, so tests never see one another's data.
    ''' </summary>
    Private ReadOnly Test_File As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".xml")

    <Fact>
    Public Sub A_flushed_value_is_read_back_and_a_missing_key_is_added()
        Dim XML As New XML_2010
        Assert.True(XML.Open(Test_File))
        Assert.True(XML.Write("Settings", "Intervall", "7"))
        ' Flush is what makes the value visible to a second XML_2010 opened on the same path.
        XML.Flush()
        Dim Reopened As New XML_2010
        Reopened.Open(Test_File)
        Assert.Equal("7", Reopened.Read("Settings", "Intervall"))
        ' A missing key reads as an empty string. The next line expects the key to appear in the
        ' file afterwards, so Read adds it and writes it out.
        Assert.Equal("", Reopened.Read("Settings", "Fehlt"))
        Assert.Contains("Fehlt", File.ReadAllText(Test_File))
    End Sub

    <Fact>
    Public Sub Sections_are_read_listed_and_deleted()
        Dim XML As New XML_2010
        XML.Open(Test_File)
        XML.Write("Printers", "1", "Inkjet_Buero")
        XML.Write("Printers", "2", "Inkjet_Wohnzimmer")
        XML.Write("Settings", "Intervall", "7")
        Dim Keys As String() = Nothing
        Dim Values As String() = Nothing
        ' The count is returned, and the ByRef arrays are filled in write order: key "1" with
        ' Inkjet_Buero, key "2" with Inkjet_Wohnzimmer.
        Assert.Equal(2, XML.Read_Section("Printers", Keys, Values))
        Assert.Equal({"1", "2"}, Keys)
        Assert.Equal({"Inkjet_Buero", "Inkjet_Wohnzimmer"}, Values)
        ' An unknown section gives 0 and leaves both arrays Nothing. Yet "Leer" is listed as a
        ' third section below, so reading it has created it empty.
        Assert.Equal(0, XML.Read_Section("Leer", Keys, Values))
        Assert.Null(Keys)
        Assert.Null(Values)
        Dim Sections As String() = Nothing
        ' Sections are listed in the order they came into being: Printers and Settings by writing,
        ' Leer by the read above.
        Assert.Equal(3, XML.Read_Section_Names(Sections))
        Assert.Equal({"Printers", "Settings", "Leer"}, Sections)
        Assert.True(XML.Delete_Section("Printers"))
        Assert.Equal(2, XML.Read_Section_Names(Sections))
        Assert.Equal({"Settings", "Leer"}, Sections)
    End Sub

    <Fact>
    Public Sub Open_rebuilds_a_broken_file_and_refuses_a_blank_name_and_Close_ends_reading()
        ' The file holds text that is not XML. Open is still expected to succeed, leaving a file
        ' with an <XML> root and no values.
        File.WriteAllText(Test_File, "kein XML")
        Dim XML As New XML_2010
        Assert.True(XML.Open(Test_File))
        Assert.Equal("", XML.Read("Settings", "Intervall"))
        Assert.Contains("<XML>", File.ReadAllText(Test_File))
        XML.Close()
        ' After Close, reads give empty strings and writes return False.
        Assert.Equal("", XML.Read("Settings", "Intervall"))
        Assert.False(XML.Write("Settings", "Intervall", "7"))
        ' A whitespace-only file name is refused.
        Assert.False(New XML_2010().Open(" "))
    End Sub

    <Fact>
    Public Sub A_normal_forms_bounds_come_back_and_a_minimized_forms_are_not_saved()
        Dim XML As New XML_2010
        XML.Open(Test_File)
        ' Manual placement keeps the bounds exactly as set.
        Using frm As New Form With {.Name = "frmTest", .StartPosition = FormStartPosition.Manual}
            frm.Bounds = New Drawing.Rectangle(40, 50, 300, 200)
            Assert.True(XML.Save_form(frm))
            ' The bounds are changed first, so the restore by Load_form can be seen.
            frm.Bounds = New Drawing.Rectangle(0, 0, 150, 150)
            Assert.True(XML.Load_form(frm))
            Assert.Equal(New Drawing.Rectangle(40, 50, 300, 200), frm.Bounds)
        End Using
        ' Save_form still returns True for a minimized form, but it is expected to write no keys
        ' under that form's name.
        Using frm As New Form With {.Name = "frmMinimized", .WindowState = FormWindowState.Minimized}
            Assert.True(XML.Save_form(frm))
            Dim Keys As String() = Nothing
            Dim Values As String() = Nothing
            Assert.Equal(0, XML.Read_Section("frmMinimized", Keys, Values))
        End Using
    End Sub

    <Fact>
    Public Sub An_Item_shows_its_Text_in_a_ComboBox()
        Using cbo As New ComboBox
            ' The combo box is expected to display the first argument, not the second.
            cbo.Items.Add(New XML_2010.Item_CLS("Inkjet_Buero", "1"))
            Assert.Equal("Inkjet_Buero", cbo.GetItemText(cbo.Items(0)))
        End Using
    End Sub
End Class
