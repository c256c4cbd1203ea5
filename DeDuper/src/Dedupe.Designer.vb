Partial Class Dedupe
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container = Nothing

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Dedupe
        '
        Me.ResumeLayout(False)

    End Sub

End Class
