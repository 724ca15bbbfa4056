
Partial Class MyBaseForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Try
            '
            'MyDemoBaseForm
            '

            AutoScaleBaseSize = New Size(5, 13)
            ClientSize = New Size(292, 273)
            Name = "MyDemoBaseForm"
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
