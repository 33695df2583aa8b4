''' <summary>
''' Edits the interval and the chosen printers through the program's one Settings_cls.
''' </summary>
Public Class frmSettings

    ''' <summary>
    ''' Lists every installed printer, those of Selected_Printers checked, and shows the interval.
    ''' </summary>
    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim Selected As List(Of String) = Main_bas.Settings.Selected_Printers
            clbPrinters.Items.Clear()
            For Each sPrinter As String In Drawing.Printing.PrinterSettings.InstalledPrinters
                clbPrinters.Items.Add(sPrinter, Selected.Contains(sPrinter))
            Next
            nudIntervall.Value = Main_bas.Settings.Intervall
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            Dim Printers As New List(Of String)
            For Each sPrinter As String In clbPrinters.CheckedItems
                Printers.Add(sPrinter)
            Next
            Main_bas.Settings.Intervall = nudIntervall.Value
            Main_bas.Settings.Selected_Printers = Printers
            Me.Hide()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Try
            Main_bas.Tray.close()
            Application.Exit()
        Catch ex As Exception

        End Try
    End Sub
End Class
