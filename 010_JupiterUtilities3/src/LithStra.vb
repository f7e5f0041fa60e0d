' Holds one lithostratigraphic layer row as typed properties and keeps a link to its owning
' Borehole. The row constructor stores the parent and the DataRow, then Load copies each column
' into a property; UpdateRow later copies the properties back into that same stored row. Load and
' UpdateRow are paired column by column with the same second arguments, so a column added to one
' must be added to the other in the same way. Errors in any step are shown in a message box and
' execution continues with the caller.
Option Compare Text

''' <summary>
''' One lithostratigraphic layer of a borehole (Jupiter table LITHSTRA), wrapped like ChroStra.
''' </summary>
Partial Public Class LithStra
    Inherits JupiterObject

    ''' <summary>
    ''' GUID_BOREHOLE, BOREHOLEID and BOREHOLENO are read from the row's own columns, not taken from
    ''' the Borehole field, so they can differ from the parent object if either side is changed.
    ''' </summary>
    Public Property GUID_BOREHOLE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property GUID As Guid
    Public Property LAYERID As Long
    Public Property LAYERNO As Long
    Public Property TOP As Double
    Public Property BOTTOM As Double
    Public Property LITHOSTRA1 As String
    Public Property LITHOSTRA2 As String
    Public Property RELIABILIT As String
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Parent passed in by the row constructor; instances built with the parameterless constructor
    ''' leave it Nothing.
    ''' </summary>
    Public Borehole As Borehole

    ''' <summary>
    ''' Leaves DataRow unset, so calling UpdateRow before a row is assigned raises an exception that
    ''' its Catch shows in a message box.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(Borehole As Borehole, DataRow As DataRow)
        Try
            Me.Borehole = Borehole
            ' The row is kept so that UpdateRow writes back to the same row Load read from.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column is read with a second argument chosen by type: -999 for numbers, "" for text,
    ''' Guid.Empty for GUIDs and #1/1/1900# for dates. An exception stops the remaining assignments,
    ''' so later properties keep their defaults.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            LAYERID = Utilities.Strings.nz(DataRow("LAYERID"), -999)
            LAYERNO = Utilities.Strings.nz(DataRow("LAYERNO"), -999)
            TOP = Utilities.Strings.nz(DataRow("TOP"), -999)
            BOTTOM = Utilities.Strings.nz(DataRow("BOTTOM"), -999)
            LITHOSTRA1 = Utilities.Strings.nz(DataRow("LITHOSTRA1"), "")
            LITHOSTRA2 = Utilities.Strings.nz(DataRow("LITHOSTRA2"), "")
            RELIABILIT = Utilities.Strings.nz(DataRow("RELIABILIT"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back into the stored row with the same second arguments Load used;
    ''' property changes reach the table only through this call.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_BOREHOLE") = Utilities.Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("LAYERID") = Utilities.Strings.nulv(LAYERID, -999)
            DataRow("LAYERNO") = Utilities.Strings.nulv(LAYERNO, -999)
            DataRow("TOP") = Utilities.Strings.nulv(TOP, -999)
            DataRow("BOTTOM") = Utilities.Strings.nulv(BOTTOM, -999)
            DataRow("LITHOSTRA1") = Utilities.Strings.nulv(LITHOSTRA1, "")
            DataRow("LITHOSTRA2") = Utilities.Strings.nulv(LITHOSTRA2, "")
            DataRow("RELIABILIT") = Utilities.Strings.nulv(RELIABILIT, "")
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
