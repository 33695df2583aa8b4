''' <summary>
''' Shows a tray icon that opens frmSettings when clicked. Create_tray builds the icon and close
''' removes it.
''' </summary>
Friend Class Tray_bas
    ''' <summary>
    ''' WithEvents is what lets the MouseClick handler below attach through its Handles clause.
    ''' </summary>
    Public WithEvents Anti_inkjet_dry As System.Windows.Forms.NotifyIcon

    Public Sub Create_tray()
        Try
            Me.Anti_inkjet_dry = New System.Windows.Forms.NotifyIcon
            Me.Anti_inkjet_dry.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
            Me.Anti_inkjet_dry.BalloonTipText = "Klick für Einstellungen"
            Me.Anti_inkjet_dry.BalloonTipTitle = "Anti inkjet dry"
            Me.Anti_inkjet_dry.Icon = My.Resources.Graphicloads_100_Flat_Print
            Me.Anti_inkjet_dry.Text = "Anti inkjet dry"
            Me.Anti_inkjet_dry.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    Public Sub close()
        Try
            If Not Me.Anti_inkjet_dry Is Nothing Then
                Try
                    Me.Anti_inkjet_dry.Visible = False
                Catch
                End Try
                ' Dispose still runs even if hiding fails. Setting the field to Nothing afterwards
                ' makes further close calls do nothing.
                Me.Anti_inkjet_dry.Dispose()
            End If
            Me.Anti_inkjet_dry = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Anti_inkjet_dry_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Anti_inkjet_dry.MouseClick
        Try
            ' A click only brings the form up when it is hidden.
            If Not frmSettings.Visible Then
                frmSettings.Visible = True
                frmSettings.Show()
                frmSettings.Activate()
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
