''' <summary>
''' Runs the whole application, fills the main form's three boxes once the message loop idles,
''' closes it, then reloads stored settings to check the values were saved.
''' </summary>
Public Class AppTests
    <Fact>
    Public Sub ValuesTypedInTheMainFormAreSavedOnShutdown()
        Dim typed = {Guid.NewGuid().ToString(), Guid.NewGuid().ToString(), ""}
        ' Starting non-empty makes a blank value that was never saved fail the assertion.
        Global.My.Settings.startsettings = "emptied on purpose below"
        Dim onIdle As EventHandler = Nothing
        onIdle = Sub()
                     ' Application.Idle fires repeatedly, so detaching first makes this run once.
                     RemoveHandler Application.Idle, onIdle
                     Dim form = Global.My.Forms.Form1
                     ' Box order must match the setting order in Form1.
                     Dim boxes = form.Controls.OfType(Of TextBox)().ToArray()
                     For i = 0 To 2
                         boxes(i).Text = typed(i)
                     Next
                     form.Close()
                 End Sub
        AddHandler Application.Idle, onIdle
        Global.My.Application.Run(New String() {})

        ' Reload drops in-memory values, so only saved ones are compared.
        Global.My.Settings.Reload()
        Assert.Equal(typed, {Global.My.Settings.source, Global.My.Settings.Dest, Global.My.Settings.startsettings})
    End Sub
End Class
