' Builds and stores a grain-size classification for one layer of a LayerSeries, mirroring every
' property in a DataRow of the series' classifications table through Load and UpdateRow. AddValues
' is the core: it rebuilds the child GrainSizeClassificationValue list from the layer's fraction
' percentages and its central D50 and k, and fits lower and upper curves where the layer gives
' none. GetW, GetK and GetD50 are three forms of one curve, W = 50 + (100/π)·atan(k·log10(d/D50)),
' solved for percentage, slope or median diameter. Option Compare Text makes string comparisons
' here case-insensitive, including the check for "SL1".
Option Compare Text

Partial Public Class GrainSizeClassification
  Inherits PointObject

#Region "Constructor"
  ''' <summary>
  ''' Rebuilds an existing classification from its stored row. Load resolves the Layer and the child
  ''' values through LayerSeries, so LayerSeries must be assigned before Load is called, as it is
  ''' here. Any exception is shown in a message box and the object is left partly filled.
  ''' </summary>
  Public Sub New(ByVal LayerSeries As LayerSeries, ByVal DataRow As DataRow)
    MyBase.New()
    Try
      Me.LayerSeries = LayerSeries
      Me.DataRow = DataRow
      Call Load(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Creates a blank classification whose fields keep their type defaults (zero, the empty Guid,
  ''' Nothing strings). UpdateRow writes them into a fresh row, and only then is the row added to
  ''' the series table, so the row enters the table already filled.
  ''' </summary>
  Public Sub New(ByVal LayerSeries As LayerSeries)
    MyBase.New()
    Try
      Me.LayerSeries = LayerSeries
      Me.DataRow = Me.LayerSeries.GrainSizeClassificationsDataTab.NewRow()
      Call UpdateRow()
      Call Me.LayerSeries.GrainSizeClassificationsDataTab.Rows.Add(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Creates a classification from a layer under a new Guid, copying the layer's identity, sequence
  ''' and description. The row is filled by UpdateRow before it is added to the table. The D50 and k
  ''' properties stay zero until AddValues runs.
  ''' </summary>
  Public Sub New(ByVal Layer As Layer)
    MyBase.New()
    Try
      Me.GrainSizeClassId = System.Guid.NewGuid()
      Me.LayerSeries = Layer.Series
      Me.ClassGroup = Me.LayerSeries.Series
      Me.Layer = Layer
      Me.Sequence = Me.Layer.Sequence
      Me.LayerId = Layer.LayerId
      Me.GrainSizeClass = Layer.bah
      Me.Description = Layer.Description
      Me.DataRow = Me.LayerSeries.GrainSizeClassificationsDataTab.NewRow()
      Call UpdateRow()
      Call Me.LayerSeries.GrainSizeClassificationsDataTab.Rows.Add(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

#End Region
#Region "Attributes"
  ''' <summary>
  ''' The backing fields are public, and neither they nor the property setters touch the DataRow, so
  ''' any change reaches the table only when UpdateRow is called.
  ''' </summary>
  Public _GrainSizeClassId As System.Guid
  Public _GrainSizeClass As System.String
  Public _ClassGroup As System.String
  Public _Sequence As System.Int32
  Public _Description As System.String
  Public _LayerId As System.Guid
  ''' <summary>
  ''' Load supplies -999 for these columns, the same sentinel GetW returns when it is given a
  ''' negative k or D50.
  ''' </summary>
  Public _D50Central As System.Double
  Public _KValueCentral As System.Double
  Public _D50Lower As System.Double
  Public _KValueLower As System.Double
  Public _D50Upper As System.Double
  Public _KValueUpper As System.Double
  Public _Remark As System.String
  Public _Active As System.Boolean

  ''' <summary>
  ''' LayerSeries owns the tables that this object and its values write to. Layer is either passed
  ''' in or looked up by LayerId in Load. GrainSizeClassificationValues holds one entry per
  ''' diameter.
  ''' </summary>
  Public LayerSeries As LayerSeries
  Public Layer As Layer
  Public GrainSizeClassificationValues As New List(Of GrainSizeClassificationValue)

#End Region
#Region "Properties"
  Public Property GrainSizeClassId As System.Guid
    Get
      Return (Me._GrainSizeClassId)
    End Get
    Set(ByVal value As System.Guid)
      Me._GrainSizeClassId = value
    End Set
  End Property
  Public Property GrainSizeClass As System.String
    Get
      Return (Me._GrainSizeClass)
    End Get
    Set(ByVal value As System.String)
      Me._GrainSizeClass = value
    End Set
  End Property
  Public Property ClassGroup As System.String
    Get
      Return (Me._ClassGroup)
    End Get
    Set(ByVal value As System.String)
      Me._ClassGroup = value
    End Set
  End Property
  Public Property Sequence As System.Int32
    Get
      Return (Me._Sequence)
    End Get
    Set(ByVal value As System.Int32)
      Me._Sequence = value
    End Set
  End Property
  Public Property Description As System.String
    Get
      Return (Me._Description)
    End Get
    Set(ByVal value As System.String)
      Me._Description = value
    End Set
  End Property
  Public Property LayerId As System.Guid
    Get
      Return (Me._LayerId)
    End Get
    Set(ByVal value As System.Guid)
      Me._LayerId = value
    End Set
  End Property
  Public Property D50Central As System.Double
    Get
      Return (Me._D50Central)
    End Get
    Set(ByVal value As System.Double)
      Me._D50Central = value
    End Set
  End Property
  Public Property KValueCentral As System.Double
    Get
      Return (Me._KValueCentral)
    End Get
    Set(ByVal value As System.Double)
      Me._KValueCentral = value
    End Set
  End Property
  Public Property D50Lower As System.Double
    Get
      Return (Me._D50Lower)
    End Get
    Set(ByVal value As System.Double)
      Me._D50Lower = value
    End Set
  End Property
  Public Property KValueLower As System.Double
    Get
      Return (Me._KValueLower)
    End Get
    Set(ByVal value As System.Double)
      Me._KValueLower = value
    End Set
  End Property
  Public Property D50Upper As System.Double
    Get
      Return (Me._D50Upper)
    End Get
    Set(ByVal value As System.Double)
      Me._D50Upper = value
    End Set
  End Property
  Public Property KValueUpper As System.Double
    Get
      Return (Me._KValueUpper)
    End Get
    Set(ByVal value As System.Double)
      Me._KValueUpper = value
    End Set
  End Property
  Public Property Remark As System.String
    Get
      Return (Me._Remark)
    End Get
    Set(ByVal value As System.String)
      Me._Remark = value
    End Set
  End Property
  Public Property Active As System.Boolean
    Get
      Return (Me._Active)
    End Get
    Set(ByVal value As System.Boolean)
      Me._Active = value
    End Set
  End Property
#End Region

  ''' <summary>
  ''' Rebuilds the value list from Layer in a fixed order: delete the old values, derive bounded
  ''' working percentages, write the central curve with its bounds at 34 fixed diameters, then
  ''' choose or fit the lower and upper curves. It then saves the row, writes the percentages of
  ''' both curves at the same diameters, and reconciles each value's percentages against each other.
  ''' </summary>
  Public Sub AddValues(ByVal Layer As Layer)
    Dim m, c As Double

    Dim lwc, uwc, lwf, uwf, lwm, uwm, lws, uws As Single
    Dim VT As Short
    Try
      ' Each old value deletes itself before the list is emptied, so the AddValue calls below
      ' start from an empty list and create one fresh value per diameter.
      For Each GrainSizeClassificationValue As GrainSizeClassificationValue In Me.GrainSizeClassificationValues.OrderBy(Function(ValueItem As GrainSizeClassificationValue) ValueItem.Diameter)
        Call GrainSizeClassificationValue.Delete()
      Next
      Me.GrainSizeClassificationValues.Clear()

      If Layer.bah = "SL1" Then VT = 0

      ' bepalen van Werkwaarden voor onderbouwing
      lwc = Math.Max(1, Math.Min(97, Layer.Clayf1))
      ' Each working value is a cumulative percentage up to a fraction boundary, clamped to 1..97.
      ' The 1-suffixed fractions give the lower bounds and the 2-suffixed fractions give the upper
      ' bounds. Example: Clay 10, Silt 30, Sand 50 and Gravel 10 give lwc 10, lwf 40, lwm 90 and
      ' lws min(97, 100) = 97.
      uwc = Math.Max(1, Math.Min(97, Layer.Clayf2))
      lwf = Math.Max(1, Math.Min(97, Layer.Clayf1 + Layer.Siltf1))
      uwf = Math.Max(1, Math.Min(97, Layer.Clayf2 + Layer.Siltf2))
      lwm = Math.Max(1, Math.Min(97, Layer.Clayf1 + Layer.Siltf1 + Layer.Sandf1))
      uwm = Math.Max(1, Math.Min(97, Layer.Clayf2 + Layer.Siltf2 + Layer.Sandf2))
      lws = Math.Max(1, Math.Min(97, Layer.Clayf1 + Layer.Siltf1 + Layer.Sandf1 + Layer.Gravelf1))
      uws = Math.Max(1, Math.Min(97, Layer.Clayf2 + Layer.Siltf2 + Layer.Sandf2 + Layer.Gravelf2))

      ' teruggooien van centrale opdeling
      m = Layer.D50Central
      c = Layer.KValueCentral
      ' Each diameter stores the central curve's percentage with a lower and an upper bound taken
      ' from the working values. Pairs such as 0.00199/0.002 and 0.0599/0.06 put points on both
      ' sides of a boundary, so the bounds step there; the lower bound mostly changes band one
      ' boundary after the upper bound. Example: k 2, D50 0.2 and d 2 give atan(2) ≈ 1.107, so W ≈
      ' 50 + 100·1.107/π ≈ 85.24.
      Call AddValue(0.0002, GetW(c, m, 0.0002), lwc, uwc)
      Call AddValue(0.0006, GetW(c, m, 0.0006), lwc, uwc)
      Call AddValue(0.00199, GetW(c, m, 0.00199), lwc, uwc)
      Call AddValue(0.002, GetW(c, m, 0.002), lwc, uwf)
      Call AddValue(0.006, GetW(c, m, 0.006), lwc, uwf)
      Call AddValue(0.01, GetW(c, m, 0.01), lwc, uwf)
      Call AddValue(0.02, GetW(c, m, 0.02), lwc, uwf)
      Call AddValue(0.0599, GetW(c, m, 0.0599), lwc, uwf)
      Call AddValue(0.06, GetW(c, m, 0.06), lwf, uwm)
      Call AddValue(0.125, GetW(c, m, 0.125), lwf, uwm)
      Call AddValue(0.2, GetW(c, m, 0.2), lwf, uwm)
      Call AddValue(0.25, GetW(c, m, 0.25), lwf, uwm)
      Call AddValue(0.5, GetW(c, m, 0.5), lwf, uwm)
      Call AddValue(0.599, GetW(c, m, 0.599), lwf, uwm)
      Call AddValue(0.6, GetW(c, m, 0.6), lwf, uws)
      Call AddValue(1, GetW(c, m, 1.0), lwf, uws)
      Call AddValue(1.99, GetW(c, m, 1.99), lwf, uws)
      Call AddValue(2, GetW(c, m, 2.0), lwm, uws)
      Call AddValue(4, GetW(c, m, 4.0), lwm, uws)
      Call AddValue(6, GetW(c, m, 6.0), lwm, uws)
      Call AddValue(8, GetW(c, m, 8.0), lwm, uws)
      Call AddValue(16, GetW(c, m, 16.0), lwm, uws)
      Call AddValue(20, GetW(c, m, 20.0), lwm, uws)
      Call AddValue(32, GetW(c, m, 32.0), lwm, uws)
      Call AddValue(62.99, GetW(c, m, 62.99), lwm, uws)
      ' grove verdelingen (fracties)
      Call AddValue(63, GetW(c, m, 63.0), lws, uws)
      Call AddValue(200, GetW(c, m, 200.0), lws, uws)
      Call AddValue(600, GetW(c, m, 600.0), lws, uws)
      Call AddValue(1000, GetW(c, m, 1000.0), lws, uws)
      Call AddValue(1500, GetW(c, m, 1500.0), lws, uws)
      Call AddValue(2000, GetW(c, m, 2000.0), lws, uws)
      ' Both bounds close at 97, the clamp ceiling: the upper bound from 3999 on and the lower
      ' bound from 4000 on.
      Call AddValue(3999, GetW(c, m, 3999.0), lws, 97)
      Call AddValue(4000, GetW(c, m, 4000.0), 97, 97)
      Call AddValue(10000, GetW(c, m, 10000.0), 97, 97)

      ' opvullen onderste deel verdeling
      Dim m01, m02, m03, m05, m06 As Double
      ' Each slope is the rise of the lower working percentage per decade of diameter across one
      ' band, running from 1% at 0.00006 up to 97% at 4000. With lwc 10 and lwf 40, m01 =
      ' 9/log10(33.3) ≈ 5.91 and m02 = 30/log10(30) ≈ 20.3, so the 0.002–0.06 band is the steeper
      ' one.
      m01 = 0 : m02 = 0 : m03 = 0 : m05 = 0 : m06 = 0
      ' klei
      m01 = (lwc - 1) / Math.Log10(0.002 / 0.00006)
      ' overwerking van onderste dichtheidsverloop
      m02 = (lwf - lwc) / Math.Log10(0.06 / 0.002)
      ' slib
      m03 = (lwm - lwf) / Math.Log10(2.0 / 0.06)
      ' zand
      m05 = (lws - lwm) / Math.Log10(63.0 / 2.0)
      ' grind
      m06 = (97 - lws) / Math.Log10(4000.0 / 63.0)

      ' opvullen onderste deel distributie meegegeven in rapportage
      Dim m04, m_low_x, m_low_y, m_high_x, m_high_y As Double
      ' Lower curve: the values reported on the layer are used when both are positive. Otherwise
      ' the band with the strictly largest slope supplies two diameter/percentage points, and GetK
      ' and GetD50 fit the curve through them. When two slopes tie for the maximum, no branch runs
      ' and KValueLower and D50Lower keep their previous values.
      m04 = Layer.D50Lower
      m_low_y = Layer.KValueLower
      ' In every fitting branch, m_low_x and m_high_x hold the first diameter and its percentage,
      ' and m_low_y and m_high_y hold the second pair, matching GetK's (d1, W1, d2, W2). GetD50
      ' then passes the curve through the first point. Example for the first band with lwc 20: k ≈
      ' (−31.82 + 1.376)/log10(0.03) ≈ 19.99, and D50 ≈ 0.00006·10^(31.82/19.99) ≈ 0.0023.
      If m04 > 0 AndAlso m_low_y > 0 Then
        KValueLower = m_low_y
        D50Lower = m04
      ElseIf m01 > m02 AndAlso m01 > m03 AndAlso m01 > m05 AndAlso m01 > m06 Then
        ' overwerking van onderste dichtheidsverloop
        m_low_x = 0.00006 : m_high_x = 1.0 : m_low_y = 0.002 : m_high_y = lwc
        ' k-waarde
        KValueLower = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Lower = GetD50(KValueLower, m_low_x, m_high_x)
      ElseIf m02 > m01 AndAlso m02 > m03 AndAlso m02 > m05 AndAlso m02 > m06 Then
        ' overwerking van onderste dichtheidsverloop
        m_low_x = 0.002 : m_high_x = lwc : m_low_y = 0.06 : m_high_y = lwf
        ' k-waarde
        KValueLower = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Lower = GetD50(KValueLower, m_low_x, m_high_x)
      ElseIf m03 > m01 AndAlso m03 > m02 AndAlso m03 > m05 AndAlso m03 > m06 Then
        ' overwerking van onderste dichtheidsverloop
        m_low_x = 0.06 : m_high_x = lwf : m_low_y = 2.0 : m_high_y = lwm
        ' k-waarde
        KValueLower = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Lower = GetD50(KValueLower, m_low_x, m_high_x)
      ElseIf m05 > m01 AndAlso m05 > m02 AndAlso m05 > m03 AndAlso m05 > m06 Then
        ' overwerking van onderste dichtheidsverloop
        m_low_x = 2.0 : m_high_x = lwm : m_low_y = 63.0 : m_high_y = lws
        ' k-waarde
        KValueLower = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Lower = GetD50(KValueLower, m_low_x, m_high_x)
      ElseIf m06 > m01 AndAlso m06 > m02 AndAlso m06 > m03 AndAlso m06 > m05 Then
        ' overwerking van onderste dichtheidsverloop
        m_low_x = 63.0 : m_high_x = lws : m_low_y = 40000.0 : m_high_y = 97.0
        ' k-waarde
        KValueLower = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Lower = GetD50(KValueLower, m_low_x, m_high_x)
      End If

      ' opvullen top deel verdeling
      Dim m11, m12, m13, m15, m16 As Double
      ' klei
      m11 = (uwc - 1) / (Math.Log10(0.002) - Math.Log10(0.00006))
      ' overwerking van onderste dichtheidsverloop
      m12 = (uwf - uwc) / (Math.Log10(0.06) - Math.Log10(0.002))
      ' slib
      m13 = (uwm - uwf) / (Math.Log10(2.0) - Math.Log10(0.06))
      ' zand
      m15 = (uws - uwm) / (Math.Log10(63.0) - Math.Log10(2.0))
      ' grind
      m16 = (97 - uws) / (Math.Log10(4000.0) - Math.Log10(63.0))
      ' opvullen dichtheidsverdeling meegegeven in de rapportage
      Dim m14 As Double
      ' The upper slopes use the 2-suffixed working values over the same bands. A difference of
      ' logs equals the log of the ratio used for the lower slopes, so m11..m16 compare exactly as
      ' m01..m06 do.
      m14 = Layer.D50Upper
      m_low_y = Layer.KValueUpper
      ' As for the lower curve, reported upper values win when both are positive, and a tie in the
      ' slopes leaves the old values in place.
      If m14 > 0 AndAlso m_low_y > 0 Then
        KValueUpper = m_low_y
        D50Upper = m14
      ElseIf m11 > m12 AndAlso m11 > m13 AndAlso m11 > m15 AndAlso m11 > m16 Then
        ' Unlike the lower fit, each percentage is placed at the geometric midpoint of its band,
        ' 10^((log a + log b)/2) = √(a·b). For this band the points are (√(0.000002·0.00006) ≈
        ' 1.1e-5, 1%) and (√(0.00006·0.002) ≈ 3.5e-4, uwc).
        m_low_x = Math.Pow(10, (Math.Log10(0.000002) + Math.Log10(0.00006)) / 2.0) : m_high_x = 1.0 : m_low_y = Math.Pow(10, (Math.Log10(0.00006) + Math.Log10(0.002)) / 2.0) : m_high_y = uwc
        ' k-waarde
        KValueUpper = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Upper = GetD50(KValueUpper, m_low_x, m_high_x)
      ElseIf m12 > m11 AndAlso m12 > m13 AndAlso m12 > m15 AndAlso m12 > m16 Then
        m_low_x = Math.Pow(10, (Math.Log10(0.00006) + Math.Log10(0.002)) / 2.0) : m_high_x = uwc : m_low_y = Math.Pow(10, (Math.Log10(0.002) + Math.Log10(0.06)) / 2.0) : m_high_y = uwf
        ' k-waarde
        KValueUpper = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Upper = GetD50(KValueUpper, m_low_x, m_high_x)
      ElseIf m13 > m11 AndAlso m13 > m12 AndAlso m13 > m15 AndAlso m13 > m16 Then
        m_low_x = Math.Pow(10, (Math.Log10(0.002) + Math.Log10(0.06)) / 2.0) : m_high_x = uwf : m_low_y = Math.Pow(10, (Math.Log10(0.06) + Math.Log10(2.0)) / 2.0) : m_high_y = uwm
        ' k-waarde
        KValueUpper = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Upper = GetD50(KValueUpper, m_low_x, m_high_x)
      ElseIf m15 > m11 AndAlso m15 > m12 AndAlso m15 > m13 AndAlso m15 > m16 Then
        m_low_x = Math.Pow(10, (Math.Log10(0.06) + Math.Log10(2.0)) / 2.0) : m_high_x = uwm : m_low_y = Math.Pow(10, (Math.Log10(2.0) + Math.Log10(63.0)) / 2.0) : m_high_y = uws
        ' k-waarde
        KValueUpper = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Upper = GetD50(KValueUpper, m_low_x, m_high_x)
      ElseIf m16 > m11 AndAlso m16 > m12 AndAlso m16 > m13 AndAlso m16 > m15 Then
        ' The last band runs from the 2–63 midpoint (√126 ≈ 11.2) at uws to the 63–4000 midpoint
        ' (√252000 ≈ 502) at 97%.
        m_low_x = Math.Pow(10, (Math.Log10(2.0) + Math.Log10(63.0)) / 2.0) : m_high_x = uws : m_low_y = Math.Pow(10, (Math.Log10(63.0) + Math.Log10(4000.0)) / 2.0) : m_high_y = 97.0
        ' k-waarde
        KValueUpper = GetK(m_low_x, m_high_x, m_low_y, m_high_y)
        ' m-waarde (D50)
        D50Upper = GetD50(KValueUpper, m_low_x, m_high_x)
      End If
      ' Saves the chosen lower and upper curves to the row. AddValue2 below reads the same values
      ' back from the properties.
      Call UpdateRow()

      ' opvullen van onderbouwing
      Call AddValue2(0.0002, GetW(Me.KValueLower, Me.D50Lower, 0.0002), GetW(Me.KValueUpper, Me.D50Upper, 0.0002))
      ' AddValue2 finds the value created above for each diameter through FindByDiameter. It
      ' stores the lower curve's percentage as LFPercent and the upper curve's as UFPercent. A
      ' curve with a negative k or D50 gives -999 at every diameter.
      Call AddValue2(0.0006, GetW(Me.KValueLower, Me.D50Lower, 0.0006), GetW(Me.KValueUpper, Me.D50Upper, 0.0006))
      Call AddValue2(0.00199, GetW(Me.KValueLower, Me.D50Lower, 0.00199), GetW(Me.KValueUpper, Me.D50Upper, 0.00199))
      Call AddValue2(0.002, GetW(Me.KValueLower, Me.D50Lower, 0.002), GetW(Me.KValueUpper, Me.D50Upper, 0.002))
      Call AddValue2(0.006, GetW(Me.KValueLower, Me.D50Lower, 0.006), GetW(Me.KValueUpper, Me.D50Upper, 0.006))
      Call AddValue2(0.01, GetW(Me.KValueLower, Me.D50Lower, 0.01), GetW(Me.KValueUpper, Me.D50Upper, 0.01))
      Call AddValue2(0.02, GetW(Me.KValueLower, Me.D50Lower, 0.02), GetW(Me.KValueUpper, Me.D50Upper, 0.02))
      Call AddValue2(0.0599, GetW(Me.KValueLower, Me.D50Lower, 0.0599), GetW(Me.KValueUpper, Me.D50Upper, 0.0599))
      Call AddValue2(0.06, GetW(Me.KValueLower, Me.D50Lower, 0.06), GetW(Me.KValueUpper, Me.D50Upper, 0.06))
      Call AddValue2(0.125, GetW(Me.KValueLower, Me.D50Lower, 0.125), GetW(Me.KValueUpper, Me.D50Upper, 0.125))
      Call AddValue2(0.2, GetW(Me.KValueLower, Me.D50Lower, 0.2), GetW(Me.KValueUpper, Me.D50Upper, 0.2))
      Call AddValue2(0.25, GetW(Me.KValueLower, Me.D50Lower, 0.25), GetW(Me.KValueUpper, Me.D50Upper, 0.25))
      Call AddValue2(0.5, GetW(Me.KValueLower, Me.D50Lower, 0.5), GetW(Me.KValueUpper, Me.D50Upper, 0.5))
      Call AddValue2(0.599, GetW(Me.KValueLower, Me.D50Lower, 0.599), GetW(Me.KValueUpper, Me.D50Upper, 0.599))
      Call AddValue2(0.6, GetW(Me.KValueLower, Me.D50Lower, 0.6), GetW(Me.KValueUpper, Me.D50Upper, 0.6))
      Call AddValue2(1.0, GetW(Me.KValueLower, Me.D50Lower, 1.0), GetW(Me.KValueUpper, Me.D50Upper, 1.0))
      Call AddValue2(1.99, GetW(Me.KValueLower, Me.D50Lower, 1.99), GetW(Me.KValueUpper, Me.D50Upper, 1.99))
      Call AddValue2(2.0, GetW(Me.KValueLower, Me.D50Lower, 2.0), GetW(Me.KValueUpper, Me.D50Upper, 2.0))
      Call AddValue2(4.0, GetW(Me.KValueLower, Me.D50Lower, 4.0), GetW(Me.KValueUpper, Me.D50Upper, 4.0))
      Call AddValue2(6.0, GetW(Me.KValueLower, Me.D50Lower, 6.0), GetW(Me.KValueUpper, Me.D50Upper, 6.0))
      Call AddValue2(8.0, GetW(Me.KValueLower, Me.D50Lower, 8.0), GetW(Me.KValueUpper, Me.D50Upper, 8.0))
      Call AddValue2(16.0, GetW(Me.KValueLower, Me.D50Lower, 16.0), GetW(Me.KValueUpper, Me.D50Upper, 16.0))
      Call AddValue2(20.0, GetW(Me.KValueLower, Me.D50Lower, 20.0), GetW(Me.KValueUpper, Me.D50Upper, 20.0))
      Call AddValue2(32.0, GetW(Me.KValueLower, Me.D50Lower, 32.0), GetW(Me.KValueUpper, Me.D50Upper, 32.0))
      Call AddValue2(62.99, GetW(Me.KValueLower, Me.D50Lower, 62.99), GetW(Me.KValueUpper, Me.D50Upper, 62.99))
      Call AddValue2(63.0, GetW(Me.KValueLower, Me.D50Lower, 63.0), GetW(Me.KValueUpper, Me.D50Upper, 63.0))
      Call AddValue2(200, GetW(Me.KValueLower, Me.D50Lower, 200.0), GetW(Me.KValueUpper, Me.D50Upper, 200.0))
      Call AddValue2(600, GetW(Me.KValueLower, Me.D50Lower, 600.0), GetW(Me.KValueUpper, Me.D50Upper, 600.0))
      Call AddValue2(1000, GetW(Me.KValueLower, Me.D50Lower, 1000.0), GetW(Me.KValueUpper, Me.D50Upper, 1000.0))
      Call AddValue2(1500, GetW(Me.KValueLower, Me.D50Lower, 1500.0), GetW(Me.KValueUpper, Me.D50Upper, 1500.0))
      Call AddValue2(2000, GetW(Me.KValueLower, Me.D50Lower, 2000.0), GetW(Me.KValueUpper, Me.D50Upper, 2000.0))
      Call AddValue2(3999, GetW(Me.KValueLower, Me.D50Lower, 3999.0), GetW(Me.KValueUpper, Me.D50Upper, 3999.0))
      Call AddValue2(4000, GetW(Me.KValueLower, Me.D50Lower, 4000.0), GetW(Me.KValueUpper, Me.D50Upper, 4000.0))
      Call AddValue2(10000, GetW(Me.KValueLower, Me.D50Lower, 10000.0), GetW(Me.KValueUpper, Me.D50Upper, 10000.0))

      ' controle verdelingswaarden
      For Each GrainSizeClassificationValue As GrainSizeClassificationValue In Me.GrainSizeClassificationValues.OrderBy(Function(ValueItem As GrainSizeClassificationValue) ValueItem.Diameter)
        ' Reconciles each value's percentages. The > 0 guards skip -999 and unset values.
        Dim IsUpdated As Boolean = False
        ' Below 50%, an upper percentage lying under the lower one is raised to it; for example,
        ' LF 30 and UF 20 become UF 30.
        If GrainSizeClassificationValue.UFPercent < 50 AndAlso GrainSizeClassificationValue.UFPercent > 0 AndAlso GrainSizeClassificationValue.LFPercent > 0 AndAlso GrainSizeClassificationValue.UFPercent < GrainSizeClassificationValue.LFPercent Then
          GrainSizeClassificationValue.UFPercent = GrainSizeClassificationValue.LFPercent
          IsUpdated = True
        End If
        ' Above 50%, the lower percentage is capped at the upper one. After these two checks, LF
        ' no longer exceeds UF whenever both are positive.
        If GrainSizeClassificationValue.LFPercent > 50 AndAlso GrainSizeClassificationValue.UFPercent > 0 AndAlso GrainSizeClassificationValue.LFPercent > GrainSizeClassificationValue.UFPercent Then
          GrainSizeClassificationValue.LFPercent = GrainSizeClassificationValue.UFPercent
          IsUpdated = True
        End If
        ' This check and the next clamp the central percentage MWPercent3 into [LF, UF]; for
        ' example, LF 30 and UF 60 turn an MWPercent3 of 70 into 60.
        If GrainSizeClassificationValue.UFPercent > 0 AndAlso GrainSizeClassificationValue.MWPercent3 > 0 AndAlso GrainSizeClassificationValue.UFPercent < GrainSizeClassificationValue.MWPercent3 Then
          GrainSizeClassificationValue.MWPercent3 = GrainSizeClassificationValue.UFPercent
          IsUpdated = True
        End If
        If GrainSizeClassificationValue.LFPercent > 0 AndAlso GrainSizeClassificationValue.MWPercent3 > 0 AndAlso GrainSizeClassificationValue.LFPercent > GrainSizeClassificationValue.MWPercent3 Then
          GrainSizeClassificationValue.MWPercent3 = GrainSizeClassificationValue.LFPercent
          IsUpdated = True
        End If
        ' opslag status gegevens
        If IsUpdated Then
          ' Only values that changed write back to their rows.
          GrainSizeClassificationValue.UpdateRow()
        End If
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Creates the value with these bounds, or sets the bounds on an existing value. MWPercent3 is
  ''' left as it was.
  ''' </summary>
  Private Sub AddValue(ByVal Diameter As Single, ByVal LWPercent As Single, ByVal UWPercent As Single)
    Dim GrainSizeClassificationValue As GrainSizeClassificationValue = Me.GrainSizeClassificationValues.Find(GrainSizeClassificationValue.FindByDiameter(Diameter))
    If IsNothing(GrainSizeClassificationValue) Then
      GrainSizeClassificationValue = New GrainSizeClassificationValue(Me, Diameter, LWPercent, UWPercent)
      Me.GrainSizeClassificationValues.Add(GrainSizeClassificationValue)
    Else
      GrainSizeClassificationValue.LWPercent = LWPercent
      GrainSizeClassificationValue.UWPercent = UWPercent
      Call GrainSizeClassificationValue.UpdateRow()
    End If
  End Sub
  ''' <summary>
  ''' Creates or updates the value for Diameter with both bounds. The central percentage is written
  ''' only when neither bound is negative, but the row is saved in both cases.
  ''' </summary>
  Private Sub AddValue(ByVal Diameter As Single, ByVal WPercent As Single, ByVal LWPercent As Single, ByVal UWPercent As Single)
    Dim GrainSizeClassificationValue As GrainSizeClassificationValue = Me.GrainSizeClassificationValues.Find(GrainSizeClassificationValue.FindByDiameter(Diameter))
    If IsNothing(GrainSizeClassificationValue) Then
      GrainSizeClassificationValue = New GrainSizeClassificationValue(Me, Diameter, LWPercent, UWPercent)
      Me.GrainSizeClassificationValues.Add(GrainSizeClassificationValue)
    Else
      GrainSizeClassificationValue.LWPercent = LWPercent
      GrainSizeClassificationValue.UWPercent = UWPercent
    End If
    If GrainSizeClassificationValue.LWPercent < 0 Or GrainSizeClassificationValue.UWPercent < 0 Then
    Else
      GrainSizeClassificationValue.MWPercent3 = WPercent
    End If
    Call GrainSizeClassificationValue.UpdateRow()
  End Sub
  ''' <summary>
  ''' A new value receives WPercent through its constructor. For an existing value, WPercent is
  ''' clamped into [LWPercent, UWPercent] before it is stored; for example, bounds 10 and 40 turn 55
  ''' into 40. Nothing is changed when either bound is negative.
  ''' </summary>
  Private Sub AddValue(ByVal Diameter As Single, ByVal WPercent As Single)
    Dim GrainSizeClassificationValue As GrainSizeClassificationValue = Me.GrainSizeClassificationValues.Find(GrainSizeClassificationValue.FindByDiameter(Diameter))
    If IsNothing(GrainSizeClassificationValue) Then
      GrainSizeClassificationValue = New GrainSizeClassificationValue(Me, Diameter, WPercent)
      Me.GrainSizeClassificationValues.Add(GrainSizeClassificationValue)
    Else
      If GrainSizeClassificationValue.LWPercent < 0 Or GrainSizeClassificationValue.UWPercent < 0 Then
      ElseIf WPercent < GrainSizeClassificationValue.LWPercent Then
        GrainSizeClassificationValue.MWPercent3 = GrainSizeClassificationValue.LWPercent
      ElseIf WPercent > GrainSizeClassificationValue.UWPercent Then
        GrainSizeClassificationValue.MWPercent3 = GrainSizeClassificationValue.UWPercent
      Else
        GrainSizeClassificationValue.MWPercent3 = WPercent
      End If
      Call GrainSizeClassificationValue.UpdateRow()
    End If
  End Sub
  ''' <summary>
  ''' Unlike AddValue, this always overwrites both LF and UF, creating the value first if it is
  ''' missing, and then saves the row.
  ''' </summary>
  Private Sub AddValue2(ByVal Diameter As Single, ByVal LFPercent As Single, ByVal UFPercent As Single)
    Dim GrainSizeClassificationValue As GrainSizeClassificationValue = Me.GrainSizeClassificationValues.Find(GrainSizeClassificationValue.FindByDiameter(Diameter))
    If IsNothing(GrainSizeClassificationValue) Then
      GrainSizeClassificationValue = New GrainSizeClassificationValue(Me, Diameter)
      Me.GrainSizeClassificationValues.Add(GrainSizeClassificationValue)
    End If
    GrainSizeClassificationValue.LFPercent = LFPercent
    GrainSizeClassificationValue.UFPercent = UFPercent
    Call GrainSizeClassificationValue.UpdateRow()
  End Sub

  ''' <summary>
  ''' Returns the cumulative percentage at diameter d. The curve passes 50% at d = d50 and
  ''' approaches 0 or 100 as atan approaches ∓π/2; a larger k makes it steeper. Results below 1
  ''' become 1, others are rounded to two decimals, and a negative k or d50 yields -999.
  ''' </summary>
  Private Function GetW(ByVal k As Double, ByVal d50 As Double, ByVal d As Double)
    Dim WPercent, PHI, PHI1 As Double
    If k < 0 OrElse d50 < 0 Then
      Return (-999)
    End If
    PHI = k * Math.Log10(d / d50)
    PHI1 = Math.Atan(PHI)
    WPercent = (0.5 + (1 / Math.PI) * PHI1) * 100
    If WPercent < 1 Then
      Return (1)
    Else
      Return (Math.Round(WPercent, 2))
    End If
  End Function
  ''' <summary>
  ''' Inverts GetW through two points. Since tan(π(W/100 − 0.5)) = k·log10(d/D50), subtracting the
  ''' two points' values cancels D50 and leaves k = (t1 − t2)/log10(d1/d2). The result is clamped to
  ''' 0.65..40.
  ''' </summary>
  Private Function GetK(ByVal d1 As Double, ByVal W1 As Double, ByVal d2 As Double, ByVal W2 As Double)
    Dim k As Double
    k = (Math.Tan(Math.PI * (W1 / 100.0 - 0.5)) - Math.Tan(Math.PI * (W2 / 100.0 - 0.5))) / Math.Log10(d1 / d2)
    If k < 0.65 Then
      Return 0.65
    ElseIf k > 40.0 Then
      Return 40
    End If
    Return (k)
  End Function
  ''' <summary>
  ''' Solves the same relation for D50 through one point: D50 = d/10^(tan(π(W/100 − 0.5))/k).
  ''' Example: k 2, d 0.06 and W 20 give tan(−0.3π) ≈ −1.376, so D50 ≈ 0.06/10^(−0.688) ≈ 0.293, and
  ''' GetW(2, 0.293, 0.06) returns 20.
  ''' </summary>
  Private Function GetD50(ByVal k As Double, ByVal d As Double, ByVal W As Double)
    Dim d50 As Double
    d50 = d / Math.Pow(10, (Math.Tan(Math.PI * (W / 100.0 - 0.5)) / k))
    Return (d50)
  End Function

#Region "Table Related"
  ''' <summary>
  ''' Copies each column into its property, using -999 for the numeric columns. Layer is then looked
  ''' up by LayerId, and the child values are built from related rows, each with this object as its
  ''' parent.
  ''' </summary>
  Private Sub Load(ByVal DataRow As System.Data.DataRow)
    Dim ProcName As String = ""
    Try
      Me.GrainSizeClassId = Utilities.Strings.nz(DataRow.Item("GrainSizeClassId"), System.Guid.Empty)
      Me.GrainSizeClass = Utilities.Strings.nz(DataRow.Item("GrainSizeClass"), "")
      Me.ClassGroup = Utilities.Strings.nz(DataRow.Item("ClassGroup"), "")
      Me.Sequence = Utilities.Strings.nz(DataRow.Item("Sequence"), -999)
      Me.Description = Utilities.Strings.nz(DataRow.Item("Description"), "")
      Me.LayerId = Utilities.Strings.nz(DataRow.Item("LayerId"), System.Guid.Empty)
      Me.D50Central = Utilities.Strings.nz(DataRow.Item("D50Central"), -999)
      Me.KValueCentral = Utilities.Strings.nz(DataRow.Item("KValueCentral"), -999)
      Me.D50Lower = Utilities.Strings.nz(DataRow.Item("D50Lower"), -999)
      Me.KValueLower = Utilities.Strings.nz(DataRow.Item("KValueLower"), -999)
      Me.D50Upper = Utilities.Strings.nz(DataRow.Item("D50Upper"), -999)
      Me.KValueUpper = Utilities.Strings.nz(DataRow.Item("KValueUpper"), -999)
      Me.Remark = Utilities.Strings.nz(DataRow.Item("Remark"), "")
      Me.Active = Utilities.Strings.nz(DataRow.Item("Active"), False)

      ' List.Find leaves Layer as Nothing when no layer in the series has this LayerId.
      Me.Layer = Me.LayerSeries.Layers.Find(PointUtilities.Layer.FindByLayerId(Me.LayerId))

      ' entiteiten binnen group inladen
      If Not IsNothing(Me.LayerSeries.GrainSizeClassificationValuesDataTab) Then
        ' GetChildRows needs a relation of this name on the row's table; the check above tests
        ' only that the values table exists.
        Dim ObjectDataRows() As DataRow = DataRow.GetChildRows("GrainSizeClassificationValues")
        For Each GrainSizeClassificationValueDataRow As DataRow In ObjectDataRows
          Me.GrainSizeClassificationValues.Add(New GrainSizeClassificationValue(Me, GrainSizeClassificationValueDataRow))
        Next
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Writes every property back into the row held since construction. It does not add the row to a
  ''' table; the constructors do that themselves. Active is assigned directly, without the wrapper
  ''' the other columns use.
  ''' </summary>
  Public Sub UpdateRow()
    Dim ProcName As String = ""
    Try
      Me.DataRow.Item("GrainSizeClassId") = Utilities.Strings.nulv(Me.GrainSizeClassId, System.Guid.Empty)
      Me.DataRow.Item("GrainSizeClass") = Utilities.Strings.nulv(Me.GrainSizeClass, "")
      Me.DataRow.Item("ClassGroup") = Utilities.Strings.nulv(Me.ClassGroup, "")
      Me.DataRow.Item("Sequence") = Utilities.Strings.nulv(Me.Sequence, -999)
      Me.DataRow.Item("Description") = Utilities.Strings.nulv(Me.Description, "")
      Me.DataRow.Item("LayerId") = Utilities.Strings.nulv(Me.LayerId, System.Guid.Empty)
      Me.DataRow.Item("D50Central") = Utilities.Strings.nulv(Me.D50Central, -999)
      Me.DataRow.Item("KValueCentral") = Utilities.Strings.nulv(Me.KValueCentral, -999)
      Me.DataRow.Item("D50Lower") = Utilities.Strings.nulv(Me.D50Lower, -999)
      Me.DataRow.Item("KValueLower") = Utilities.Strings.nulv(Me.KValueLower, -999)
      Me.DataRow.Item("D50Upper") = Utilities.Strings.nulv(Me.D50Upper, -999)
      Me.DataRow.Item("KValueUpper") = Utilities.Strings.nulv(Me.KValueUpper, -999)
      Me.DataRow.Item("Remark") = Utilities.Strings.nulv(Me.Remark, "")
      Me.DataRow.Item("Active") = Me.Active

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
#End Region
#Region "Shared Functions"
  ''' <summary>
  ''' Returns a predicate for List.Find or FindAll that matches classifications by LayerId, so a
  ''' caller can look up the classification of a given layer.
  ''' </summary>
  Public Shared Function FindByLayerId(ByVal LayerId As System.Guid) As Predicate(Of GrainSizeClassification)
    Return (Function(GrainSizeClassification2 As GrainSizeClassification) LayerId = GrainSizeClassification2.LayerId)
  End Function
#End Region
End Class
