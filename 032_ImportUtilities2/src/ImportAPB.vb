' Loads an XML file, takes the first APBTest element and walks its direct children, branching on
' the names Alignments, Surfaces and Style. Option Compare Text makes these name tests
' case-insensitive, and any load or parse error is shown in a message box.
Option Compare Text

Imports System.Xml

Public Class ImportAPB

    Public DSet As New DataSet
    Public Filename As String

    Public Sub New(ByVal Filename As String)
        Dim Doc As New XmlDocument
        Doc.XmlResolver = Nothing
        Try
            Doc.Load(Filename)
            Dim lAPBxmlNodes As XmlNodeList = Doc.GetElementsByTagName("APBTest")
            ' With no APBTest element the constructor returns and DSet stays empty.
            If lAPBxmlNodes.Count = 0 Then Exit Sub
            Dim lAPBxmlNode As XmlNode = lAPBxmlNodes(0)

            For Each Node As XmlNode In lAPBxmlNode.ChildNodes
                ' Alignment

                If Node.Name = "Alignments" Then

                    For Each SubNode As XmlNode In Node.ChildNodes

                    Next

                    ' Surface
                ElseIf Node.Name = "Surfaces" Then

                ElseIf Node.Name = "Style" Then


                End If

            Next

            Exit Sub

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
