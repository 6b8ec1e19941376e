Imports System.Reflection

' Raises events the way Windows Forms does, through the controls' protected On... methods.
Friend Module Events

    ''' <summary>
    ''' Finds the protected On... method on the control or an ancestor by reflection and invokes it.
    ''' This runs the attached handlers synchronously without a message loop or focus. Any exception
    ''' a handler throws surfaces wrapped in TargetInvocationException.
    ''' </summary>
    Friend Sub Raise(target As Object, onMethod As String, e As EventArgs)
        target.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' One call is one timer step, whether or not the timer is enabled.
    ''' </summary>
    Friend Sub Tick(timer As Timer)
        Raise(timer, "OnTick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The key becomes KeyData, so KeyCode matches it when no modifiers are given.
    ''' </summary>
    Friend Sub Press(form As Form, key As Keys)
        Raise(form, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    ' Clicks a button that opens a message box, and answers the box once it is open.
    Friend Sub ClickAndAnswer(button As Button, answer As DialogResult)
        ' PerformClick blocks while a modal dialog runs. That dialog's message loop still delivers
        ' this timer's ticks every 100 ms, which lets the handler answer from inside the wait.
        Using timer As New Timer() With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' Picks the first open form whose Modal is true. Until one
                                       ' appears, each tick does nothing and the next tick tries
                                       ' again.
                                       Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                       If box IsNot Nothing Then
                                           ' The timer is stopped first so the answer is given
                                           ' only once. Setting DialogResult on a modal form ends
                                           ' its ShowDialog with that value.
                                           timer.Stop()
                                           box.DialogResult = answer
                                       End If
                                   End Sub
            timer.Start()
            button.PerformClick()
        End Using
    End Sub

End Module

Public Class MenuTests

    <Fact>
    Public Sub StartupFormIsMainForm()
        Dim app As New My.MyApplication()
        ' OnCreateMainForm and MainForm are protected, so reflection is used to build the startup
        ' form and read it back.
        app.GetType().GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Dim mainForm As Object = app.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app, Nothing)
        Assert.IsType(Of MainForm)(mainForm)
    End Sub

    Private Shared Sub OpensGameAndClosingItShowsTheMenu(pick As Func(Of MainForm, Button), gameType As Type)
        Dim menu As MainForm = My.Forms.MainForm
        menu.Show()
        pick(menu).PerformClick()
        ' Single throws unless exactly one open form has the game's type.
        Dim game As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.GetType() Is gameType)
        Assert.True(game.Visible)
        Assert.False(menu.Visible)
        ' Closing the game must bring the hidden menu back.
        game.Close()
        Assert.True(menu.Visible)
    End Sub

    <Fact>
    Public Sub Button1OpensGameForm()
        OpensGameAndClosingItShowsTheMenu(Function(menu) menu.Button1, GetType(GameForm))
    End Sub

    <Fact>
    Public Sub Button2OpensPlayerTwoForm()
        OpensGameAndClosingItShowsTheMenu(Function(menu) menu.Button2, GetType(PlayerTwoForm))
    End Sub

    <Fact>
    Public Sub Button3OpensSecondGameForm()
        OpensGameAndClosingItShowsTheMenu(Function(menu) menu.Button3, GetType(SecondGameForm))
    End Sub

    <Fact>
    Public Sub Button4OpensPongForm()
        OpensGameAndClosingItShowsTheMenu(Function(menu) menu.Button4, GetType(PongForm))
    End Sub

    <Fact>
    Public Sub Button5ClosesTheMenuOnlyOnYes()
        Dim menu As MainForm = My.Forms.MainForm
        menu.Show()
        ' No leaves the menu open, while Yes closes it, and the closed default instance then
        ' reports IsDisposed.
        ClickAndAnswer(menu.Button5, DialogResult.No)
        Assert.True(menu.Visible)
        ClickAndAnswer(menu.Button5, DialogResult.Yes)
        Assert.True(menu.IsDisposed)
    End Sub

End Class
