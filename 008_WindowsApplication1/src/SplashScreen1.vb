Public NotInheritable Class SplashScreen1

    ' Set by FormStartUp when it has finished loading, or by this form when its display time is over.
    Public finishedLoading As Boolean

    Private Sub DisplayTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayTime.Tick
        DisplayTime.Enabled = False
        If finishedLoading Then
            Me.Hide()
        Else
            finishedLoading = True
        End If
    End Sub
End Class
