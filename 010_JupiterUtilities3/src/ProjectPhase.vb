' Wraps one project-phase DataRow: the constructor stores the parent Locality and the row, then
' Load copies each column into typed fields, using a per-column fallback value. UpdateRow writes
' the fields back into that same row with the same fallbacks, and JupiterObj builds a
' PCJupiterXLProd.projectphase straight from the row. Because JupiterObj reads the row and not the
' properties, property edits reach it only after UpdateRow has run. Errors in these methods are
' shown in a message box and not rethrown, and FindByGuid supplies a predicate for searching lists
' of phases.
Option Explicit On

Imports System.Data.OleDb

Imports Utilities
Imports DBUtilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class ProjectPhase
    Inherits JupiterObject

    ''' <summary>
    ''' These backing fields are Public, so callers can set them directly and bypass the properties;
    ''' both routes read and write the same storage.
    ''' </summary>
    Public _GUID_LOCALITY As Guid
    Public _LOCALITYID As Long

    Public _GUID As Guid
    Public _PROJECTPHASEID As Long
    Public _PROJECTPHASEIDSYS As String
    Public _PROJECTPHASEIDENT As String
    Public _PROJECTSTART As Date
    Public _PROJECTEND As Date
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    ''' <summary>
    ''' Set only by the row constructor, from the caller's argument. Load fills GUID_LOCALITY and
    ''' LOCALITYID from the row on its own, so nothing checks that they match this object.
    ''' </summary>
    Public Locality As Locality

#Region "Parameters"
    Public Property GUID_LOCALITY() As Guid
        Get
            Return _GUID_LOCALITY
        End Get
        Set(ByVal Value As Guid)
            _GUID_LOCALITY = Value
        End Set
    End Property
    Public Property LOCALITYID() As Long
        Get
            Return _LOCALITYID
        End Get
        Set(ByVal Value As Long)
            _LOCALITYID = Value
        End Set
    End Property


    Public Property GUID() As Guid
        Get
            GUID = Me._GUID
        End Get
        Set(ByVal Value As Guid)
            Me._GUID = Value
        End Set
    End Property
    Public Property PROJECTPHASEID() As Long
        Get
            Return _PROJECTPHASEID
        End Get
        Set(ByVal Value As Long)
            _PROJECTPHASEID = Value
        End Set
    End Property
    Public Property PROJECTPHASEIDSYS() As String
        Get
            Return _PROJECTPHASEIDSYS
        End Get
        Set(ByVal Value As String)
            _PROJECTPHASEIDSYS = Value
        End Set
    End Property
    Public Property PROJECTPHASEIDENT() As String
        Get
            Return _PROJECTPHASEIDENT
        End Get
        Set(ByVal Value As String)
            _PROJECTPHASEIDENT = Value
        End Set
    End Property
    Public Property PROJECTSTART() As Date
        Get
            Return _PROJECTSTART
        End Get
        Set(ByVal Value As Date)
            _PROJECTSTART = Value
        End Set
    End Property
    Public Property PROJECTEND() As Date
        Get
            Return _PROJECTEND
        End Get
        Set(ByVal Value As Date)
            _PROJECTEND = Value
        End Set
    End Property
    Public Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal Value As Date)
            _INSERTDATE = Value
        End Set
    End Property
    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal Value As Date)
            _UPDATEDATE = Value
        End Set
    End Property
    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal Value As String)
            _INSERTUSER = Value
        End Set
    End Property
    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal Value As String)
            _UPDATEUSER = Value
        End Set
    End Property
#End Region


#Region "Initializers"
    ''' <summary>
    ''' Leaves DataRow and Locality unset and skips Load, so fields keep type defaults (Guid.Empty,
    ''' 0, Nothing, Date.MinValue), not Load's fallbacks, and UpdateRow or JupiterObj will fail
    ''' until DataRow is assigned.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal Locality As Locality, ByVal DataRow As DataRow)
        Try

            Me.Locality = Locality

            ' DataRow is inherited from JupiterObject; UpdateRow and JupiterObj later use this
            ' stored reference, not the constructor argument.
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Every column sits in one Try, so if one column is missing the earlier properties are already
    ''' set, the later ones keep their old values, and the constructor carries on after the message
    ''' box.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim StackTrace As String = ""

        Try

            ' Guid columns go through ngz and the others through nz, each with its own fallback:
            ' Guid.Empty for ids, -999 for numbers, an empty string for text and 1/1/1900 for
            ' dates.
            GUID_LOCALITY = Strings.ngz(DataRow("GUID_LOCALITY"), Guid.Empty)
            LOCALITYID = Strings.nz(DataRow("LOCALITYID"), -999)

            GUID = Strings.ngz(DataRow("GUID"), Guid.Empty)
            PROJECTPHASEID = Strings.nz(DataRow("PROJECTPHASEID"), -999)
            PROJECTPHASEIDSYS = Strings.nz(DataRow("PROJECTPHASEIDSYS"), "")
            PROJECTPHASEIDENT = Strings.nz(DataRow("PROJECTPHASEIDENT"), "")
            ' For example, a row whose PROJECTSTART comes back as the fallback leaves PROJECTSTART
            ' at 1/1/1900 here, while JupiterObj on the same DBNull row leaves
            ' projectstartSpecified False.
            PROJECTSTART = Strings.nz(DataRow("PROJECTSTART"), #1/1/1900#)
            PROJECTEND = Strings.nz(DataRow("PROJECTEND"), #1/1/1900#)

            INSERTDATE = Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Strings.nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes into the row held since construction. Each nulv call takes the same fallback that
    ''' Load paired with that column, so a changed default must be changed in both methods.
    ''' </summary>
    Public Sub UpdateRow()
        Dim StackTrace As String = ""

        Try


            DataRow("GUID_LOCALITY") = Strings.nulv(GUID_LOCALITY, Guid.Empty)
            DataRow("LOCALITYID") = Strings.nulv(LOCALITYID, -999)

            DataRow("GUID") = Strings.nulv(GUID, Guid.Empty)
            DataRow("PROJECTPHASEID") = Strings.nulv(PROJECTPHASEID, -999)
            DataRow("PROJECTPHASEIDSYS") = Strings.nulv(PROJECTPHASEIDSYS, "")
            DataRow("PROJECTPHASEIDENT") = Strings.nulv(PROJECTPHASEIDENT, "")
            DataRow("PROJECTSTART") = Strings.nulv(PROJECTSTART, #1/1/1900#)
            DataRow("PROJECTEND") = Strings.nulv(PROJECTEND, #1/1/1900#)

            DataRow("INSERTDATE") = Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Strings.nulv(UPDATEUSER, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the DataRow directly, so call UpdateRow first if properties were edited. Any exception
    ''' inside the Try gives Nothing in place of a partly filled object.
    ''' </summary>
    Public Function JupiterObj() As DBUtilities.PCJupiterXLProd.projectphase
        Dim StackTrace As String = ""

        ' This line is outside the Try, so an unset DataRow raises to the caller instead of
        ' returning Nothing.
        Dim DataTable As DataTable = DataRow.Table
        Dim JObj As New DBUtilities.PCJupiterXLProd.projectphase

        Try

            ' Each column is copied only if the table has it and the value is not DBNull;
            ' otherwise the member stays at its default. GUIDs become strings and text values are
            ' trimmed.
            If DataTable.Columns.Contains("GUID_LOCALITY") AndAlso Not IsDBNull(DataRow("GUID_LOCALITY")) Then JObj.guidLocality = DataRow("GUID_LOCALITY").ToString
            If DataTable.Columns.Contains("LOCALITYID") AndAlso Not IsDBNull(DataRow("LOCALITYID")) Then
                ' Numeric and date members set their paired Specified flag only when a value was
                ' copied, so a missing or null column leaves both the value and its flag at
                ' defaults.
                JObj.localityid = CLng(DataRow("LOCALITYID"))
                JObj.localityidSpecified = True
            End If

            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If DataTable.Columns.Contains("PROJECTPHASEID") AndAlso Not IsDBNull(DataRow("PROJECTPHASEID")) Then
                JObj.projectphaseid = CLng(DataRow("PROJECTPHASEID"))
                JObj.projectphaseidSpecified = True
            End If
            If DataTable.Columns.Contains("PROJECTPHASEIDSYS") AndAlso Not IsDBNull(DataRow("PROJECTPHASEIDSYS")) Then JObj.projectphaseidsys = Trim(DataRow("PROJECTPHASEIDSYS"))
            If DataTable.Columns.Contains("PROJECTPHASEIDENT") AndAlso Not IsDBNull(DataRow("PROJECTPHASEIDENT")) Then JObj.projectphaseident = Trim(DataRow("PROJECTPHASEIDENT"))
            If DataTable.Columns.Contains("PROJECTSTART") AndAlso Not IsDBNull(DataRow("PROJECTSTART")) Then
                JObj.projectstart = DataRow("PROJECTSTART")
                JObj.projectstartSpecified = True
            End If
            If DataTable.Columns.Contains("PROJECTEND") AndAlso Not IsDBNull(DataRow("PROJECTEND")) Then
                JObj.projectend = DataRow("PROJECTEND")
                JObj.projectendSpecified = True
            End If

            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                JObj.insertdate = DataRow("INSERTDATE")
                JObj.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                JObj.updatedate = DataRow("UPDATEDATE")
                JObj.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))

            Return JObj

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Sub UpdateRow(ByVal JObj As DBUtilities.PCJupiterXLProd.projectphase)

        Try


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Returns a lambda that captures the given Guid, for use with List(Of ProjectPhase).Find or
    ''' FindAll, for example list.Find(ProjectPhase.FindByGuid(g)). It compares against each
    ''' element's GUID property, which is Guid.Empty for rows whose GUID came back as the fallback.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of ProjectPhase)
        Return Function(Projectphase2 As ProjectPhase)
                   Return Projectphase2.GUID = Guid
               End Function
    End Function


End Class
