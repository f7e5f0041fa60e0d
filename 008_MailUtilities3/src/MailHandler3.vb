' Builds an HTML mail message from semicolon-separated recipient and attachment strings, then
' writes it as an .eml file into the work directory from Sys instead of sending it over a network.
' The constructor only stores the values and creates an empty message; Save fills that message,
' writes it, and records the written file's path in Filename. Exceptions in either method are
' shown in a message box and not rethrown.
Option Compare Text
Imports SystemUtilities2

Public Class MailHandler3
    Dim Sys As sysDefinition

    Public FromAddress As String
    Public ToAddresses As String ' semicolon separated list of email addresses
    Public Subject As String
    Public Body As String
    Public Attachments As String ' semicolon separated list of files
    Public cc As String
    Public bcc As String
    Public MailMessage As Mail.MailMessage
    Public Filename As String
    Public Sub New(Sys As SysDefinition,
                   FromAddress As String,
                   ToAddresses As String,
                   Subject As String,
                   Body As String,
                   Attachments As String,
                   cc As String,
                   bcc As String)
        Try
            Me.Sys = Sys
            Me.FromAddress = FromAddress
            Me.ToAddresses = ToAddresses
            Me.Subject = Subject
            Me.Body = Body
            Me.Attachments = Attachments
            Me.cc = cc
            Me.bcc = bcc
            MailMessage = New Mail.MailMessage
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Save()
        Try

            If FromAddress <> "" Then MailMessage.From = New Mail.MailAddress(FromAddress)
            ' Each piece between semicolons becomes one recipient, so a list of two addresses
            ' joined by one semicolon adds two To entries.
            Dim Addresses() As String = ToAddresses.Split(";")
            For Each address As String In Addresses
                MailMessage.To.Add(New Mail.MailAddress(address))
            Next
            MailMessage.Subject = Subject
            MailMessage.Body = Body
            Dim Files() As String = Attachments.Split(";")
            For Each file As String In Files
                ' Empty pieces are skipped, so an empty Attachments string or a trailing semicolon
                ' adds no attachment.
                If file <> "" Then MailMessage.Attachments.Add(New Mail.Attachment(file))
            Next
            MailMessage.IsBodyHtml = True
            Dim SmtpClient As New Mail.SmtpClient
            SmtpClient.EnableSsl = False
            ' With a pickup directory, Send saves the message as a file there rather than
            ' contacting a server.
            SmtpClient.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory

            SmtpClient.PickupDirectoryLocation = Sys.WrkPath
            SmtpClient.Send(MailMessage)

            ' SmtpClient picks the saved file's name itself, so the most recently written .eml in
            ' the work directory is taken as this message.
            Me.Filename = (From p In FileIO.FileSystem.GetDirectoryInfo(Sys.WrkPath).GetFiles("*.eml") Order By p.LastWriteTime Descending).First.FullName
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
