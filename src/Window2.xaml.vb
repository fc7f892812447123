' This is a full-screen display window. On load it maximizes, hides the cursor and starts a
' DispatcherTimer. Each tick reapplies label layout from My.Settings, shows the local time as
' HH:MM, and switches between the clock and the number at fixed times. The tick reads Module1's
' number and beenden and both reads and writes anzeige.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading

Class Window2
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Me.WindowState = WindowState.Normal
        ' Puts the normal-state window 100 units past the primary screen's width before
        ' maximizing, so the maximize applies at that position.
        Me.Left = SystemParameters.PrimaryScreenWidth + 100
        Me.WindowState = WindowState.Maximized

        Dim dispatchertim As New DispatcherTimer()
        AddHandler dispatchertim.Tick, AddressOf dispatchertim_tick
        ' New TimeSpan(10) is 10 ticks, which is one microsecond, so the timer fires as often as
        ' the dispatcher allows.
        dispatchertim.Interval = New TimeSpan(10)
        dispatchertim.Start()
        Me.Cursor = Cursors.None
    End Sub

    Public Sub dispatchertim_tick(sender As Object, e As EventArgs)
        ' Layout is set again on every tick, so settings changed while the window is running take
        ' effect at the next tick.
        lbl_clock.Margin = New Thickness(My.Settings.lbl_clock_margin_links, My.Settings.lbl_clock_margin_oben, My.Settings.lbl_clock_margin_rechts, My.Settings.lbl_clock_margin_unten)
        lbl_clock.FontSize = My.Settings.lbl_clock_fontsize
        lbl_number.Margin = New Thickness(My.Settings.lbl_number_margin_links, My.Settings.lbl_number_margin_oben, My.Settings.lbl_number_margin_rechts, My.Settings.lbl_number_margin_unten)
        lbl_number.FontSize = My.Settings.lbl_number_fontsize


        ' One reading of the clock, so hour and minute always come from the same instant.
        Dim jetzt As Date = My.Computer.Clock.LocalTime
        ' Pads hour and minute to two digits. For example, 7:05 becomes "07:05" and 14:30 stays
        ' "14:30".
        If jetzt.Hour < 10 Then
            If jetzt.Minute < 10 Then
                lbl_clock.Content = "0" & jetzt.Hour & ":0" & jetzt.Minute
            Else
                lbl_clock.Content = "0" & jetzt.Hour & ":" & jetzt.Minute
            End If
        Else
            If jetzt.Minute < 10 Then
                lbl_clock.Content = jetzt.Hour & ":0" & jetzt.Minute
            Else
                lbl_clock.Content = jetzt.Hour & ":" & jetzt.Minute
            End If
        End If

        ' Because the timer fires many times a minute, anzeige is set again throughout 22:00 and
        ' 08:00 and otherwise keeps its last value. A value other than 0 or 2 leaves both
        ' visibilities as they were.
        If jetzt.Hour = 22 Then
            If jetzt.Minute = 0 Then
                anzeige = 2
            End If
        End If

        If jetzt.Hour = 8 Then
            If jetzt.Minute = 0 Then
                anzeige = 0
            End If
        End If

        Select Case anzeige
            Case 0
                lbl_clock.Visibility = Visibility.Visible
                lbl_number.Visibility = Visibility.Hidden
            Case 2
                lbl_clock.Visibility = Visibility.Hidden
                lbl_number.Visibility = Visibility.Visible
        End Select

        ' The number is copied on every tick even while its label is hidden, so it is already
        ' current when mode 2 begins.
        lbl_number.Content = number

        ' The close request is polled, so setting beenden stops this timer and closes this window
        ' at the next tick.
        If beenden = True Then
            DirectCast(sender, DispatcherTimer).Stop()
            Me.Close()
        End If

    End Sub
End Class
