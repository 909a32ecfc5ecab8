''' <summary>
''' Fades the splash in, holds it about a second, then hides it and opens the validation form
''' modally; closing that form ends the program.
''' </summary>
Public Class XmlOK_Splash
    Dim Fase As Short

    Private Sub XmlOK_Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = "v" & Application.ProductVersion
        Fase = 1
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Select Case Fase
            Case 1
                Timer1.Interval = 50
                Opacity += 0.05
                If Opacity >= 0.95 Then
                    Timer1.Interval = 1000
                    Fase = 2
                End If
            ' After the 1000 ms wait, opacity drops to 0 in one step, which trips the check below.
            Case 2
                Opacity = 0
        End Select

        If Opacity < 0.01 Then
            Timer1.Enabled = False
            Me.Hide()
            Dim valFrm As New XmlValFrm
            ' ShowDialog blocks until the validation form closes; the End after it then stops the
            ' application.
            valFrm.ShowDialog(Me)
            End
        End If

     End Sub

End Class
