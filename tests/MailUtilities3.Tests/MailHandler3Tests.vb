' Tests that MailHandler3 saves a mail with an HTML body and one attachment as an .eml file in the
' system definition's work path. The checks cover the sender, recipient and subject headers, the
' body, and the attachment as base64. Each test instance gets its own temporary folder, which
' Dispose deletes with its contents.
Imports System.IO
Imports MailUtilities3
Imports SystemUtilities2
Imports Xunit

Public Class MailHandler3Tests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "MailTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    <Fact>
    Public Sub MailWithAttachmentIsWrittenToThePickupFolder()
        Dim attachment As String = Path.Combine(Dir, "wells.csv")
        File.WriteAllText(attachment, "Id;Depth" & vbCrLf & "B-1;12.5" & vbCrLf)
        Dim sys As New sysDefinition
        sys.WrkPath = Dir

        Dim mail As New MailHandler3(sys, "geo@example.org", "a@example.org;b@example.org", "Boreholes",
                                     "<p>Data attached</p>", attachment & ";", "", "")
        mail.Save()

        Assert.Equal(Dir, Path.GetDirectoryName(mail.Filename))
        Assert.EndsWith(".eml", mail.Filename)
        Dim eml As String = File.ReadAllText(mail.Filename)
        Assert.Contains("From: geo@example.org", eml)
        Assert.Contains("To: a@example.org, b@example.org", eml)
        Assert.Contains("Subject: Boreholes", eml)
        Assert.Contains("text/html", eml)
        Assert.Contains("<p>Data attached</p>", eml)
        Assert.Contains("filename=wells.csv", eml)
        ' The attachment's 20 bytes encode to 28 base64 characters, short enough to sit on one
        ' line, so the whole string can be found in the file.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(attachment)), eml)
    End Sub
End Class
