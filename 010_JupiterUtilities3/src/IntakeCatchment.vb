' Wraps one intake-catchment row of a DataRow as typed properties and moves its values between
' that row and other shapes. The constructor stores the owning DRWPlantIntake and the row, then
' Load copies each column into the matching property. UpdateRow copies the properties back into
' that same row. JupiterObj builds a PCJupiterXLProd.intakecatchment directly from the row's
' current column values, not from the properties, so edits made through the properties reach it
' only after UpdateRow has run. Option Strict Off lets untyped row values be assigned to typed
' members without explicit casts.
Option Strict Off
Imports Utilities

Public Class IntakeCatchment
    Inherits JupiterObject

    '#############################################################################################
    Public _GUID_DRWPLANTINTAKE As Guid
    Public _INTAKEPLANTID As Long
    Public _GUID As Guid
    Public _STARTDATE As DateTime
    Public _ATTRIBUTE As String
    Public _ENDDATE As DateTime
    Public _VOLUME As Long
    Public _METHOD As Long
    Public _FLOWMETER As Long
    Public _FLOWMETERSTART As Double
    Public _CONVERSIONFACTOR As Double
    Public _REMARK As String
    Public _INSERTDATE As DateTime
    Public _UPDATEDATE As DateTime
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    '#############################################################################################
    Public DRWPlantIntake As DRWPlantIntake
    '#############################################################################################
    Public Property GUID_DRWPLANTINTAKE As Guid
        Get
            Return _GUID_DRWPLANTINTAKE
        End Get
        Set(value As Guid)
            _GUID_DRWPLANTINTAKE = value
        End Set
    End Property
    Public Property INTAKEPLANTID As Long
        Get
            Return _INTAKEPLANTID
        End Get
        Set(value As Long)
            _INTAKEPLANTID = value
        End Set
    End Property
    Public Property GUID As Guid
        Get
            Return _GUID
        End Get
        Set(value As Guid)
            _GUID = value
        End Set
    End Property
    Public Property STARTDATE As DateTime
        Get
            Return _STARTDATE
        End Get
        Set(value As DateTime)
            _STARTDATE = value
        End Set
    End Property
    Public Property ATTRIBUTE As String
        Get
            Return _ATTRIBUTE
        End Get
        Set(value As String)
            _ATTRIBUTE = value
        End Set
    End Property
    Public Property ENDDATE As DateTime
        Get
            Return _ENDDATE
        End Get
        Set(value As DateTime)
            _ENDDATE = value
        End Set
    End Property
    Public Property VOLUME As Long
        Get
            Return _VOLUME
        End Get
        Set(value As Long)
            _VOLUME = value
        End Set
    End Property
    Public Property METHOD As Long
        Get
            Return _METHOD
        End Get
        Set(value As Long)
            _METHOD = value
        End Set
    End Property
    Public Property FLOWMETER As Long
        Get
            Return _FLOWMETER
        End Get
        Set(value As Long)
            _FLOWMETER = value
        End Set
    End Property
    Public Property FLOWMETERSTART As Double
        Get
            Return _FLOWMETERSTART
        End Get
        Set(value As Double)
            _FLOWMETERSTART = value
        End Set
    End Property
    Public Property CONVERSIONFACTOR As Double
        Get
            Return _CONVERSIONFACTOR
        End Get
        Set(value As Double)
            _CONVERSIONFACTOR = value
        End Set
    End Property
    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property
    Public Property INSERTDATE As DateTime
        Get
            Return _INSERTDATE
        End Get
        Set(value As DateTime)
            _INSERTDATE = value
        End Set
    End Property
    Public Property UPDATEDATE As DateTime
        Get
            Return _UPDATEDATE
        End Get
        Set(value As DateTime)
            _UPDATEDATE = value
        End Set
    End Property
    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property
    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property
    '#############################################################################################
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Stores the owning plant intake and the row before calling Load, because UpdateRow and
    ''' JupiterObj work on the stored row later. Any exception is shown in a message box and
    ''' swallowed, so the caller always gets an instance, even if it is only partly filled.
    ''' </summary>
    Public Sub New(DRWPlantIntake As DRWPlantIntake, DataRow As DataRow)
        Try
            Me.DRWPlantIntake = DRWPlantIntake
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Load(DataRow As DataRow)
        Dim Message As String = ""
        Try
            ' Columns are read by name in declaration order, and a missing column makes Item
            ' throw, which stops the copying at that column. For example, if the row has no VOLUME
            ' column, GUID_DRWPLANTINTAKE through ENDDATE are filled, but VOLUME and every later
            ' property keep their previous values, such as 0, Nothing or DateTime.MinValue on a
            ' new instance.
            With DataRow
                ' Each column is paired with a second argument of its property's kind: an empty
                ' Guid, -999 for numbers, 1/1/1900 for dates and an empty string for text.
                ' UpdateRow uses the same pairs column by column, so change both places together.
                GUID_DRWPLANTINTAKE = ngz(.Item("GUID_DRWPLANTINTAKE"), Guid.Empty)
                INTAKEPLANTID = nz(.Item("INTAKEPLANTID"), -999)
                GUID = ngz(.Item("GUID"), Guid.Empty)
                STARTDATE = nz(.Item("STARTDATE"), #1/1/1900#)
                ATTRIBUTE = nz(.Item("ATTRIBUTE"), "")
                ENDDATE = nz(.Item("ENDDATE"), #1/1/1900#)
                VOLUME = nz(.Item("VOLUME"), -999)
                METHOD = nz(.Item("METHOD"), -999)
                FLOWMETER = nz(.Item("FLOWMETER"), -999)
                ' The -999 here is an Integer literal and widens to -999.0 for this Double
                ' property, as it does for CONVERSIONFACTOR.
                FLOWMETERSTART = nz(.Item("FLOWMETERSTART"), -999)
                CONVERSIONFACTOR = nz(.Item("CONVERSIONFACTOR"), -999)
                REMARK = nz(.Item("REMARK"), "")
                INSERTDATE = nz(.Item("INSERTDATE"), #1/1/1900#)
                UPDATEDATE = nz(.Item("UPDATEDATE"), #1/1/1900#)
                INSERTUSER = nz(.Item("INSERTUSER"), "")
                UPDATEUSER = nz(.Item("UPDATEUSER"), "")

            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all sixteen properties back into the stored row under the same column names that Load
    ''' reads, so a later JupiterObj call sees the edits. The first missing column throws and is
    ''' reported in a message box, and every column after it is left unchanged.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Message As String = ""
        Try
            With DataRow
                .Item("GUID_DRWPLANTINTAKE") = nulv(GUID_DRWPLANTINTAKE, Guid.Empty)
                .Item("INTAKEPLANTID") = nulv(INTAKEPLANTID, -999)
                .Item("GUID") = nulv(GUID, Guid.Empty)
                .Item("STARTDATE") = nulv(STARTDATE, #1/1/1900#)
                .Item("ATTRIBUTE") = nulv(ATTRIBUTE, "")
                .Item("ENDDATE") = nulv(ENDDATE, #1/1/1900#)
                .Item("VOLUME") = nulv(VOLUME, -999)
                .Item("METHOD") = nulv(METHOD, -999)
                .Item("FLOWMETER") = nulv(FLOWMETER, -999)
                .Item("FLOWMETERSTART") = nulv(FLOWMETERSTART, -999)
                .Item("CONVERSIONFACTOR") = nulv(CONVERSIONFACTOR, -999)
                .Item("REMARK") = nulv(REMARK, "")
                .Item("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
                .Item("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
                .Item("INSERTUSER") = nulv(INSERTUSER, "")
                .Item("UPDATEUSER") = nulv(UPDATEUSER, "")

            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each column is copied only when the table has it and its value is not DBNull. An absent or
    ''' null column therefore leaves the matching member at whatever value the new object starts
    ''' with.
    ''' </summary>
    Function JupiterObj() As PCJupiterXLProd.intakecatchment
        ' The table is looked up before the Try, so an exception raised by this lookup reaches the
        ' caller instead of turning into a Nothing result.
        With DataRow.Table
            Dim LObj As New PCJupiterXLProd.intakecatchment
            Try
                If .Columns.Contains("GUID_DRWPLANTINTAKE") Then
                    If Not IsDBNull(DataRow("GUID_DRWPLANTINTAKE")) Then
                        ' The Guid is turned into text with ToString, which gives the hyphenated
                        ' form of 32 hex digits.
                        LObj.guidDrwplantintake = DataRow("GUID_DRWPLANTINTAKE").ToString
                    End If
                End If
                If .Columns.Contains("INTAKEPLANTID") Then
                    If Not IsDBNull(DataRow("INTAKEPLANTID")) Then
                        ' CLng rounds fractional values to the nearest whole number, sending
                        ' halves to the even neighbour: 12.5 becomes 12 and 13.5 becomes 14.
                        LObj.intakeplantid = CLng(DataRow("INTAKEPLANTID"))
                        ' The Specified flag is set only together with a copied value, so the
                        ' receiver can tell a real value from an untouched default. Only the
                        ' numeric members and the insert and update dates get such a flag in this
                        ' method.
                        LObj.intakeplantidSpecified = True
                    End If
                End If
                If .Columns.Contains("GUID") Then
                    If Not IsDBNull(DataRow("GUID")) Then
                        LObj.guid = DataRow("GUID").ToString
                    End If
                End If
                If .Columns.Contains("STARTDATE") Then
                    If Not IsDBNull(DataRow("STARTDATE")) Then
                        ' The Object from the row is assigned with no explicit conversion, and
                        ' Option Strict Off converts it to the member's type at run time.
                        LObj.startdate = DataRow("STARTDATE")
                    End If
                End If
                If .Columns.Contains("ATTRIBUTE") Then
                    If Not IsDBNull(DataRow("ATTRIBUTE")) Then
                        ' Surrounding blanks are trimmed for ATTRIBUTE and both user columns,
                        ' while REMARK is copied exactly as stored.
                        LObj.attribute = Trim(DataRow("ATTRIBUTE"))
                    End If
                End If
                If .Columns.Contains("ENDDATE") Then
                    If Not IsDBNull(DataRow("ENDDATE")) Then
                        LObj.enddate = DataRow("ENDDATE")
                    End If
                End If
                If .Columns.Contains("VOLUME") Then
                    If Not IsDBNull(DataRow("VOLUME")) Then
                        LObj.volume = CLng(DataRow("VOLUME"))
                        LObj.volumeSpecified = True
                    End If
                End If
                If .Columns.Contains("METHOD") Then
                    If Not IsDBNull(DataRow("METHOD")) Then
                        LObj.method = CLng(DataRow("METHOD"))
                        LObj.methodSpecified = True
                    End If
                End If
                If .Columns.Contains("FLOWMETER") Then
                    If Not IsDBNull(DataRow("FLOWMETER")) Then
                        LObj.flowmeter = CLng(DataRow("FLOWMETER"))
                        LObj.flowmeterSpecified = True
                    End If
                End If
                If .Columns.Contains("FLOWMETERSTART") Then
                    If Not IsDBNull(DataRow("FLOWMETERSTART")) Then
                        ' CDbl keeps fractions, unlike the CLng conversions used for the
                        ' whole-number columns.
                        LObj.flowmeterstart = CDbl(DataRow("FLOWMETERSTART"))
                        LObj.flowmeterstartSpecified = True
                    End If
                End If
                If .Columns.Contains("CONVERSIONFACTOR") Then
                    If Not IsDBNull(DataRow("CONVERSIONFACTOR")) Then
                        LObj.conversionfactor = CDbl(DataRow("CONVERSIONFACTOR"))
                        LObj.conversionfactorSpecified = True
                    End If
                End If
                If .Columns.Contains("REMARK") Then
                    If Not IsDBNull(DataRow("REMARK")) Then
                        LObj.remark = DataRow("REMARK")
                    End If
                End If
                If .Columns.Contains("INSERTDATE") Then
                    If Not IsDBNull(DataRow("INSERTDATE")) Then
                        LObj.insertdate = DataRow("INSERTDATE")
                        LObj.insertdateSpecified = True
                    End If
                End If
                If .Columns.Contains("UPDATEDATE") Then
                    If Not IsDBNull(DataRow("UPDATEDATE")) Then
                        LObj.updatedate = DataRow("UPDATEDATE")
                        LObj.updatedateSpecified = True
                    End If
                End If
                If .Columns.Contains("INSERTUSER") Then
                    If Not IsDBNull(DataRow("INSERTUSER")) Then
                        LObj.insertuser = Trim(DataRow("INSERTUSER"))
                    End If
                End If
                If .Columns.Contains("UPDATEUSER") Then
                    If Not IsDBNull(DataRow("UPDATEUSER")) Then
                        LObj.updateuser = Trim(DataRow("UPDATEUSER"))
                    End If
                End If


                ' This line is reached only when every present, non-null column converted without
                ' error.
                Return LObj
            Catch ex As Exception
                ' Any conversion failure discards the partly built object and returns Nothing, so
                ' callers must check the result before using it. For example, a VOLUME holding
                ' text that CLng cannot parse ends the method here.
                Return Nothing
            End Try

        End With
    End Function
    Sub UpdateRow(JObj As PCJupiterXLProd.intakecatchment)

        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
