''' <summary>
''' Notice shown by Module1.main after login when this copy is not registered: the program runs
''' as the trial version with its limits. OK goes on; it changes nothing.
''' </summary>
Public Class ForLoginSwitch
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Me.Close()
    End Sub

End Class
