''' <summary>
''' Builds a settings window with one label and one text box per named setting, each box bound to
''' the My.Settings property of the same name and stacked 30 pixels below the last.
''' </summary>
Public Class Form1
    Inherits Form

    Public Sub New()
        Text = "Settings"
        Dim y = 12
        For Each setting In {"source", "Dest", "startsettings"}
            Controls.Add(New Label With {.Text = setting, .Location = New Point(12, y + 3)})
            Dim box As New TextBox With {.Location = New Point(120, y), .Width = 150}
            ' OnPropertyChanged writes every edit to My.Settings at once rather than on losing
            ' focus.
            box.DataBindings.Add(New Binding("Text", My.Settings, setting, True, DataSourceUpdateMode.OnPropertyChanged))
            Controls.Add(box)
            y += 30
        Next
    End Sub
End Class
