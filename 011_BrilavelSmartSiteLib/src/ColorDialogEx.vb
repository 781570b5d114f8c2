''' <summary>
''' Keeps one shared instance, made on the first Create call, which remembers the chosen color and
''' the custom palette between openings. ShowDialog builds a fresh dialog from that state and copies
''' the results back only on OK.
''' </summary>
Public Class ColorDialogEx
    Private Shared Instance As ColorDialogEx
    Public Shared Function Create() As ColorDialogEx
        If Instance Is Nothing Then
            Instance = New ColorDialogEx
        End If
        Return Instance
    End Function

    Private Sub New()
    End Sub

    Private Dim _Color As Color
    Public Property Color() As Color
        Get
            Return Me._Color
        End Get
        Set(ByVal Value As Color)
            Me._Color = Value
        End Set
    End Property

    Private CustomColors As New List(Of Integer)
    Public Function ShowDialog() As DialogResult
        Dim dlg As New ColorDialog()
        Dim cc As List(Of Integer) = New List(Of Integer)(CustomColors)
        ' The current color goes after the stored custom colors, as a Win32 color value.
        cc.Add(Drawing.ColorTranslator.ToWin32(Me.Color))
        dlg.CustomColors = cc.ToArray()
        dlg.Color = Me.Color
        dlg.ShowHelp = False
        Dim ret As DialogResult = dlg.ShowDialog()
        If ret = ret.OK Then
            Me.Color = dlg.Color
            If dlg.CustomColors IsNot Nothing Then
                CustomColors = New List(Of Integer)(dlg.CustomColors)
                ' Trimming from the end to 15 leaves room for the current color added next time.
                While CustomColors.Count > 15
                    CustomColors.RemoveAt(CustomColors.Count - 1)
                End While
            End If
        End If
        dlg.Dispose()

        Return ret
    End Function
End Class
