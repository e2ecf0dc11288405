''' <summary>
''' When shown, the help text's selection is cleared and the caret is left at its start.
''' </summary>
Public Class Form9

    Private Sub Form9_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtHelp.Select(0, 0)
    End Sub
End Class
