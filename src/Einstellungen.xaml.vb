''' <summary>
''' Lets the user view and edit the application's saved settings in a window. When the window loads,
''' each value in My.Settings is copied into its text box or check box: serial port baud rate and
''' port name, font size and four margins for each of the clock, book number, song number and number
''' labels, and four on/off options. The button handler copies every control back, saves and closes.
''' The two handlers must stay in step, or a setting is shown stale or never stored.
''' </summary>
Public Class Einstellungen

    ''' <summary>
    ''' Runs on the window's Loaded event, when the controls already exist. It only fills them in;
    ''' nothing is written to My.Settings until the button is clicked.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        ' A Top of -1 puts the window's upper edge just above the top of the screen. Topmost keeps
        ' it over other windows while it is open.
        Top = -1
        Topmost = True

        txt_Baud.Text = My.Settings.Baud
        txt_Comport.Text = My.Settings.Comport

        txt_clk_margin_links.Text = My.Settings.lbl_clock_margin_links
        txt_clk_margin_oben.Text = My.Settings.lbl_clock_margin_oben
        txt_clk_margin_rechts.Text = My.Settings.lbl_clock_margin_rechts
        txt_clk_margin_unten.Text = My.Settings.lbl_clock_margin_unten
        txt_clk_fontsize.Text = My.Settings.lbl_clock_fontsize

        txt_booknumber_margin_links.Text = My.Settings.lbl_booknumber_margin_links
        txt_booknumber_margin_oben.Text = My.Settings.lbl_booknumber_margin_oben
        txt_booknumber_margin_rechts.Text = My.Settings.lbl_booknumber_margin_rechts
        txt_booknumber_margin_unten.Text = My.Settings.lbl_booknumber_margin_unten
        txt_booknumber_fontsize.Text = My.Settings.lbl_booknumber_fontsize

        txt_songnumber_fontsize.Text = My.Settings.lbl_songnumber_fontsize

        txt_songnumber_margin_links.Text = My.Settings.lbl_songnumber_margin_links
        txt_songnumber_margin_oben.Text = My.Settings.lbl_songnumber_margin_oben
        txt_songnumber_margin_rechts.Text = My.Settings.lbl_songnumber_margin_rechts
        txt_songnumber_margin_unten.Text = My.Settings.lbl_songnumber_margin_unten

        txt_number_fontsize.Text = My.Settings.lbl_number_fontsize

        txt_number_margin_links.Text = My.Settings.lbl_number_margin_links
        txt_number_margin_oben.Text = My.Settings.lbl_number_margin_oben
        txt_number_margin_rechts.Text = My.Settings.lbl_number_margin_rechts
        txt_number_margin_unten.Text = My.Settings.lbl_number_margin_unten

        chkbox_2Monitor.IsChecked = My.Settings.monitor2
        chkbox_USB_Anschluss.IsChecked = My.Settings.usbtastatur
        chkbox_serialport.IsChecked = My.Settings.Serialport
        chkbox_mit_2_bildschirmen.IsChecked = My.Settings.mit_2_bildschirmen
    End Sub

    ''' <summary>
    ''' Copies each control back into the setting it was loaded from. The in-memory My.Settings
    ''' values change at once, so code reading them in this run sees them even before Save.
    ''' </summary>
    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        My.Settings.Baud = txt_Baud.Text
        My.Settings.Comport = txt_Comport.Text

        My.Settings.lbl_clock_margin_links = txt_clk_margin_links.Text
        My.Settings.lbl_clock_margin_oben = txt_clk_margin_oben.Text
        My.Settings.lbl_clock_margin_rechts = txt_clk_margin_rechts.Text
        My.Settings.lbl_clock_margin_unten = txt_clk_margin_unten.Text
        My.Settings.lbl_clock_fontsize = txt_clk_fontsize.Text

        My.Settings.lbl_booknumber_fontsize = txt_booknumber_fontsize.Text

        My.Settings.lbl_booknumber_margin_links = txt_booknumber_margin_links.Text
        My.Settings.lbl_booknumber_margin_oben = txt_booknumber_margin_oben.Text
        My.Settings.lbl_booknumber_margin_rechts = txt_booknumber_margin_rechts.Text
        My.Settings.lbl_booknumber_margin_unten = txt_booknumber_margin_unten.Text

        My.Settings.lbl_songnumber_fontsize = txt_songnumber_fontsize.Text

        My.Settings.lbl_songnumber_margin_links = txt_songnumber_margin_links.Text
        My.Settings.lbl_songnumber_margin_oben = txt_songnumber_margin_oben.Text
        My.Settings.lbl_songnumber_margin_rechts = txt_songnumber_margin_rechts.Text
        My.Settings.lbl_songnumber_margin_unten = txt_songnumber_margin_unten.Text

        My.Settings.lbl_number_fontsize = txt_number_fontsize.Text

        My.Settings.lbl_number_margin_links = txt_number_margin_links.Text
        My.Settings.lbl_number_margin_oben = txt_number_margin_oben.Text
        My.Settings.lbl_number_margin_rechts = txt_number_margin_rechts.Text
        My.Settings.lbl_number_margin_unten = txt_number_margin_unten.Text

        My.Settings.usbtastatur = chkbox_USB_Anschluss.IsChecked
        My.Settings.monitor2 = chkbox_2Monitor.IsChecked
        My.Settings.Serialport = chkbox_serialport.IsChecked
        My.Settings.mit_2_bildschirmen = chkbox_mit_2_bildschirmen.IsChecked

        ' Save writes the values to the user's settings store so they survive a restart; without
        ' it the edits last only for this run.
        My.Settings.Save()
        ' Closing the window any other way skips this handler, so edits in the boxes are dropped
        ' and the settings keep their previous values.
        Me.Close()

    End Sub
End Class
