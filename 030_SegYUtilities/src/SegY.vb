' Loads a SEG-Y style file into header and trace objects and writes it back out, possibly split
' into several files. The constructor opens Reader and builds 40 Header1s and one Header2. It adds
' 40 Header3s when Header2.H31 is positive, then reads TraceHeaders until the stream ends, and
' closes Reader. Save runs TraceCheck, TraceAdjust and, optionally, TraceInterpolate over
' TraceHeaders, then writes the headers and the included traces through Writer. XMin through YMax
' and DMax must be set before Save, and ToInt16, ToInt32 and ToBytes reverse byte order.
Imports System.IO
Imports System.Text

Public Class SegY

#Region " Enumerations "

    ''' <summary>
    ''' Values count up from None = 0, so IbmFloatingPoint4 is 1 and TwosComplementInteger1 is 8;
    ''' Trace picks its read and write width from Header2.SampleFormat by these members.
    ''' </summary>
    Public Enum SampleFormat
        None = 0
        IbmFloatingPoint4
        TwosComplementInteger4
        TwosComplementInteger2
        FixedPointWithGain4
        IeeeFloatingPoint4
        Unused1
        Unused2
        TwosComplementInteger1
    End Enum

#End Region

#Region " Properties "

    ''' <summary>
    ''' Reader is open only during the constructor and is closed in its Finally. Save replaces
    ''' Writer each time it starts a new output part, and Trace.Write fetches whichever Writer is
    ''' current.
    ''' </summary>
    Public Reader As BinaryReader
    Public Writer As BinaryWriter

    Public Filename As String
    Public FilenameOut As String

    Public Header1s As New List(Of Header1)
    ''' <summary>
    ''' This single Header2 supplies H31 and SampleFormat everywhere; Header2s only ever holds this
    ''' same object.
    ''' </summary>
    Public Header2 As Header2
    Public Header2s As New List(Of Header2)
    Public Header3s As New List(Of Header3)
    Public TraceHeaders As New List(Of TraceHeader)

    ''' <summary>
    ''' Code page 37 is given to both the reader and the writer, so reading and writing use the same
    ''' encoding.
    ''' </summary>
    Public Encoding As Encoding = Encoding.GetEncoding(37)

    ''' <summary>
    ''' These are bounds for TraceCheck and the largest gap Save allows between consecutive written
    ''' traces. All default to 0, so unless they are set, any trace with a non-zero T22 or T23 is
    ''' excluded and any non-zero gap starts a new part.
    ''' </summary>
    Public XMin, XMax, YMin, YMax, DMax As Double

#End Region

#Region " Constructure "

    ''' <summary>
    ''' Errors are shown in a message box and not rethrown, so a failed load leaves a partly filled
    ''' object. Because Reader is closed in Finally, everything needed from the file has to be
    ''' consumed here.
    ''' </summary>
    Public Sub New(ByVal Filename As String)

        Try

            Me.Filename = Filename
            Reader = New BinaryReader(File.Open(Filename, FileMode.Open), Me.Encoding)

            Me.Header1s.Clear()
            Me.Header2s.Clear()
            Me.Header3s.Clear()

            ' The 40 Header1 objects are built in order, and Save writes them back in that same
            ' order.
            For i = 1 To 40
                Me.Header1s.Add(New Header1(Me))
            Next

            Me.Header2 = New Header2(Me)
            Me.Header2s.Add(Me.Header2)

            If Me.Header2.H31 > 0 Then
                For i = 1 To 40
                    Me.Header3s.Add(New Header3(Me))
                Next
            End If

            Dim n As Integer = 0

            ' Traces are read until PeekChar reports the end of the stream. Each TraceHeader gets
            ' this instance, through which its Trace samples read from Reader.
            Do While Me.Reader.PeekChar() > -1

                n += 1
                Me.TraceHeaders.Add(New TraceHeader(Me))

            Loop

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally
            If Reader IsNot Nothing Then Reader.Close()

        End Try

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Writes BaseFilename.Extension first, then BaseFilename_2.Extension, _3 and so on whenever
    ''' the gap between two written traces exceeds DMax; each part repeats the full header set.
    ''' </summary>
    Public Sub Save(ByVal BaseFilename As String, ByVal Extension As String, ByVal Interpolate As Boolean)

        Dim TraceHeader As TraceHeader = Nothing
        Dim TraceHeaderPrior As TraceHeader = Nothing
        Dim N As Integer

        Dim XLen As Double
        Dim YLen As Double
        Dim DLen As Double

        Dim PartCount As Integer

        Try

            ' Order matters: TraceCheck marks out-of-bounds traces, and TraceAdjust then spreads
            ' only the included ones. TraceInterpolate fills excluded runs from those adjusted
            ' neighbours and clears their Exclude flag so that they get written.
            Me.TraceCheck()
            Me.TraceAdjust()

            If Interpolate Then Me.TraceInterpolate()

            Writer = New BinaryWriter(File.Open(BaseFilename & "." & Extension, FileMode.Create), Encoding)

            For i = 0 To 39
                Me.Header1s(i).write()
            Next

            Me.Header2.Write()

            If Me.Header2.H31 > 0 Then
                For i = 0 To 39
                    Me.Header3s(i).write()
                Next
            End If


            N = 0
            PartCount = 1

            For Each TraceHeader In Me.TraceHeaders

                If Not TraceHeader.Exclude Then

                    N += 1

                    ' The gap check starts with the third included trace of each part. After a
                    ' split, N is 0, so the next two traces are written without a check.
                    If N > 2 Then

                        XLen = TraceHeader.T22 - TraceHeaderPrior.T22
                        YLen = TraceHeader.T23 - TraceHeaderPrior.T23

                        ' For example, prior (100,200) and current (103,204) give 9+16=25, whose
                        ' root is 5; with DMax 4, the current trace opens the next part.
                        DLen = (XLen * XLen) + (YLen * YLen)

                        If DLen > 0.0# Then
                            DLen = Math.Sqrt(DLen)
                        End If

                        If DLen > Me.DMax Then
                            Writer.Close()

                            PartCount += 1

                            Writer = New BinaryWriter(File.Open(BaseFilename & "_" & PartCount & "." & Extension, FileMode.Create), Encoding)

                            For i = 0 To 39
                                Me.Header1s(i).write()
                            Next

                            Me.Header2.Write()

                            If Me.Header2.H31 > 0 Then
                                For i = 0 To 39
                                    Me.Header3s(i).write()
                                Next
                            End If

                            ' The trace that triggered the split is written as the first trace of
                            ' the new part.
                            N = 0

                        End If
                    End If

                    TraceHeader.Write()
                    ' Prior is updated only for written traces, so excluded ones are skipped when
                    ' measuring the gap.
                    TraceHeaderPrior = TraceHeader
                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally
            If Writer IsNot Nothing Then Writer.Close()

        End Try

    End Sub

    Public Sub TraceCheck()

        Try

            For Each TraceHeader As TraceHeader In Me.TraceHeaders

                ' The bounds are inclusive, so a trace exactly on an edge stays. Exclude is only
                ' set here, never cleared, so earlier exclusions survive.
                If TraceHeader.T22 < Me.XMin Or TraceHeader.T22 > Me.XMax Or TraceHeader.T23 < Me.YMin Or TraceHeader.T23 > Me.YMax Then

                    TraceHeader.Exclude = True

                End If

            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Gives each run of excluded traces lying between two included traces evenly stepped T22, T23,
    ''' T24, T25, T72 and T73 values, and marks them included.
    ''' </summary>
    Public Sub TraceInterpolate()

        Dim TraceHeaders As New List(Of TraceHeader)
        Dim TraceHeader As TraceHeader = Nothing
        Dim TraceHeaderCurrent As TraceHeader = Nothing
        Dim TraceHeaderPrior As TraceHeader = Nothing
        Dim TraceHeaderNext As TraceHeader = Nothing
        Dim N As Integer 'Index


        Try

            For Each TraceHeaderCurrent In Me.TraceHeaders

                ' Excluded traces collect until the next included trace arrives; a trailing run
                ' with no included trace after it stays excluded.
                If TraceHeaderCurrent.Exclude Then

                    TraceHeaders.Add(TraceHeaderCurrent)

                Else

                    If TraceHeaders.Count = 0 Then

                        TraceHeaderPrior = TraceHeaderCurrent

                    Else

                        TraceHeaderNext = TraceHeaderCurrent

                        For N = 1 To TraceHeaders.Count

                            TraceHeader = TraceHeaders(N - 1)

                            ' For example, prior T22 100, next T22 130 and three gap traces give N
                            ' 1, 2 and 3, so 110, 120 and 130. CInt rounds to the nearest integer,
                            ' with halves going to even.
                            TraceHeader.T22 = CInt(TraceHeaderPrior.T22 + (TraceHeaderNext.T22 - TraceHeaderPrior.T22) / TraceHeaders.Count * N)
                            TraceHeader.T23 = CInt(TraceHeaderPrior.T23 + (TraceHeaderNext.T23 - TraceHeaderPrior.T23) / TraceHeaders.Count * N)
                            TraceHeader.T24 = CInt(TraceHeaderPrior.T24 + (TraceHeaderNext.T24 - TraceHeaderPrior.T24) / TraceHeaders.Count * N)
                            TraceHeader.T25 = CInt(TraceHeaderPrior.T25 + (TraceHeaderNext.T25 - TraceHeaderPrior.T25) / TraceHeaders.Count * N)
                            TraceHeader.T72 = CInt(TraceHeaderPrior.T72 + (TraceHeaderNext.T72 - TraceHeaderPrior.T72) / TraceHeaders.Count * N)
                            TraceHeader.T73 = CInt(TraceHeaderPrior.T73 + (TraceHeaderNext.T73 - TraceHeaderPrior.T73) / TraceHeaders.Count * N)

                            TraceHeader.Exclude = False

                        Next
                        TraceHeaders.Clear()
                        TraceHeaderPrior = TraceHeaderCurrent
                    End If
                End If
            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Groups consecutive included traces whose T22 equals that of the group's first trace, and
    ''' spreads each group's values toward the next trace with a different T22.
    ''' </summary>
    Public Sub TraceAdjust()

        Dim TraceHeaders As New List(Of TraceHeader)
        Dim TraceHeader1 As TraceHeader
        Dim TraceHeader2 As TraceHeader
        Dim N As Integer 'Index

        Try

            For Each TraceHeader As TraceHeader In Me.TraceHeaders

                If Not TraceHeader.Exclude Then

                    If TraceHeaders.Count > 0 Then

                        TraceHeader1 = TraceHeaders(0)

                        ' A different T22 closes the group; traces with the same T22 but other
                        ' coordinates still join it.
                        If TraceHeader.T22 <> TraceHeader1.T22 Then

                            For N = 0 To TraceHeaders.Count - 1

                                TraceHeader2 = TraceHeaders(N)

                                ' For example, a group of three with T22 100 followed by T22 130
                                ' gives N 0, 1 and 2, so 100, 110 and 120. The last group never
                                ' meets a different T22, so it is left unchanged.
                                TraceHeader2.T22 = CInt(TraceHeader1.T22 + (TraceHeader.T22 - TraceHeader1.T22) / TraceHeaders.Count * N)
                                TraceHeader2.T23 = CInt(TraceHeader1.T23 + (TraceHeader.T23 - TraceHeader1.T23) / TraceHeaders.Count * N)
                                TraceHeader2.T24 = CInt(TraceHeader1.T24 + (TraceHeader.T24 - TraceHeader1.T24) / TraceHeaders.Count * N)
                                TraceHeader2.T25 = CInt(TraceHeader1.T25 + (TraceHeader.T25 - TraceHeader1.T25) / TraceHeaders.Count * N)
                                TraceHeader2.T72 = CInt(TraceHeader1.T72 + (TraceHeader.T72 - TraceHeader1.T72) / TraceHeaders.Count * N)
                                TraceHeader2.T73 = CInt(TraceHeader1.T73 + (TraceHeader.T73 - TraceHeader1.T73) / TraceHeaders.Count * N)
                            Next

                            TraceHeaders.Clear()

                        End If
                    End If

                    ' The current trace either starts a fresh group after the clear or joins the
                    ' open one.
                    TraceHeaders.Add(TraceHeader)
                End If
            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' StartIndex is 1-based: StartIndex 1 reads Bytes(0) and Bytes(1). The bytes are swapped
    ''' before BitConverter, so on a little-endian host the bytes 01 02 give 258.
    ''' </summary>
    Public Shared Function ToInt16(ByVal Bytes As Byte(), ByVal StartIndex As Integer) As Int16

        Dim IntBytes As Byte() = New Byte(1) {}

        StartIndex -= 1

        IntBytes(0) = Bytes(StartIndex + 1)
        IntBytes(1) = Bytes(StartIndex + 0)

        Return BitConverter.ToInt16(IntBytes, 0)

    End Function

    ''' <summary>
    ''' StartIndex is 1-based here too, and four bytes are reversed, so 00 00 01 00 gives 256 on a
    ''' little-endian host.
    ''' </summary>
    Public Shared Function ToInt32(ByVal Bytes As Byte(), ByVal StartIndex As Integer) As Int32

        Dim IntBytes As Byte() = New Byte(3) {}

        StartIndex -= 1

        IntBytes(0) = Bytes(StartIndex + 3)
        IntBytes(1) = Bytes(StartIndex + 2)
        IntBytes(2) = Bytes(StartIndex + 1)
        IntBytes(3) = Bytes(StartIndex + 0)

        Return BitConverter.ToInt32(IntBytes, 0)

    End Function

    ''' <summary>
    ''' v is untyped, so the GetBytes overload is chosen at run time. Short and Integer values come
    ''' back with their bytes reversed, for example Short 258 gives 01 02, and any other type
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function ToBytes(ByVal v) As Byte()

        Dim Bytes As Byte() = BitConverter.GetBytes(v)

        If TypeOf (v) Is Short Then
            Dim IntBytes As Byte() = New Byte(1) {}
            IntBytes(0) = Bytes(1)
            IntBytes(1) = Bytes(0)
            Return IntBytes
        ElseIf TypeOf (v) Is Integer Then
            Dim IntBytes As Byte() = New Byte(3) {}
            IntBytes(0) = Bytes(3)
            IntBytes(1) = Bytes(2)
            IntBytes(2) = Bytes(1)
            IntBytes(3) = Bytes(0)
            Return IntBytes
        Else
            Return Nothing
        End If

    End Function

#End Region

End Class
