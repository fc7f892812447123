' Drives a full-screen number display that shows the clock, a book letter with a song number, or a
' free number, depending on the shared mode value anzeige (0, 1 or 2). Key symbols arrive either
' from a serial keypad, whose first received character is translated in rx_DataReceived, or from
' the numeric keypad via MainWindow_KeyDown, and both paths feed RX_anzeige, the only place that
' moves between modes and edits the digit strings. RX_anzeige only changes fields, and the fast
' DispatcherTimer copies those fields into the labels and sets their visibility on the UI thread.
' Window_Loaded must run first to open the port, apply the layout from settings and start that
' timer.
Imports System.IO.Ports
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading

Class MainWindow
    ''' <summary>
    ''' Declared WithEvents so rx_DataReceived can bind to it with Handles; its settings are applied
    ''' only before Open, both in Window_Loaded and in Aktualisieren_Click.
    ''' </summary>
    WithEvents rx As New SerialPort
    ''' <summary>
    ''' Holds the single book letter or digit shown in mode 1; RX_anzeige sets it when mode 1 is
    ''' entered from mode 0 and toggles it there.
    ''' </summary>
    Private booknumber As String = ""
    ''' <summary>
    ''' Song digits for mode 1, kept to at most three characters by RX_anzeige.
    ''' </summary>
    Private songnumber As String = ""
    ''' <summary>
    ''' While False, every timer tick forces the window back to the top edge and Topmost;
    ''' Aktualisieren_Click resets it to False.
    ''' </summary>
    Dim andere_form_aktiv As Boolean = False
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Top = -1
        ' Normal state is set first because a maximized window cannot be moved; shifting Left past
        ' the primary screen width and then maximizing fills the screen to its right.
        If My.Settings.monitor2 = True Then
            WindowState = WindowState.Normal
            Left = SystemParameters.PrimaryScreenWidth + 100
            WindowState = WindowState.Maximized
        End If

        If My.Settings.mit_2_bildschirmen = True Then
            Dim zweitesFenster As New Window2
            zweitesFenster.Show()
        End If
 
        ' On a failed open the settings dialog is shown modally, and the later Aktualisieren_Click
        ' call tries to open the port again with whatever settings it left.
        If My.Settings.Serialport = True Then
            Try
                rx.BaudRate = My.Settings.Baud
                rx.DataBits = 8
                rx.Parity = Parity.None
                rx.PortName = My.Settings.Comport
                rx.StopBits = StopBits.One
                rx.Open()
            Catch ex As Exception
                Dim einstellungenFenster As New Einstellungen
                einstellungenFenster.ShowDialog()
            End Try
        End If

        ' Applies margins and font sizes from settings before the first tick makes any label
        ' visible.
        Aktualisieren_Click(Me, e)
        Dim dispatchertim As New DispatcherTimer
        AddHandler dispatchertim.Tick, AddressOf dispatchertim_tick
        ' TimeSpan(10) is ten ticks, one microsecond, so the timer fires as often as the
        ' dispatcher allows rather than on a fixed human-scale period.
        dispatchertim.Interval = New TimeSpan(10)
        dispatchertim.Start()
        Cursor = Cursors.None
    End Sub
    ''' <summary>
    ''' Besides refreshing the clock, this tick is the only place that turns mode changes into label
    ''' visibility and content, so edits made by RX_anzeige appear on the next tick.
    ''' </summary>
    Sub dispatchertim_tick(ByVal sender As Object, ByVal e As EventArgs)
        If andere_form_aktiv = False Then
            Top = -1
            Topmost = True
        End If

        ' One reading of the clock, so hour and minute always come from the same instant.
        Dim jetzt As Date = My.Computer.Clock.LocalTime
        ' Pads hour and minute to two digits each; for example 9:05 takes the first branch and
        ' shows "09:05", while 14:30 takes the last and shows "14:30".
        If jetzt.Hour < 10 Then
            If jetzt.Minute < 10 Then
                lbl_clock.Content = ("0" & jetzt.Hour & ":" & "0" & jetzt.Minute)
            Else
                lbl_clock.Content = ("0" & jetzt.Hour & ":" & jetzt.Minute)
            End If
        Else
            If jetzt.Minute < 10 Then
                lbl_clock.Content = (jetzt.Hour & ":" & "0" & jetzt.Minute)
            Else
                lbl_clock.Content = (jetzt.Hour & ":" & jetzt.Minute)
            End If
        End If

        ' Because the timer fires many times a minute, this reset runs on every tick throughout
        ' 22:00, so digits typed during that minute keep being cleared and mode 2 keeps being
        ' forced.
        If jetzt.Hour = 22 Then
            If jetzt.Minute = 0 Then
                number = ""
                anzeige = 2
            End If
        End If
        ' Like the 22:00 reset, this reapplies on every tick during 8:00, so any mode switch
        ' during that minute is undone back to the clock.
        If jetzt.Hour = 8 Then
            If jetzt.Minute = 0 Then
                anzeige = 0
            End If
        End If



        ' Only modes 0 to 2 change visibility; mode 3 matches no case, so the labels keep whatever
        ' visibility they had when mode 3 was entered.
        Select Case anzeige
            Case 0
                lbl_clock.Visibility = Visibility.Visible
                lbl_booknumber.Visibility = Visibility.Hidden
                lbl_songnumber.Visibility = Visibility.Hidden
                lbl_number.Visibility = Visibility.Hidden
            Case 1
                lbl_clock.Visibility = Visibility.Hidden
                lbl_booknumber.Visibility = Visibility.Visible
                lbl_songnumber.Visibility = Visibility.Visible
                lbl_number.Visibility = Visibility.Hidden
            Case 2
                lbl_clock.Visibility = Visibility.Hidden
                lbl_booknumber.Visibility = Visibility.Hidden
                lbl_songnumber.Visibility = Visibility.Hidden
                lbl_number.Visibility = Visibility.Visible
        End Select
        lbl_booknumber.Content = booknumber
        lbl_number.Content = number
        lbl_songnumber.Content = songnumber
    End Sub

    ''' <summary>
    ''' Runs on a thread the serial port supplies, not the UI thread, which is why it only calls
    ''' RX_anzeige to update fields and leaves all label work to the timer.
    ''' </summary>
    Private Sub rx_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles rx.DataReceived
        If e.EventType = SerialData.Chars Then
            ' ReadExisting can return several characters at once; only the first is used, so keys
            ' sent in one burst collapse to one key.
            Dim data As String = rx.ReadExisting
            Try
                ' An empty read makes Substring throw, and the empty Catch drops it; any character
                ' not listed here is ignored.
                Select Case data.Substring(0, 1)
                    Case "D"
                        RX_anzeige("7")
                    Case "C"
                        RX_anzeige("8")
                    Case "B"
                        RX_anzeige("9")
                    Case "#"
                        RX_anzeige("4")
                    Case "9"
                        RX_anzeige("5")
                    Case "8"
                        RX_anzeige("6")
                    Case "0"
                        RX_anzeige("1")
                    Case "6"
                        RX_anzeige("2")
                    Case "5"
                        RX_anzeige("3")
                    Case "*"
                        RX_anzeige("E")
                    Case "3"
                        RX_anzeige("0")
                    Case "2"
                        RX_anzeige("#")
                End Select
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Acts as a state machine on anzeige: the incoming symbol is interpreted by the current mode,
    ''' and "#" returns to the clock from modes 1, 2 and 3.
    ''' </summary>
    Sub RX_anzeige(rxdata As String)
        Select Case anzeige
            Case 0
                Select Case rxdata
                    ' "0" from the clock opens the free-number mode with an empty number instead
                    ' of picking a book.
                    Case "0"
                        anzeige = 2
                        number = ""
                    Case "1"
                        anzeige = 1
                        booknumber = "1"
                        songnumber = ""
                    Case "2"
                        anzeige = 1
                        booknumber = "2"
                        songnumber = ""
                    Case "3"
                        anzeige = 1
                        booknumber = "3"
                        songnumber = ""
                    Case "4"
                        anzeige = 1
                        booknumber = "4"
                        songnumber = ""
                    Case "5"
                        anzeige = 1
                        booknumber = "5"
                        songnumber = ""
                    Case "6"
                        anzeige = 1
                        booknumber = "6"
                        songnumber = ""
                    Case "7"
                        anzeige = 1
                        booknumber = "7"
                        songnumber = ""
                    Case "8"
                        anzeige = 1
                        booknumber = "8"
                        songnumber = ""
                    Case "9"
                        anzeige = 1
                        booknumber = "9"
                        songnumber = ""
                    ' Re-enters mode 1 without touching booknumber or songnumber, so the previous
                    ' selection shows again.
                    Case "]"
                        anzeige = 1
                    Case "E"
                        anzeige = 1
                        booknumber = "S"
                        songnumber = ""
                    Case "q"
                        anzeige = 1
                        booknumber = "H"
                        songnumber = ""
                    Case "w"
                        anzeige = 1
                        booknumber = "W"
                        songnumber = ""
                    Case "*"
                        anzeige = 1
                        booknumber = "E"
                        songnumber = ""
                    Case "/"
                        anzeige = 1
                        booknumber = "O"
                        songnumber = ""
                End Select
            ' Each digit shifts the song number left once it already holds three characters; for
            ' example "123" followed by "4" becomes "234".
            Case 1
                Select Case rxdata
                    Case "#"
                        anzeige = 0
                    Case "0"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "0"
                    Case "1"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "1"
                    Case "2"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "2"
                    Case "3"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "3"
                    Case "4"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "4"
                    Case "5"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "5"
                    Case "6"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "6"
                    Case "7"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "7"
                    Case "8"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "8"
                    Case "9"
                        If songnumber.Length > 2 Then
                            songnumber = songnumber.Substring(1)
                        End If
                        songnumber = songnumber & "9"
                    ' Toggles the book between "S" and "B"; any other book letter or digit is
                    ' replaced by "S".
                    Case "E"
                        If booknumber = "S" Then
                            booknumber = "B"
                        Else
                            booknumber = "S"
                        End If
                    ' Removes the last digit, and on a one-character or empty string leaves it
                    ' empty.
                    Case "-"
                        If songnumber.Length > 1 Then
                            songnumber = songnumber.Substring(0, songnumber.Length - 1)
                        Else
                            songnumber = ""
                        End If
                    ' Mode 3 accepts only "#", so after "*" all other input is ignored until "#"
                    ' brings back the clock.
                    Case "*"
                        anzeige = 3
                End Select
            ' Like mode 1 but with a four-character window; for example "1234" followed by "5"
            ' becomes "2345".
            Case 2
                Select Case rxdata
                    Case "#"
                        anzeige = 0
                    Case "0"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "0"
                    Case "1"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "1"
                    Case "2"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "2"
                    Case "3"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "3"
                    Case "4"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "4"
                    Case "5"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "5"
                    Case "6"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "6"
                    Case "7"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "7"
                    Case "8"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "8"
                    Case "9"
                        If number.Length > 3 Then
                            number = number.Substring(1)
                        End If
                        number = number & "9"
                    Case "-"
                        If number.Length > 1 Then
                            number = number.Substring(0, number.Length - 1)
                        Else
                            number = ""
                        End If
                End Select
            Case 3
                Select Case rxdata
                    Case "#"
                        anzeige = 0
                End Select
        End Select
    End Sub

    Private Sub Einstellungen_Click(sender As Object, e As RoutedEventArgs)
        Dim einstellungenFenster As New Einstellungen
        einstellungenFenster.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reapplies layout from settings and retries the serial port only when it is not already open,
    ''' so the port settings are not changed while it is open.
    ''' </summary>
    Private Sub Aktualisieren_Click(sender As Object, e As RoutedEventArgs)

        lbl_clock.Margin = New Thickness(My.Settings.lbl_clock_margin_links, My.Settings.lbl_clock_margin_oben, My.Settings.lbl_clock_margin_rechts, My.Settings.lbl_clock_margin_unten)
        lbl_clock.FontSize = My.Settings.lbl_clock_fontsize
        lbl_booknumber.Margin = New Thickness(My.Settings.lbl_booknumber_margin_links, My.Settings.lbl_booknumber_margin_oben, My.Settings.lbl_booknumber_margin_rechts, My.Settings.lbl_booknumber_margin_unten)
        lbl_booknumber.FontSize = My.Settings.lbl_booknumber_fontsize
        lbl_songnumber.Margin = New Thickness(My.Settings.lbl_songnumber_margin_links, My.Settings.lbl_songnumber_margin_oben, My.Settings.lbl_songnumber_margin_rechts, My.Settings.lbl_songnumber_margin_unten)
        lbl_songnumber.FontSize = My.Settings.lbl_songnumber_fontsize
        lbl_number.Margin = New Thickness(My.Settings.lbl_number_margin_links, My.Settings.lbl_number_margin_oben, My.Settings.lbl_number_margin_rechts, My.Settings.lbl_number_margin_unten)
        lbl_number.FontSize = My.Settings.lbl_number_fontsize
        If My.Settings.Serialport = True Then
            If rx.IsOpen = False Then
                Try
                    rx.BaudRate = My.Settings.Baud
                    rx.DataBits = 8
                    rx.Parity = Parity.None
                    rx.PortName = My.Settings.Comport
                    rx.StopBits = StopBits.One
                    rx.Open()
                Catch ex As Exception
                    ' Unlike the start-up path, a failed open here only shows a message, and the
                    ' display goes on running on keyboard input.
                    MsgBox("Leider konnte keine COM-Verbindung hergestellt werden. Bitte überprüfen Sie die Einstellungen", , "COM-Fehler")
                End Try
            End If
        End If
        andere_form_aktiv = False
    End Sub

    Private Sub MainWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Keypad keys are translated only when the usbtastatur setting is False, so the window
        ' does not react to keys while it is True.
        If My.Settings.usbtastatur = False Then
            Select Case e.Key
                Case Key.NumPad1
                    RX_anzeige("1")
                Case Key.NumPad2
                    RX_anzeige("2")
                Case Key.NumPad3
                    RX_anzeige("3")
                Case Key.NumPad4
                    RX_anzeige("4")
                Case Key.NumPad5
                    RX_anzeige("5")
                Case Key.NumPad6
                    RX_anzeige("6")
                Case Key.NumPad7
                    RX_anzeige("7")
                Case Key.NumPad8
                    RX_anzeige("8")
                Case Key.NumPad9
                    RX_anzeige("9")
                Case Key.NumPad0
                    RX_anzeige("0")
                Case Key.NumLock
                    RX_anzeige("#")
                Case Key.Enter
                    RX_anzeige("E")
                ' OemPlus and Add both send "q", so either key selects book "H" from the clock.
                Case Key.OemPlus
                    RX_anzeige("q")
                Case Key.Multiply
                    RX_anzeige("*")
                Case Key.Subtract
                    RX_anzeige("w")
                Case Key.Add
                    RX_anzeige("q")
                Case Key.Divide
                    RX_anzeige("/")
            End Select
        End If
    End Sub

    Private Sub About_Click(sender As Object, e As RoutedEventArgs)
        Dim aboutFenster As New Window1
        aboutFenster.ShowDialog()
    End Sub

    Private Sub MenuItem_Click(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub Beenden_Click(sender As Object, e As RoutedEventArgs)
        ' The flag is set before Close so that anything checking it while this window closes
        ' already sees True.
        beenden = True
        Me.Close()
    End Sub
End Class
