Namespace My

    Partial Friend Class MyApplication

        ' Hands the verified hardware key and the screen's bounds to the main form before it loads.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim key As String = HWKey.getKey()
            If Not HWKey.verifyKey(key) Then
                HWKey.resetKey()
                key = HWKey.getKey()
            End If
            frmTypeApp.myHWKey = key
            frmTypeApp.startBounds = My.Computer.Screen.Bounds
        End Sub
    End Class
End Namespace
