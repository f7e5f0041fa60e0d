Option Compare Text

Module CurveUtilities

    Public U() As Double

    Public Function BCURLINT(ByRef xa() As Double, ByRef ya() As Double, ByRef N As Object, ByRef x As Object, ByRef y As Object) As Object
        Dim i As Integer

        '*** Interpolate. For x out of bound function=0
        If (xa(1) < xa(N)) Then    '*** curve: small to large x

            If ((x < xa(1)) Or (x > xa(N))) Then
                Return 0
            End If
            For i = 1 To N - 1
                If (((x > xa(i)) And (x <= xa(i + 1)))) Then
                    y = ya(i) + ((ya(i + 1) - ya(i)) / (xa(i + 1) - xa(i))) * (x - xa(i))
                    Return 1
                End If
            Next

        Else    '*** curve: large to small x

            If ((x < xa(N - 1)) Or (x > xa(0))) Then
                Return 0
            End If
            For i = 1 To N - 1
                If (((x < xa(i)) And (x >= xa(i + 1)))) Then
                    y = ya(i) + ((ya(i + 1) - ya(i)) / (xa(i + 1) - xa(i))) * (x - xa(i))
                    Return 1
                End If
            Next

        End If

        Return 0
    End Function

    Public Sub BCURLREG(ByRef xa() As Double, ByRef ya() As Double, ByRef n As Integer, ByRef h As Double, ByRef b As Double,
                        ByRef xStDev As Double, ByRef yStDev As Double, ByRef R As Double)
        '''' Lineær regression
        Dim shlp As Double = 0.0
        Dim sxlp As Double = 0.0
        Dim sylp As Double = 0.0
        Dim sxylp As Double = 0.0
        Dim sxxlp As Double = 0.0
        Dim i As Integer
        '' From "JONSSON"  "Matematikk.."

        For i = 1 To n
            sxlp = sxlp + xa(i)
            sylp = sylp + ya(i)
            sxylp = sxylp + xa(i) * ya(i)
            sxxlp = sxxlp + xa(i) * xa(i)
            shlp = shlp + ya(i) * ya(i)
        Next
        Dim hh As Double = (n * sxylp - sxlp * sylp) / (n * sxxlp - sxlp * sxlp)
        Dim hb As Double = (sylp * sxxlp - sxlp * sxylp) / (n * sxxlp - sxlp * sxlp)
        Dim shx As Double = Math.Sqrt(sxxlp - sxlp * sxlp / (n + 1) / n)
        Dim shy As Double = Math.Sqrt(shlp - sylp * sylp / (n + 1) / n)
        Dim hr As Double = hh * shx / shy
        h = hh
        b = hb
        xStDev = shx
        yStDev = shy
        R = hr
    End Sub

    '************************************************************************************
    Public Sub BCURMAVG(ByRef da() As Single, ByRef va() As Single, ByRef ca() As Integer,
                        ByRef n As Integer, ByRef dsa() As Single, ByRef msa() As Single, ByRef ssa() As Single,
                        ByRef nsa() As Integer, ByRef ns As Integer, ByRef dstep As Single,
                        ByRef sstep As Single, ByRef A As Single, ByRef scode As Integer)
        '*** Beregn middelkurve med STEP i distance, STEP i amplitude
        '*** Samt kurve af standardafvigelse
        '*** A angiver conditional average formel med grænse på A std del
        '*** Hvis A = 0 averages over allepunkter indenfor intervallet

        Dim mean As Double
        Dim mean2 As Double
        Dim meanmed As Double
        Dim stDev As Double
        Dim ist As Integer
        '*** Lav flg summationer. MEAN=middel, STDEV=standardafvigelse
        '*** Hvis A>0, så konditional average formel udnyttes
        ist = CInt(da(0) / dstep)
        dsa(0) = ist * dstep

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim j1 As Integer = 0
        Dim idir As Integer
        '*** Test for søg op eller ned
        If da(1) < da(n) Then
            idir = 1 'Søg op ad distance
        Else
            idir = 0
        End If
        '*** Initialiser brugskodning til 0
        If A <= 0 Then
            For ist = 1 To n
                ca(ist) = 0
            Next
        End If
        '*** Lav kontinuerlig serie ind til overskredet sluttal N
        Dim test As Integer

        Do While (idir = 1 And dsa(i) < da(n)) Or (idir = 0 And dsa(i) > da(n))

            Do While (idir = 1 And da(j) < dsa(i) - 0.5 * sstep) Or (idir = 0 And da(j) > dsa(i) - 0.5 * sstep)
                j = j + 1
            Loop
            Do While (idir = 1 And da(j1) < dsa(i) + 0.5 * sstep And j1 < n) Or (idir = 0 And da(j1) < dsa(i) + 0.5 * sstep And j1 < n)
                j1 = j1 + 1
            Loop
            If (j1 < n And j1 > 0) Then
                j1 = j1 - 1         '*** Find sidste punkt under slutpositionen på j1 - 1
            End If

            '*** But assure at enough points are in average
            If A > 0 Then
                If j1 - j < 2 Then
                    '** SCRAP THIS STEP
                    test = 1
                    GoTo aa
                Else
                    test = 0
                End If
            Else
                If j1 - j < 1 Then
                    '** SCRAP THIS STEP
                    test = 1
                    GoTo aa
                Else
                    test = 0
                End If
            End If

            If A > 0 Then
                For ist = j To j1
                    ca(ist) = 0
                Next
            End If

aa0:
            Do
                nsa(i) = 0
                If A > 0 Then       '*** Compression
                    For ist = j To j1
                        If ca(ist) <> 0 Then
                            GoTo aa1
                        Else
                            ca(ist) = 1
                        End If
                        MeanMov(va, ca, j, j1, mean, mean2, meanmed)
                        StDevMov(va, ca, j, j1, stDev)
                        If Math.Abs(mean) < 0.001 Then
                            '******************** TESTED IN 0-TILLEGGET ?????
                            GoTo aa2   '*** Ud af begge If'sætningerne
                        End If
                        '**** Hvor er punkterne??? */
                        If Math.Abs(stDev / mean) < 0.05 Then
                            GoTo aa2
                        Else
                            '*** Eliminate outliers.. and recalc middle & stdev
                            If va(ist) < mean - A * stDev Then
                                ca(ist) = 2
                            End If
                            If va(ist) > mean + A * stDev Then
                                ca(ist) = 3
                            End If
                            If ca(ist) > 1 Then
                                GoTo aa0
                            End If
                        End If
aa2:
                        ca(ist) = 0
                        nsa(i) = nsa(i) + 1
aa1:
                    Next
                Else                '*** Lav middelkurve af alle data uden compression
                    MeanMov(va, ca, j, j1, mean, mean2, meanmed)
                    StDevMov(va, ca, j, j1, stDev)
                    nsa(i) = j1 - j
                End If
                Exit Do
            Loop

            '*** Flyt data fra mean  til msa osv.
            If scode = 0 Then
                msa(i) = mean
            ElseIf scode = 1 Then
                msa(i) = mean2
            Else
                msa(i) = meanmed
            End If

            ssa(i) = stDev

            i = i + 1
aa:
            '*** Korriger distanceposition
            If i > 0 Then
                If test = 1 Then
                    If (iDir = 1) Then
                        dsa(i) = dsa(i) + dstep
                    Else
                        dsa(i) = dsa(i) - dstep
                    End If
                Else
                    If (iDir = 1) Then
                        dsa(i) = dsa(i - 1) + dstep
                    Else
                        dsa(i) = dsa(i - 1) - dstep
                    End If
                End If

            Else
                If (iDir = 1) Then
                    dsa(i) = dsa(i) + dstep
                Else
                    dsa(i) = dsa(i) - dstep
                End If
            End If
        Loop

        ns = i
    End Sub

    '************************************************************************************
    Public Function BCURSPLIMAX(ByRef xa() As Double, ByRef ya() As Double, ByRef y2a() As Double,
                                     ByRef n As Object, ByRef x10 As Object, ByRef x20 As Object,
                                     ByRef eps As Object, ByRef xmax As Object, ByRef ymax As Object) As Integer
        Dim x1 As Double
        Dim x2 As Double
        Dim step1 As Double
        Dim xt As Double
        Dim y As Double
        Dim yo As Double
        Dim h As Double
        Dim hjump As Double

        ymax = -9000000000.0
        '*** Sikre min-max konsistens
        If (x10 > x20) Then
            xt = x20
            x20 = x10
            x10 = xt
        End If
        step1 = (x20 - x10) / 10
        Do
            x1 = x10
            x2 = x20
            hjump = step1
            xt = x1
            yo = -1.0E+30
            '*** GÿR FULD.KODE FORLOOP
            Do
                BCURSPLINT(xa, ya, y2a, n, xt, yo, y)

                Do
                    xt = xt + hjump
                    If (xt < x1) Then
                        xt = x1
                    Else
                        If (xt > x2) Then
                            xt = x2
                        End If
                    End If
                    h = yo
                    BCURSPLINT(xa, ya, y2a, n, xt, yo, y)
                Loop While (yo > h)
                x1 = xt - 2.0 * hjump
                x2 = xt
                xt = x1
                hjump = 0.1 * hjump
            Loop While (Math.Abs(hjump) > eps)
            If (ymax < yo) Then
                xmax = xt
                ymax = yo
            End If

            x10 = x10 + step1
        Loop While (x10 < x20)

        Return 1

    End Function
    '************************************************************************************
    Public Sub BCURSPLINE(ByRef x() As Double, ByRef y() As Double, ByRef n As Integer,
                          ByRef yp1 As Object, ByRef ypn As Object, ByRef y2() As Double)
        Dim sig As Double
        Dim p As Double
        Dim qn As Double
        Dim un As Double
        Dim i As Integer

        '*** Standard wirth's algorithm ??.... SPLINE.INC  //TESTED 11/9-88
        '*** U=U :-) DET GØR AT CALL SUBR KAN HAVE U() KOMMENDE

        If yp1 > 9.9E+29 Then
            y2(0) = 0.0
            U(0) = 0.0
        Else
            y2(0) = -0.5
            U(0) = 3.0 / (x(1) - x(0)) * ((y(1) - y(0)) / (x(1) - x(0)) - yp1)
        End If

        For i = 2 To n - 1
            '**** Her var der et bæv i DOS
            sig = (x(i) - x(i - 1)) / (x(i + 1) - x(i - 1))
            p = sig * y2(i - 1) + 2.0
            y2(i) = (sig - 1.0) / p
            U(i) = (6.0 * ((y(i + 1) - y(i)) / (x(i + 1) - x(i)) - (y(i) - y(i - 1)) / (x(i) - x(i - 1))) / (x(i + 1) - x(i - 1)) - sig * U(i - 1)) / p
        Next

        If (ypn > 9.9E+29) Then
            qn = 0.0
            un = 0.0
        Else
            qn = 0.5
            un = 3.0 / (x(n - 1) - x(n - 2)) * (ypn - (y(n - 1) - y(n - 2)) / (x(n - 1) - x(n - 2)))
        End If
        y2(n - 1) = (un - qn * U(n - 2)) / (qn * y2(n - 2) + 1.0)

        For i = n - 2 To 1 Step -1
            '**** Her var der et bæv i GWBAS
            y2(i) = y2(i) * y2(i + 1) + U(i)
        Next

    End Sub

    '************************************************************************************
    Public Function BCURSPLINT(ByRef xa() As Double, ByRef ya() As Double,
                               ByRef y2a() As Double, ByRef N As Object, ByRef x As Object,
                               ByRef y As Object, ByRef y1 As Object) As Integer

        Dim klo As Integer
        Dim khi As Integer
        Dim k As Integer
        Dim h As Double
        Dim a As Double
        Dim b As Double

        klo = 1
        khi = N
        If (x < xa(klo) Or x > xa(khi)) Then
            Return 0
        End If
        Do While (khi - klo > 1)
            k = ((khi + klo) / 2)
            If (xa(k - 1) > x) Then
                khi = k
            Else
                klo = k
            End If
        Loop
        h = xa(khi - 1) - xa(klo - 1)
        If (h = 0.0) Then
            Return 0
        End If
        a = (xa(khi - 1) - x) / h
        b = (x - xa(klo - 1)) / h
        y = a * ya(klo - 1) + b * ya(khi - 1) + ((a ^ 3 - a) * y2a(klo - 1) + (b ^ 3 - b) * y2a(khi - 1)) * (h ^ 2) / 6.0
        y1 = 1
        Return 1

    End Function
    '************************************************************************************
    Public Function MeanMov(ByRef xa() As Single, ByRef ca() As Integer, ByRef iStart As Object,
                            ByRef istop As Object, ByRef xmean As Object, ByRef XMIN As Object,
                            ByRef xmax As Object) As Boolean
        '*** Beregn middelværdi i punkter med Brugsrest=0
        '*** xmean = SUM{Xi)/N  (N Antal punkter)
        '*** Samme rutine kan anvendes for middelvægtet middelkurve
        '*** XMIN, XMAX  min og max akser.
        Dim i As Integer, n As Integer

        Dim sxlp As Double
        Dim sxmin As Double
        Dim sxmax As Double

        sxlp = 0.0
        sxmin = 9000000000.0
        sxmax = -9000000000.0
        n = 0

        For i = iStart To istop
            If (ca(i) = 0) Then
                sxlp = sxlp + xa(i)
                n = n + 1
                If (xa(i) < sxmin) Then
                    sxmin = xa(i)
                End If
                If xa(i) > sxmax Then
                    sxmax = xa(i)
                End If
            End If
        Next

        If (n > 0) Then
            xmean = sxlp / n
            XMIN = sxmin
            xmax = sxmax
            Return True
        Else
            Return False
        End If

    End Function
    '************************************************************************************
    Public Function StDevMov(ByRef xa() As Single, ByRef ca() As Integer, ByRef iStart As Object,
                             ByRef istop As Object, ByRef stDev As Object) As Boolean
        '*** Beregn standardafvigelse i punkter med Brugsrest=0
        Dim i As Integer
        Dim n As Integer
        Dim sxlp As Double
        Dim sxxlp As Double

        n = 0
        sxlp = 0.0
        sxxlp = 0.0

        For i = iStart To istop
            If (ca(i) = 0) Then
                sxlp = sxlp + xa(i)
                sxxlp = sxxlp + xa(i) * xa(i)
                n = n + 1
            End If
        Next
        If (n > 0) Then
            sxlp = sxlp / CDbl(n)
            sxxlp = sxxlp / CDbl(n)
            stDev = Math.Sqrt(sxxlp - sxlp * sxlp)
            Return True
        Else
            Return False
        End If

    End Function

End Module
