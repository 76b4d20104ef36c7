''' <summary>
''' Form that appears without taking focus and hides itself when OK is clicked or its timer ticks.
''' </summary>
Public Class frmStats

#Region "Global Vars & Parameters"


#End Region


    ''' <summary>
    ''' Returning True lets Show display the form while focus stays on the active window.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

  
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click


        Me.Hide()

    End Sub

 

    Private Sub mainTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainTimer.Tick

        ' Hiding rather than closing keeps this instance for later Show calls.
        Me.Hide()


    End Sub

  
End Class
