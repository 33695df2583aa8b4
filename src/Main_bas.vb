''' <summary>
''' The start: holds the program's one Settings_cls and Tray_bas, shows the tray icon and prints a
''' page on each chosen printer that is due, at the start and then every hour.
''' </summary>
Module Main_bas
    Friend Settings As Settings_cls
    Friend Tray As Tray_bas
    Private Page As RTF_CLS
    Private WithEvents Print_Timer As System.Windows.Forms.Timer

    Public Sub Main()
        Try
            Settings = New Settings_cls
            Tray = New Tray_bas
            Tray.Create_tray()
            Tray.Anti_inkjet_dry.ShowBalloonTip(5000)
            Print_Due()
            Print_Timer = New System.Windows.Forms.Timer
            Print_Timer.Interval = 60 * 60 * 1000
            Print_Timer.Start()
            Application.Run()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Print_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Print_Timer.Tick
        Try
            Print_Due()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A printer is due when it has never printed, its date is not a date, or it printed Intervall
    ''' days before Today or earlier.
    ''' </summary>
    Friend Function Is_Due(ByVal LastPrintDate As String, ByVal Intervall As Integer, ByVal Today As Date) As Boolean
        Try
            If Not IsDate(LastPrintDate) Then Return True
            Return CDate(LastPrintDate).Date.AddDays(Intervall) <= Today.Date
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Prints the page on every chosen printer that is due and, once printed, records today as its
    ''' LastPrintDate.
    ''' </summary>
    Private Sub Print_Due()
        Try
            For Each Printername As String In Settings.Selected_Printers
                If Is_Due(Settings.LastPrintDate(Printername), Settings.Intervall, Date.Today) Then
                    If Page Is Nothing Then Page = Create_Page()
                    If Page.Print(Printername) Then Settings.LastPrintDate(Printername) = Format(Date.Today, "yyyy-MM-dd")
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A RichTextBox that no window shows, with a line in each ink: cyan, magenta, yellow and black.
    ''' </summary>
    Private Function Create_Page() As RTF_CLS
        Dim RTF As New RichTextBox
        Try
            For Each Ink As Color In New Color() {Color.Cyan, Color.Magenta, Color.Yellow, Color.Black}
                RTF.SelectionFont = New Font("Arial", 28, FontStyle.Bold)
                RTF.SelectionColor = Ink
                RTF.SelectedText = "Anti inkjet dry" & vbCrLf
            Next
        Catch ex As Exception

        End Try
        Return New RTF_CLS(RTF)
    End Function
End Module
