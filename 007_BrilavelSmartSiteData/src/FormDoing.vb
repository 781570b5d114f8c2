Public Class FormDoing

    Public Sub DispText(ByVal s As String)
        Label1.Text = s
        Label1.Refresh()
    End Sub

    Public Sub InitProgressBar(ByVal TotalReadCount As Integer)
        With ProgressBar1
            ' The first call, and any later call with a different total, sets Maximum. ProgressBar
            ' rejects a Value greater than Maximum.
            If Not _MaxSet OrElse .Maximum <> TotalReadCount Then
                .Maximum = TotalReadCount
                _MaxSet = True
            End If

            .Value = 0
            .Refresh()
        End With
    End Sub

    Public Sub DispProgressBar(ByVal NowReadCount As Integer, _
                               ByVal TotalReadCount As Integer)

        With Label1
            ' A TotalReadCount of zero throws DivideByZeroException.
            .Text = CStr(100 * NowReadCount \ TotalReadCount) + "% ..."
            .Refresh()
        End With

        ProgressBar1.Value = NowReadCount
        ' This lets the dialog repaint while a read runs on the UI thread.
        Application.DoEvents()

    End Sub

    Private _MaxSet As Boolean

End Class
