Public Class Form3
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The Form1 that opened this window; it disabled itself until this one closes.
    ''' </summary>
    Public Shared f1 As Form1

    Private Sub Form3_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        f1.Enabled = True
    End Sub

End Class
