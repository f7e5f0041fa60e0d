' Converts one ADO.NET DataRow into a PCJupiterXLProd.poisoilsample object, copying column values
' onto matching properties. It first picks which row version to read: original values for deleted
' rows and current values otherwise. It then copies each column that exists in the class's
' DataTable member and is not null, converting the cell to the property's type. Where a numeric or
' date property has a companion Specified flag, the flag is set to True only when a value was
' copied. Any failure makes the function return Nothing instead of raising. Option Strict Off is
' what lets Object cells be passed to Trim and assigned to typed properties without explicit
' casts.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Exception
Imports Utilities
Imports LogUtilities

Partial Public Class dbJupiter3


#Region "POISOILSAMPLE"

  ''' <summary>
  ''' Translate values from a DataRow into a entity bean
  ''' </summary>
  ''' <param name="DataRow">DataRow</param>
  ''' <returns>poisoilsample</returns>
  ''' <remarks></remarks>
  Public Function PoisoilsampleRead(ByVal DataRow As DataRow) As PCJupiterXLProd.poisoilsample

    ' The bean is created before the Try so it can be filled field by field. A property whose
    ' column is missing or null keeps whatever default the poisoilsample type gives it.
    Dim myBean As New PCJupiterXLProd.poisoilsample
    Try  ' exception handler

      Dim DataRowVersion As DataRowVersion
      ' A deleted row has no Current version, and reading one throws, so its Original values are
      ' read instead. For every other state, including Added and Modified, the Current (edited)
      ' values are used.
      If DataRow.RowState = DataRowState.Deleted Then
        DataRowVersion = DataRowVersion.Original
      Else
        DataRowVersion = DataRowVersion.Current
      End If
      ' assign properties from the record
      If DataTable.Columns.Contains("GUID_SAMPLESITE") AndAlso Not IsDBNull(DataRow("GUID_SAMPLESITE", DataRowVersion)) Then
        ' Presence is tested on the class's DataTable member, not on the row. AndAlso
        ' short-circuits, so the cell is never indexed when the column is absent, which would
        ' otherwise throw. A Guid value becomes its standard hyphenated string through ToString.
        myBean.guidSamplesite = DataRow("GUID_SAMPLESITE", DataRowVersion).ToString()
      End If
      If DataTable.Columns.Contains("SAMPLESITEID") AndAlso Not IsDBNull(DataRow("SAMPLESITEID", DataRowVersion)) Then
        ' CLng rounds fractional values to the nearest whole number, with ties going to the even
        ' neighbour, so 7.5 becomes 8 and 6.5 becomes 6. Text that is not numeric throws, and the
        ' whole read then returns Nothing.
        myBean.samplesiteid = CLng(DataRow("SAMPLESITEID", DataRowVersion))
        ' The Specified flag records that samplesiteid holds a value read from the row. Without
        ' it, a default of 0 could not be told from a stored 0.
        myBean.samplesiteidSpecified = True
      End If
      If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", DataRowVersion)) Then
        myBean.guid = DataRow("GUID", DataRowVersion).ToString()
      End If
      If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then
        myBean.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion))
        myBean.sampleidSpecified = True
      End If
      If DataTable.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT", DataRowVersion)) Then
        ' Trim strips leading and trailing spaces, so a padded "AB   " cell yields "AB". The
        ' Object cell is converted to String implicitly.
        myBean.project = Trim(DataRow("PROJECT", DataRowVersion))
      End If
      If DataTable.Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow("SAMPLETOP", DataRowVersion)) Then
        ' CDbl keeps fractions, so a value such as 1.25 is copied unchanged, unlike the CLng
        ' fields that round.
        myBean.sampletop = CDbl(DataRow("SAMPLETOP", DataRowVersion))
        myBean.sampletopSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow("SAMPLEBOTTOM", DataRowVersion)) Then
        myBean.samplebottom = CDbl(DataRow("SAMPLEBOTTOM", DataRowVersion))
        myBean.samplebottomSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow("SAMPLEDATE", DataRowVersion)) Then
        ' The Object cell is assigned directly, and Option Strict Off converts it to the
        ' property's type at run time, throwing if the value cannot be converted.
        myBean.sampledate = DataRow("SAMPLEDATE", DataRowVersion)
      End If
      If DataTable.Columns.Contains("SAMPLELOCALITY") AndAlso Not IsDBNull(DataRow("SAMPLELOCALITY", DataRowVersion)) Then
        myBean.samplelocality = Trim(DataRow("SAMPLELOCALITY", DataRowVersion))
      End If
      If DataTable.Columns.Contains("MEASURINGSITETYPE") AndAlso Not IsDBNull(DataRow("MEASURINGSITETYPE", DataRowVersion)) Then
        myBean.measuringsitetype = CLng(DataRow("MEASURINGSITETYPE", DataRowVersion))
        myBean.measuringsitetypeSpecified = True
      End If
      If DataTable.Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow("GUID_PROJECTPHASE", DataRowVersion)) Then
        myBean.guidProjectphase = DataRow("GUID_PROJECTPHASE", DataRowVersion).ToString()
      End If
      If DataTable.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE", DataRowVersion)) Then
        myBean.projectphase = CLng(DataRow("PROJECTPHASE", DataRowVersion))
        myBean.projectphaseSpecified = True
      End If
      If DataTable.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT", DataRowVersion)) Then
        myBean.client = CLng(DataRow("CLIENT", DataRowVersion))
        myBean.clientSpecified = True
      End If
      If DataTable.Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow("CLIENTNAME", DataRowVersion)) Then
        myBean.clientname = Trim(DataRow("CLIENTNAME", DataRowVersion))
      End If
      If DataTable.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY", DataRowVersion)) Then
        myBean.laboratory = CLng(DataRow("LABORATORY", DataRowVersion))
      End If
      If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)) Then
        myBean.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)
        myBean.laboratoryreceiveddateSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow("SAMPLEDBY", DataRowVersion)) Then
        myBean.sampledby = Trim(DataRow("SAMPLEDBY", DataRowVersion))
      End If
      If DataTable.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM", DataRowVersion)) Then
        myBean.samplingfirm = CLng(DataRow("SAMPLINGFIRM", DataRowVersion))
        myBean.samplingfirmSpecified = True
      End If
      If DataTable.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO", DataRowVersion)) Then
        myBean.referenceno = Trim(DataRow("REFERENCENO", DataRowVersion))
      End If
      If DataTable.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE", DataRowVersion)) Then
        myBean.reportdate = DataRow("REPORTDATE", DataRowVersion)
        myBean.reportdateSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow("SAMPLINGEQUIPMENT", DataRowVersion)) Then
        myBean.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT", DataRowVersion))
        myBean.samplingequipmentSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow("SAMPLINGMETHOD", DataRowVersion)) Then
        myBean.samplingmethod = CLng(DataRow("SAMPLINGMETHOD", DataRowVersion))
        myBean.samplingmethodSpecified = True
      End If
      If DataTable.Columns.Contains("ODEUR") AndAlso Not IsDBNull(DataRow("ODEUR", DataRowVersion)) Then
        myBean.odeur = CLng(DataRow("ODEUR", DataRowVersion))
        myBean.odeurSpecified = True
      End If
      If DataTable.Columns.Contains("DISCOLOURATION") AndAlso Not IsDBNull(DataRow("DISCOLOURATION", DataRowVersion)) Then
        myBean.discolouration = Trim(DataRow("DISCOLOURATION", DataRowVersion))
      End If
      If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then
        ' REMARK is assigned without Trim, so any surrounding whitespace in the cell is kept.
        myBean.remark = DataRow("REMARK", DataRowVersion)
      End If
      If DataTable.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS", DataRowVersion)) Then
        myBean.resamplestatus = CLng(DataRow("RESAMPLESTATUS", DataRowVersion))
        myBean.resamplestatusSpecified = True
      End If
      If DataTable.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE", DataRowVersion)) Then
        myBean.previoussample = CLng(DataRow("PREVIOUSSAMPLE", DataRowVersion))
        myBean.previoussampleSpecified = True
      End If
      If DataTable.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL", DataRowVersion)) Then
        myBean.qualitycontrol = CLng(DataRow("QUALITYCONTROL", DataRowVersion))
        myBean.qualitycontrolSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS", DataRowVersion)) Then
        myBean.samplestatus = CLng(DataRow("SAMPLESTATUS", DataRowVersion))
        myBean.samplestatusSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK", DataRowVersion)) Then
        myBean.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK", DataRowVersion))
        myBean.samplequalitymarkSpecified = True
      End If
      If DataTable.Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSUSER", DataRowVersion)) Then
        myBean.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER", DataRowVersion))
      End If
      If DataTable.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE", DataRowVersion)) Then
        myBean.samplestatusdate = DataRow("SAMPLESTATUSDATE", DataRowVersion)
        myBean.samplestatusdateSpecified = True
      End If
      ' The remaining columns follow the same pattern: dates set their Specified flag and text
      ' values are trimmed.
      If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then
        myBean.insertdate = DataRow("INSERTDATE", DataRowVersion)
        myBean.insertdateSpecified = True
      End If
      If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then
        myBean.updatedate = DataRow("UPDATEDATE", DataRowVersion)
        myBean.updatedateSpecified = True
      End If
      If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then
        myBean.insertuser = Trim(DataRow("INSERTUSER", DataRowVersion))
      End If
      If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then
        myBean.updateuser = Trim(DataRow("UPDATEUSER", DataRowVersion))
      End If

      ' Assigning to the function name sets the return value. Reaching this line means every
      ' present, non-null column converted without error.
      PoisoilsampleRead = myBean

    Catch ex As Exception  ' exception handler
      ' Any exception discards the partly filled bean and returns Nothing. This covers a Nothing
      ' row, which fails at RowState, and a failed conversion. Nothing is logged or rethrown here,
      ' so callers must test the result for Nothing before using it.
      PoisoilsampleRead = Nothing
    End Try ' exception handler
  End Function


#End Region

End Class
