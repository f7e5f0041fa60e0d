' Reads or writes a DataSet as XML with an inline schema. The one-argument constructor loads the
' file into DSet at once. The two-argument constructor stores a DataSet and a file name for Save.
' Save needs Filename, which is set only by the two-argument constructor or by the caller.
Option Compare Text
Option Explicit On
Imports Utilities

Imports MetaDataUtilities2
Imports DBUtilities
Imports LogUtilities
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class ImportIxbevo2020
  Public DSet As New DataSet
  Public Filename As String

  Sub New(Filename As String)
    Try
      DSet.ReadXml(Filename, XmlReadMode.ReadSchema)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Sub New(Filename As String, DSet As DataSet)
    Try
      Me.DSet = DSet
      Me.Filename = Filename
    Catch ex As Exception
      MsgBox(ex.ToString)
    Finally

    End Try
  End Sub

  ''' <summary>
  ''' Renames the DataSet and drops every Geom column from the caller's tables. It then deletes any
  ''' existing file and writes indented UTF-8 XML with the schema included.
  ''' </summary>
  Sub Save()
    Dim settings As XmlWriterSettings
    Dim writer As XmlWriter
    Try
      DSet.DataSetName = "Ixbevo2020"
      DSet.Namespace = "Ixbevo2020"
      For Each DTAB As DataTable In DSet.Tables
        If DTAB.Columns.Contains("Geom") Then DTAB.Columns.Remove("Geom")
      Next
      If Dir(Filename) <> "" Then Kill(Filename)
      settings = New XmlWriterSettings
      settings.Encoding = Text.Encoding.UTF8
      settings.Indent = True
      settings.WriteEndDocumentOnClose = True
      writer = XmlWriter.Create(Filename, settings)
      DSet.WriteXml(writer, XmlWriteMode.WriteSchema)
      writer.Close()
    Catch ex As Exception
      MsgBox(ex.ToString)
    Finally

    End Try
  End Sub
End Class
