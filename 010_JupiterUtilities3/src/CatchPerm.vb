' Wraps one abstraction-permit DataRow of a water plant in typed properties, held together with
' its owning DRWPlant. The constructor stores the row and runs Load, which copies all twenty-four
' columns into properties. UpdateRow copies them back in the same order, and JupiterObj builds the
' service record straight from the row. Because of that split, edits to properties reach the
' record only after UpdateRow has run.
Option Compare Text

''' <summary>
''' One abstraction permit of a water plant (Jupiter table CATCHPERM), wrapped like WRRCatchment.
''' </summary>
Partial Public Class CatchPerm
    Inherits JupiterObject

    ''' <summary>
    ''' Key of the owning plant; JupiterObj sends it in guidDrwplant as the string form of the GUID.
    ''' </summary>
    Public Property GUID_DRWPLANT As Guid
    Public Property PLANTID As Long
    Public Property COMPANYTYPE As String
    Public Property GUID As Guid
    Public Property PERMISSIONID As Long
    ''' <summary>
    ''' PERMISSIONTYPE and SOURCE are held as Long numbers, not as text.
    ''' </summary>
    Public Property PERMISSIONTYPE As Long
    ''' <summary>
    ''' Date properties are loaded with #1/1/1900# as their default argument; the VB date literal is
    ''' month/day/year, so it means 1 January 1900.
    ''' </summary>
    Public Property STARTDATE As Date
    Public Property ENDDATE As Date
    Public Property JOURNALNO As String
    Public Property SPECIALTERMS As String
    Public Property REMARK As String
    Public Property BOREHOLEMAXDEPTH As Double
    Public Property MEDIANMINWATFLOW As Double
    Public Property SOURCE As Long
    Public Property WATERTYPE As String
    Public Property MUNICIPALITYNO2007 As Long
    Public Property AMOUNTPERHOUR As Double
    Public Property AMOUNTPERYEAR As Double
    ''' <summary>
    ''' The class does not tie REVOKED to REVOKEDDATE; each is loaded, written and sent on its own.
    ''' </summary>
    Public Property REVOKED As String
    Public Property REVOKEDDATE As Date
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Owning plant given to the constructor; the class stores it, but none of its members read it.
    ''' </summary>
    Public DRWPlant As DRWPlant

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row by reference, so UpdateRow later writes into the same DataRow instance
    ''' the caller passed.
    ''' </summary>
    Public Sub New(DRWPlant As DRWPlant, DataRow As DataRow)
        Try
            Me.DRWPlant = DRWPlant
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            ' A failure is shown with MsgBox and swallowed, so the caller gets an object back even
            ' then.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)
        Try
            ' Columns are read in table order. If one throws (a column absent from the table, for
            ' instance), Load shows the error and stops, and the remaining properties keep their
            ' earlier values.
            GUID_DRWPLANT = Utilities.Strings.ngz(DataRow("GUID_DRWPLANT"), Guid.Empty)
            PLANTID = Utilities.Strings.nz(DataRow("PLANTID"), -999)
            COMPANYTYPE = Utilities.Strings.nz(DataRow("COMPANYTYPE"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            PERMISSIONID = Utilities.Strings.nz(DataRow("PERMISSIONID"), -999)
            PERMISSIONTYPE = Utilities.Strings.nz(DataRow("PERMISSIONTYPE"), -999)
            STARTDATE = Utilities.Strings.nz(DataRow("STARTDATE"), #1/1/1900#)
            ENDDATE = Utilities.Strings.nz(DataRow("ENDDATE"), #1/1/1900#)
            JOURNALNO = Utilities.Strings.nz(DataRow("JOURNALNO"), "")
            SPECIALTERMS = Utilities.Strings.nz(DataRow("SPECIALTERMS"), "")
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            ' BOREHOLEMAXDEPTH, MEDIANMINWATFLOW and the two amount columns are Double properties
            ' given the integer -999 as their default argument.
            BOREHOLEMAXDEPTH = Utilities.Strings.nz(DataRow("BOREHOLEMAXDEPTH"), -999)
            MEDIANMINWATFLOW = Utilities.Strings.nz(DataRow("MEDIANMINWATFLOW"), -999)
            SOURCE = Utilities.Strings.nz(DataRow("SOURCE"), -999)
            WATERTYPE = Utilities.Strings.nz(DataRow("WATERTYPE"), "")
            MUNICIPALITYNO2007 = Utilities.Strings.nz(DataRow("MUNICIPALITYNO2007"), -999)
            AMOUNTPERHOUR = Utilities.Strings.nz(DataRow("AMOUNTPERHOUR"), -999)
            AMOUNTPERYEAR = Utilities.Strings.nz(DataRow("AMOUNTPERYEAR"), -999)
            REVOKED = Utilities.Strings.nz(DataRow("REVOKED"), "")
            REVOKEDDATE = Utilities.Strings.nz(DataRow("REVOKEDDATE"), #1/1/1900#)
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            ' Each line mirrors the matching line in Load with the same default, so adding a
            ' column means editing Load, UpdateRow and JupiterObj together.
            DataRow("GUID_DRWPLANT") = Utilities.Strings.nulv(GUID_DRWPLANT, Guid.Empty)
            DataRow("PLANTID") = Utilities.Strings.nulv(PLANTID, -999)
            DataRow("COMPANYTYPE") = Utilities.Strings.nulv(COMPANYTYPE, "")
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("PERMISSIONID") = Utilities.Strings.nulv(PERMISSIONID, -999)
            DataRow("PERMISSIONTYPE") = Utilities.Strings.nulv(PERMISSIONTYPE, -999)
            DataRow("STARTDATE") = Utilities.Strings.nulv(STARTDATE, #1/1/1900#)
            DataRow("ENDDATE") = Utilities.Strings.nulv(ENDDATE, #1/1/1900#)
            DataRow("JOURNALNO") = Utilities.Strings.nulv(JOURNALNO, "")
            DataRow("SPECIALTERMS") = Utilities.Strings.nulv(SPECIALTERMS, "")
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("BOREHOLEMAXDEPTH") = Utilities.Strings.nulv(BOREHOLEMAXDEPTH, -999)
            DataRow("MEDIANMINWATFLOW") = Utilities.Strings.nulv(MEDIANMINWATFLOW, -999)
            DataRow("SOURCE") = Utilities.Strings.nulv(SOURCE, -999)
            DataRow("WATERTYPE") = Utilities.Strings.nulv(WATERTYPE, "")
            DataRow("MUNICIPALITYNO2007") = Utilities.Strings.nulv(MUNICIPALITYNO2007, -999)
            DataRow("AMOUNTPERHOUR") = Utilities.Strings.nulv(AMOUNTPERHOUR, -999)
            DataRow("AMOUNTPERYEAR") = Utilities.Strings.nulv(AMOUNTPERYEAR, -999)
            DataRow("REVOKED") = Utilities.Strings.nulv(REVOKED, "")
            DataRow("REVOKEDDATE") = Utilities.Strings.nulv(REVOKEDDATE, #1/1/1900#)
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the service record from the row, not from the properties. A column that is missing
    ''' or DBNull leaves its member unset; any failed conversion returns Nothing.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.catchperm
        ' The table is taken from the row outside the Try, so a DataRow of Nothing raises to the
        ' caller instead of giving Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.catchperm
        Try
            ' Where a member has a paired Specified flag, it is set on the same line after the
            ' colon, which keeps it inside the single-line If and so ties it to the value being
            ' set.
            If Table.Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANT")) Then JObj.guidDrwplant = DataRow("GUID_DRWPLANT").ToString
            ' CLng rounds half to even, so 4.5 becomes 4 and 5.5 becomes 6; a string that cannot
            ' be parsed throws, and the record becomes Nothing.
            If Table.Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID")) Then JObj.plantid = CLng(DataRow("PLANTID")) : JObj.plantidSpecified = True
            If Table.Columns.Contains("COMPANYTYPE") AndAlso Not IsDBNull(DataRow("COMPANYTYPE")) Then JObj.companytype = Trim(DataRow("COMPANYTYPE"))
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("PERMISSIONID") AndAlso Not IsDBNull(DataRow("PERMISSIONID")) Then JObj.permissionid = CLng(DataRow("PERMISSIONID")) : JObj.permissionidSpecified = True
            If Table.Columns.Contains("PERMISSIONTYPE") AndAlso Not IsDBNull(DataRow("PERMISSIONTYPE")) Then JObj.permissiontype = CLng(DataRow("PERMISSIONTYPE")) : JObj.permissiontypeSpecified = True
            ' CDate accepts a stored Date or a string that parses as one; any other content
            ' throws.
            If Table.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(DataRow("STARTDATE")) Then JObj.startdate = CDate(DataRow("STARTDATE")) : JObj.startdateSpecified = True
            If Table.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(DataRow("ENDDATE")) Then JObj.enddate = CDate(DataRow("ENDDATE")) : JObj.enddateSpecified = True
            ' Text values go through Trim, so leading and trailing spaces are dropped before
            ' sending: " AB " becomes "AB".
            If Table.Columns.Contains("JOURNALNO") AndAlso Not IsDBNull(DataRow("JOURNALNO")) Then JObj.journalno = Trim(DataRow("JOURNALNO"))
            If Table.Columns.Contains("SPECIALTERMS") AndAlso Not IsDBNull(DataRow("SPECIALTERMS")) Then JObj.specialterms = Trim(DataRow("SPECIALTERMS"))
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            ' Measures go through CDbl, so integer and decimal column values both convert without
            ' any rounding to whole numbers.
            If Table.Columns.Contains("BOREHOLEMAXDEPTH") AndAlso Not IsDBNull(DataRow("BOREHOLEMAXDEPTH")) Then JObj.boreholemaxdepth = CDbl(DataRow("BOREHOLEMAXDEPTH")) : JObj.boreholemaxdepthSpecified = True
            If Table.Columns.Contains("MEDIANMINWATFLOW") AndAlso Not IsDBNull(DataRow("MEDIANMINWATFLOW")) Then JObj.medianminwatflow = CDbl(DataRow("MEDIANMINWATFLOW")) : JObj.medianminwatflowSpecified = True
            If Table.Columns.Contains("SOURCE") AndAlso Not IsDBNull(DataRow("SOURCE")) Then JObj.source = CLng(DataRow("SOURCE")) : JObj.sourceSpecified = True
            If Table.Columns.Contains("WATERTYPE") AndAlso Not IsDBNull(DataRow("WATERTYPE")) Then JObj.watertype = Trim(DataRow("WATERTYPE"))
            If Table.Columns.Contains("MUNICIPALITYNO2007") AndAlso Not IsDBNull(DataRow("MUNICIPALITYNO2007")) Then JObj.municipalityno2007 = CLng(DataRow("MUNICIPALITYNO2007")) : JObj.municipalityno2007Specified = True
            If Table.Columns.Contains("AMOUNTPERHOUR") AndAlso Not IsDBNull(DataRow("AMOUNTPERHOUR")) Then JObj.amountperhour = CDbl(DataRow("AMOUNTPERHOUR")) : JObj.amountperhourSpecified = True
            If Table.Columns.Contains("AMOUNTPERYEAR") AndAlso Not IsDBNull(DataRow("AMOUNTPERYEAR")) Then JObj.amountperyear = CDbl(DataRow("AMOUNTPERYEAR")) : JObj.amountperyearSpecified = True
            If Table.Columns.Contains("REVOKED") AndAlso Not IsDBNull(DataRow("REVOKED")) Then JObj.revoked = Trim(DataRow("REVOKED"))
            ' REVOKEDDATE carries its own flag, independent of whether REVOKED was set.
            If Table.Columns.Contains("REVOKEDDATE") AndAlso Not IsDBNull(DataRow("REVOKEDDATE")) Then JObj.revokeddate = CDate(DataRow("REVOKEDDATE")) : JObj.revokeddateSpecified = True
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            ' Reached only when every conversion succeeded; otherwise the half-filled JObj is
            ' discarded.
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
