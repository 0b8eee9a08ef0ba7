Imports Microsoft.VisualStudio.CommandBars
Imports VSNetcodePrint2003

''' <summary>The start: the IDE stand-in loads the add-in, and OnConnection builds what the IDE shows.</summary>
Public Class StartTests

    <Fact>
    Public Sub ConnectBuildsMenuAndToolbarFromTheOptions()
        ' After Connect, no dialog has been shown and the options form exists. The menu is
        ' enabled, and the toolbar exists exactly when the options ask for it.
        Dim ide As IdeHost.Ide = StartIde()
        Dim bars As CommandBars = CType(ide.DTE.CommandBars, CommandBars)
        Try
            Assert.Empty(ShownDialogs)
            Assert.NotNull(g_frmOptions)
            Dim menu As CommandBarControl = bars("MenuBar").Controls.Cast(Of CommandBarControl)().Single(Function(c) c.Caption = "VS.NetcodePri&nt")
            Assert.True(menu.Enabled)
            Dim toolbar As CommandBar = bars.Cast(Of CommandBar)().SingleOrDefault(Function(b) b.Name = "VSNetcodePrintToolbar")
            Assert.Equal(CBool(g_objOptions.Toolbar.Create), toolbar IsNot Nothing)
        Finally
            StopIde(ide)
        End Try
        ' StopIde disconnects the add-in, which removes its menu from the menu bar, and
        ' disconnecting shows no dialog either.
        Assert.DoesNotContain(bars("MenuBar").Controls.Cast(Of CommandBarControl)(), Function(c) c.Caption = "VS.NetcodePri&nt")
        Assert.Empty(ShownDialogs)
    End Sub

End Class
