' Runs a browser that only opens addresses matching a fixed list of patterns. The Go handler
' checks the typed text and either navigates or writes a local error page into the browser. When
' any page finishes loading, the title bar and address box are synced to it, and Back steps
' through the control's history.
Imports System.Text.RegularExpressions

Public Class Form1

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        MsgBox("Ce navigateur est une sorte de machine à voyager dans le futur: elle vous montre ce qui vous attend dans les dix prochaines années sur Internet. Et si vous n'êtes pas d'accord, c'est pareil!" & vbNewLine & "Ce logiciel contient deux façons d'outrepasser la censure (une simple et une compliquée). À vous de les trouver!" & vbNewLine & vbNewLine & "Codé par Dornelor (http://www.dornelor.fr/)", MsgBoxStyle.Information, "À propos")
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ToolStripStatusLabel1.Text = "Chargement terminé!"
        Me.Text = WebBrowser1.DocumentTitle & " - Explorateur Internet"
        ' Comparing first avoids rewriting a box that already matches, while still showing the
        ' final address after redirects or Back.
        If TextBox1.Text <> WebBrowser1.Url.ToString() Then
            TextBox1.Text = WebBrowser1.Url.ToString()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Patterns are unanchored, so a match anywhere in the text counts, and an unescaped dot
        ' matches any character.
        Dim expr1 As New Regex("http:\/\/[a-z.]+.gouv.fr\/?.*")
        Dim expr2 As New Regex("http:\/\/w?w?w?.?hadopi.fr\/?.*")
        Dim expr3 As New Regex("http:\/\/w?w?w?.?gouvernement.fr\/?.*")
        Dim expr4 As New Regex("http:\/\/w?w?w?.?elysee.fr\/?.*")
        Dim expr5 As New Regex("http:\/\/w?w?w?.?france.fr\/?.*")
        Dim expr6 As New Regex("http:\/\/w?w?w?.?sfr.fr\/?.*")
        Dim expr7 As New Regex("http:\/\/w?w?w?.?free.fr\/?.*")
        Dim expr8 As New Regex("http:\/\/w?w?w?.?orange.fr\/?.*")
        Dim expr9 As New Regex("https:\/\/")
        If expr1.IsMatch(TextBox1.Text) Or expr2.IsMatch(TextBox1.Text) Or expr3.IsMatch(TextBox1.Text) Or expr4.IsMatch(TextBox1.Text) Or expr5.IsMatch(TextBox1.Text) Or expr6.IsMatch(TextBox1.Text) Or expr7.IsMatch(TextBox1.Text) Or expr8.IsMatch(TextBox1.Text) Then
            ToolStripStatusLabel1.Text = "Chargement en cours..."
            WebBrowser1.Navigate(TextBox1.Text)
        ElseIf expr9.IsMatch(TextBox1.Text) = True Then
            ToolStripStatusLabel1.Text = "Erreur!"
            Me.Text = "Erreur - Explorateur Internet"
            ' Assigning DocumentText shows the message without a network request and also raises
            ' DocumentCompleted, which then overwrites the status and title.
            WebBrowser1.DocumentText = "<html><head><title>Protocole interdit</title></head><body><h1>Protocole interdit</h1><p>Il est strictement interdit d'utiliser le protocole HTTPS!</p></body></html>"
        Else
            ToolStripStatusLabel1.Text = "Erreur!"
            Me.Text = "Erreur - Explorateur Internet"
            WebBrowser1.DocumentText = "<html><head><title>Adresse introuvable</title></head><body><h1>Adresse introuvable</h1><p>L'adresse demandée est introuvable !</p></body></html>"
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' GoBack returns False and does nothing when there is no earlier page, so pressing it on
        ' the first page leaves everything unchanged.
        WebBrowser1.GoBack()
    End Sub
End Class
