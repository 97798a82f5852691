' Each test drives a real Form1 as a user would.
Public Class Form1Tests

    <Fact>
    Public Sub AProposShowsTheAboutBox()
        Using form As New Form1()
            form.Show()
            Dim shown As String = Nothing
            Dim timer As New Timer With {.Interval = 100}
            ' MsgBox is modal: the timer runs on its message loop, finds the box and closes it.
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms
                                           If TypeOf open IsNot Form1 Then
                                               shown = open.Text
                                               open.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            CType(form.Controls("Button3"), Button).PerformClick()
            timer.Dispose()
            Assert.Equal("À propos", shown)
        End Using
    End Sub
End Class
