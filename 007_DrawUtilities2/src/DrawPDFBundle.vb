' Creates a PDF document at a given path and writes it to disk. Callers fill PDFDocument between
' construction and Save.
Option Compare Text
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf

Public Class DrawPDFBundle

  ''' <summary>
  ''' Initialize the PDF document object
  ''' </summary>
  Public Sub New(ByVal FileName As String)
    Try
      Me.FileName = FileName
      ' InStr ignores case and looks anywhere in the name, so "Plan.PDF" gets no suffix and "Plan"
      ' becomes "Plan.pdf".
      If InStr(Me.FileName, ".pdf", CompareMethod.Text) = 0 Then Me.FileName = Me.FileName + ".pdf"

      '--- check if file exists
      If Dir(Me.FileName) <> "" Then Kill(Me.FileName)

      '--- initialize the document
      PDFDocument = New RadFixedDocument

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public PDFDocument As RadFixedDocument
  Public FileName As String

  Public Sub Save()
    Try
      Dim Formatter As New PdfFormatProvider
      Formatter.ExportSettings.ImageQuality = 100

      ' FileMode.Create replaces any existing file at that path.
      Dim Stream As New IO.FileStream(FileName, IO.FileMode.Create)
      Formatter.Export(PDFDocument, Stream)
      Stream.Close()

      Stream = Nothing
      Formatter = Nothing

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

End Class
