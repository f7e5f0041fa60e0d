' Holds one remark attached to an air sample and keeps it in step with a DataRow that carries the
' same ten columns. The row constructor stores the parent sample and the row, then Load copies
' each column into a typed property, using a fallback value for each column. UpdateRow writes
' those properties back into the same stored row, so a row must be attached before it is called.
' Every failure is caught and shown in a message box rather than passed to the caller.
#Region "Namespaces"
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports System.Security
Imports System.Security.Cryptography

#End Region

Partial Public Class PLTAirSampleRemark 
    Inherits JupiterObject
#Region "Properties"

    ''' <summary>
    ''' The backing fields are public as well as their properties, so callers can change a value
    ''' through either one and both touch the same storage.
    ''' </summary>
    Public _GUID_PLTAIRSAMPLE As Guid
	Public _SAMPLEID As Long
	Public _GUID As Guid
	Public _REMARKID As Long
	Public _REMARK As String
	Public _REMARKTYPE As String
	Public _INSERTDATE As DateTime
	Public _UPDATEDATE As DateTime
	Public _INSERTUSER As String
	Public _UPDATEUSER As String
	''' <summary>
	''' Load sets this to the GUID read from the row, and the GUID setter never changes it, so it
	''' can differ from GUID after an edit.
	''' </summary>
	Public GUIDORG As Guid
	''' <summary>
	''' This is set only by the row constructor and is never written into the DataRow.
	''' </summary>
	Public PLTAirSample As PLTAirSample


	Public Property GUID_PLTAIRSAMPLE() As Guid
		Get
			Return Me._GUID_PLTAIRSAMPLE
		End Get
		Set(ByVal Value As Guid)
			Me._GUID_PLTAIRSAMPLE = Value
		End Set
	End Property
	Public Property SAMPLEID() As Long
		Get
			Return Me._SAMPLEID
		End Get
		Set(ByVal Value As Long)
			Me._SAMPLEID = Value
		End Set
	End Property


	Public Property GUID() As Guid
		Get
			Return _GUID
		End Get
		Set(ByVal Value As Guid)
			_GUID = Value
		End Set
	End Property


	Public Property REMARKID() As Long
		Get
			Return Me._REMARKID
		End Get
		Set(ByVal Value As Long)
			Me._REMARKID = Value
		End Set
	End Property


	Public Property REMARK() As String
		Get
			Return Me._REMARK
		End Get
		Set(ByVal Value As String)
			Me._REMARK = Value
		End Set
	End Property


	Public Property REMARKTYPE() As String
		Get
			Return Me._REMARKTYPE
		End Get
		Set(ByVal Value As String)
			Me._REMARKTYPE = Value
		End Set
	End Property


	Public Property INSERTDATE() As DateTime
		Get
			Return Me._INSERTDATE
		End Get
		Set(ByVal Value As DateTime)
			Me._INSERTDATE = Value
		End Set
	End Property


	Public Property UPDATEDATE() As DateTime
		Get
			Return Me._UPDATEDATE
		End Get
		Set(ByVal Value As DateTime)
			Me._UPDATEDATE = Value
		End Set
	End Property


	Public Property INSERTUSER() As String
		Get
			Return Me._INSERTUSER
		End Get
		Set(ByVal Value As String)
			Me._INSERTUSER = Value
		End Set
	End Property


	Public Property UPDATEUSER() As String
		Get
			Return Me._UPDATEUSER
		End Get
		Set(ByVal Value As String)
			Me._UPDATEUSER = Value
		End Set
	End Property


#End Region

#Region "Constructors"

	''' <summary>
	''' No row is attached here, so DataRow has to be assigned before UpdateRow can write anything.
	''' </summary>
	Sub New()
		' empty
	End Sub

	Sub New(ByVal PLTAirSample As PLTAirSample, ByVal DataRow As DataRow)

		' If a column is missing, the error is only shown, and the object keeps whatever
		' properties were filled before the failure.
		Try

			Me.PLTAirSample = PLTAirSample

			Me.DataRow = DataRow

			' set properties from data row
			Me.Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	Private Sub Load(ByVal DataRow As DataRow)

		Dim strMsg As String = ""
		Try ' (Sub Load)

			' set properties from data row

			Me.GUID_PLTAIRSAMPLE = Utilities.Strings.ngz(DataRow("GUID_PLTAIRSAMPLE"), Guid.Empty)
			' The fallbacks are -999 for numeric ids, Guid.Empty for GUIDs, an empty string for
			' text and 1/1/1900 for dates.
			Me.SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
			Me.GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
			Me.GUIDORG = Me.GUID
			Me.REMARKID = Utilities.Strings.nz(DataRow("REMARKID"), -999)
			Me.REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
			Me.REMARKTYPE = Utilities.Strings.nz(DataRow("REMARKTYPE"), "")
			Me.INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
			Me.UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
			Me.INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
			Me.UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	Public Sub UpdateRow()
		Dim strMsg As String = ""
		Try
			' UpdateRow passes the same fallback for each column that Load uses, so the two stay
			' paired column by column.
			Me.DataRow("GUID_PLTAIRSAMPLE") = Utilities.Strings.nulv(Me.GUID_PLTAIRSAMPLE, Guid.Empty)
			Me.DataRow("SAMPLEID") = Utilities.Strings.nulv(Me.SAMPLEID, -999)
			Me.DataRow("GUID") = Utilities.Strings.nulv(Me.GUID, Guid.Empty)
			Me.DataRow("REMARKID") = Utilities.Strings.nulv(Me.REMARKID, -999)
			Me.DataRow("REMARK") = Utilities.Strings.nulv(Me.REMARK, "")
			Me.DataRow("REMARKTYPE") = Utilities.Strings.nulv(Me.REMARKTYPE, "")
			Me.DataRow("INSERTDATE") = Utilities.Strings.nulv(Me.INSERTDATE, #1/1/1900#)
			Me.DataRow("UPDATEDATE") = Utilities.Strings.nulv(Me.UPDATEDATE, #1/1/1900#)
			Me.DataRow("INSERTUSER") = Utilities.Strings.nulv(Me.INSERTUSER, "")
			Me.DataRow("UPDATEUSER") = Utilities.Strings.nulv(Me.UPDATEUSER, "")

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

#End Region

End Class
