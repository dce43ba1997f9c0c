''' <summary>
''' Tests what opening and closing the main form do: the first panel shown, the INI written on a
''' first run and on closing, and moving the window by dragging it. FormRun opens the form, and
''' IniLines reads back what it wrote.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheNewsPanelWithNoLoadError()
        Using Run As New FormRun()
            ' Preparation is False once loading has finished.
            Assert.False(Run.Form.Preparation)
            ' Child index 0 is the control drawn in front.
            Assert.Same(Run.Form.Panel_News, Run.Form.Controls(0))
            Assert.DoesNotContain("Form1.Load", Run.Log())
        End Using
    End Sub

    <Fact>
    Public Sub FirstRunWritesTheDefaultsAndClosingSavesThemAgain()
        ' Using is not used here, because the INI must be read after Dispose closes the form.
        Dim Run As New FormRun()
        Dim Ini As String() = Run.IniLines()
        Assert.Equal("[JalraRo]", Ini(0))
        For Each Line As String In {"Language=French", "English RSSFeeder=http://www.gamenews.example/RSS/en/news.xml",
                                     "French RSSFeeder=http://www.gamenews.example/RSS/fr/news.xml", "GetNewsInterval=1800000",
                                     "BehindProxy=0", "ProxyServer=", "ProxyUser=", "ProxyPass=", "ProxyDomain="}
            Assert.Contains(Line, Ini)
        Next
        Run.Dispose()
        ' HideUninstalledGames is expected only after closing, which shows that closing saves the
        ' settings again.
        Assert.Contains("HideUninstalledGames=0", Run.IniLines())
    End Sub

    <Fact>
    Public Sub ALeftDragMovesTheBorderlessWindow()
        Using Run As New FormRun("[JalraRo]" & vbLf & "GetNewsAtStartup=0")
            Dim Before As Drawing.Point = Run.Form.Location
            ' Raise calls the form's protected handlers. A press at (10,10), a move to (30,25) and
            ' a release there must shift the window by (20,15).
            FormRun.Raise(Run.Form, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
            FormRun.Raise(Run.Form, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 30, 25, 0))
            FormRun.Raise(Run.Form, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 30, 25, 0))
            Assert.Equal(New Drawing.Point(Before.X + 20, Before.Y + 15), Run.Form.Location)
        End Using
    End Sub

End Class
