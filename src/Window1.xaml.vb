' Once loaded, the window sits one unit above the top edge and stays above other windows.
Imports System.Windows
Imports System.Windows.Controls

Class Window1
    Private Sub RichTextBox_TextChanged(sender As Object, e As TextChangedEventArgs)

    End Sub

    Private Sub Window1_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Me.Top = -1
        Me.Topmost = True
    End Sub
End Class
