' Wraps one sieve row of a grain-size test. The constructor reads the SieveId, TestNo, Diameter
' and Tare columns into properties, and UpdateRow writes them back to the same row, so property
' changes reach the dataset only after UpdateRow.
Imports DMPUtilities
Imports Utilities
Imports System.Math

Public Class SieveDiameter

    Inherits PointObject
#Region " Properties "

    ' SieveId(PK) UniqueIdentifier
    Public _SieveId As System.Guid
    Public Property SieveId() As System.Guid
        Get
            Return _SieveId
        End Get
        Set(ByVal Value As System.Guid)
            _SieveId = Value
        End Set
    End Property

    ' TestNo(PK) Int
    Public _TestNo As Integer
    Public Property TestNo() As Integer
        Get
            Return _TestNo
        End Get
        Set(ByVal Value As Integer)
            _TestNo = Value
        End Set
    End Property

    ' Diameter Single
    Public _Diameter As Single
    Public Property Diameter() As Single
        Get
            Return _Diameter
        End Get
        Set(ByVal Value As Single)
            _Diameter = Value
        End Set
    End Property

    ' Tare Single
    Public _Tare As Single
    Public Property Tare() As Single
        Get
            Return _Tare
        End Get
        Set(ByVal Value As Single)
            _Tare = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The owning test, set by the constructor and not read elsewhere in this class.
    ''' </summary>
    Public GrainSizeTest As GrainSizeTest

    ''' <summary>
    ''' Binds to an existing row and reads its four columns through nz, using Guid.Empty or -999 as
    ''' the second argument; nothing is added to any table. A column that throws shows a message box
    ''' and leaves the later properties at their defaults.
    ''' </summary>
    Sub New(ByVal GrainSizeTest As GrainSizeTest, ByVal DataRow As DataRow)

        Try

            Me.GrainSizeTest = GrainSizeTest
            Me.DataRow = DataRow


            Me.SieveId = nz(DataRow.Item("SieveId"), System.Guid.Empty)
            Me.TestNo = nz(DataRow.Item("TestNo"), -999)
            Me.Diameter = nz(DataRow.Item("Diameter"), -999)
            Me.Tare = nz(DataRow.Item("Tare"), -999)


        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Writes the four properties back through nulv and requires the DataRow set by the
    ''' constructor.
    ''' </summary>
    Sub UpdateRow()

        Try


            DataRow.Item("SieveId") = nulv(SieveId, System.Guid.Empty)
            DataRow.Item("TestNo") = nulv(TestNo, "")
            DataRow.Item("Diameter") = nulv(Diameter, -999)
            DataRow.Item("Tare") = nulv(Tare, -999)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub


End Class
