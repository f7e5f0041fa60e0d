' Queries a remote web service and turns its XML reply into a DataTable. The constructors store
' credentials, passing each through nz with a fallback value. The longer constructor immediately
' runs SQLSelect through Read, so DataTable is filled when it returns. Read expects a RecordCount
' element, a Metadata element whose children name and type each column, and a Data element holding
' one line per record with semicolon-separated fields. Caught failures go to ErrMessage and the
' error log instead of being thrown.
Option Compare Text
Option Explicit On
Option Strict Off

Imports Utilities.ErrorLog
Imports Utilities.WebServices
Imports Utilities.Strings
Imports LogUtilities

Public Class dbLifaOIS
    Private OIS As New dk.lifaois.www.OISService
    Public DBUsername, DBPassword, SQLSelect, TableName As String
    Public HasErrors As Boolean
    Public ErrMessage As String
    Public Log As Boolean
    Public DataTable As DataTable
    Public RowCount As Integer
    Public LogFile As LogFile

    ''' <summary>
    ''' Messages from Read come back through the ErrMessage parameter, not through the ErrMessage
    ''' field.
    ''' </summary>
    Public Sub New(ByVal DBUsername As String, ByVal DBPassword As String, ByVal SQLSelect As String, ByVal TableName As String, ByVal Log As Boolean,
                   Optional ByRef ErrMessage As String = "", Optional ByVal LogFile As LogFile = Nothing)
        Me.DBUsername = nz(DBUsername, "dravaza")
        Me.DBPassword = nz(DBPassword, "<password>")
        Me.SQLSelect = SQLSelect
        Me.TableName = TableName
        Me.Log = Log
        Me.LogFile = LogFile
        Me.OIS = New dk.lifaois.www.OISService
        ' Lets the service proxy accept compressed responses.
        Me.OIS.EnableDecompression = True
        Me.Read(ErrMessage)
    End Sub
    ''' <summary>
    ''' Builds the client without querying; callers can use CheckLogin, or set SQLSelect and call
    ''' Read.
    ''' </summary>
    Public Sub New(ByVal DBUsername As String, ByVal DBPassword As String)
        Me.DBUsername = nz(DBUsername, "dravaza")
        Me.DBPassword = nz(DBPassword, "<password>")
        Me.OIS = New dk.lifaois.www.OISService
        Me.OIS.EnableDecompression = True
    End Sub
    Function CheckLogin() As Boolean

        Try
            ' The ErrMessage field receives the whole reply here, not only errors.
            ErrMessage = ""
            Dim objectLoginResultXml As System.Xml.XmlElement
            objectLoginResultXml = Me.OIS.CheckLogin(DBUsername, DBPassword)
            ' Putting a newline between adjacent tags makes "<a>x</a><b>" read as two lines.
            ErrMessage = objectLoginResultXml.OuterXml.Replace("><", ">" & vbNewLine & "<")


            ' Success means "Login OK" appears anywhere in the reply; a non-zero InStr position
            ' converts to True.
            If InStr(ErrMessage, "Login OK", CompareMethod.Text) Then
                Return (True)
            Else
                Return (False)

            End If

        Catch ex As Exception
            ' After an exception the function falls through and returns its default, False.
            ErrMessage = ex.ToString
            LogError(ex)


        End Try

    End Function
    Function Read(ByRef ErrMessage As String) As Boolean
        Dim DTable As New DataTable
        Dim DRow As DataRow
        Dim metaData As Xml.XmlNode
        Dim dataNode As Xml.XmlNode
        Dim childNode As Xml.XmlNode
        Dim xmlAttributeCollection As Xml.XmlAttributeCollection
        Dim RecordCount As Integer, ColumnCount As Integer

        Try
            ErrMessage = ""

            Dim objectQueryResultXml As System.Xml.XmlElement
            objectQueryResultXml = Me.OIS.Query(DBUsername, DBPassword, SQLSelect, "1")

            ' This count, not the number of lines in Data, decides how many rows are read.
            RecordCount = CInt(objectQueryResultXml.GetElementsByTagName("RecordCount")(0).InnerText)

            metaData = objectQueryResultXml.GetElementsByTagName("Metadata")(0)
            Dim fname, ftype As String
            Dim i, k As Integer
            ' Columns are added in Metadata order, and record fields are later mapped to them by
            ' position.
            For Each childNode In metaData.ChildNodes
                xmlAttributeCollection = childNode.Attributes
                fname = xmlAttributeCollection.ItemOf("Name").Value()
                ftype = xmlAttributeCollection.ItemOf("Type").Value()
                'Insert column to DataTable for OIS.
                If ftype = "2" Then 'int
                    ' Type codes 2, 3 and 200 give Integer, Long and String; any other code also
                    ' gives String.
                    DTable.Columns.Add(fname, GetType(Integer))
                ElseIf ftype = "3" Then 'int64
                    DTable.Columns.Add(fname, GetType(Long))
                ElseIf ftype = "200" Then 'string
                    DTable.Columns.Add(fname, GetType(String))
                Else
                    DTable.Columns.Add(fname, GetType(String))
                End If
            Next childNode

            dataNode = objectQueryResultXml.GetElementsByTagName("Data")(0)
            Dim arrlines(), arrFields() As String
            ' Splitting on line feed makes line k hold record k.
            arrlines = dataNode.InnerText.Split(vbLf)
            ColumnCount = DTable.Columns.Count
            For k = 0 To RecordCount - 1
                'Fill table with OIS-data
                DRow = DTable.NewRow
                ' A line "5;abc" puts 5 in column 0 and "abc" in column 1; the DataRow converts
                ' each string to its column's type.
                arrFields = arrlines(k).Split(";")
                For i = 0 To (arrFields.Length - 1)
                    DRow(i) = nulv(arrFields(i), "")
                Next i
                DTable.Rows.Add(DRow)
            Next k
            ' DataTable is set only after every row loads, so on failure it keeps its previous
            ' value.
            Me.DataTable = DTable
        Catch ex As Exception
            ErrMessage = ex.ToString
            LogError(ex)
        End Try

    End Function
End Class
