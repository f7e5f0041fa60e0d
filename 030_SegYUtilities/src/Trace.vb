' Holds one trace sample as a Single. It reads the sample from, and writes it to, the owning
' SegY's streams in the width that Header2.SampleFormat selects.
Imports System.IO

Public Class Trace

#Region " Properties "

    Public _Value As Single

    Public Property Value As Single
        Get
            Return _Value
        End Get
        Set(ByVal value As Single)
            _Value = value
        End Set
    End Property

    Private TraceHeader As TraceHeader
    Private SegY As SegY
    Private Reader As BinaryReader
    Private Writer As BinaryWriter

#End Region

#Region " Constructors "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Reads one sample at the reader's current position, widening integer formats to Single. An
    ''' unsupported format only shows a message and reads nothing, so Value stays 0 and the stream
    ''' does not advance.
    ''' </summary>
    Public Sub New(ByVal TraceHeader As TraceHeader)

        Try

            Me.TraceHeader = TraceHeader
            Me.SegY = Me.TraceHeader.SegY
            Me.Reader = Me.SegY.Reader

            Select Case Me.SegY.Header2.SampleFormat

                Case SegY.SampleFormat.IbmFloatingPoint4
                    Me.Value = Me.Reader.ReadSingle

                Case SegY.SampleFormat.IeeeFloatingPoint4
                    Me.Value = Me.Reader.ReadSingle

                Case SegY.SampleFormat.TwosComplementInteger1
                    Me.Value = Me.Reader.ReadSByte

                Case SegY.SampleFormat.TwosComplementInteger2
                    Me.Value = Me.Reader.ReadInt16

                Case SegY.SampleFormat.TwosComplementInteger4
                    Me.Value = Me.Reader.ReadInt32

                Case Else
                    MsgBox(String.Format("Unsupported sample format: {0}", Me.SegY.Header2.SampleFormat))

            End Select

        Catch ex As Exception

            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Writer is fetched on every call because Save replaces SegY.Writer when it starts a new part.
    ''' This relies on SegY having been set by the TraceHeader constructor.
    ''' </summary>
    Public Sub Write()

        Try

            Me.Writer = Me.SegY.Writer

            Select Case Me.SegY.Header2.SampleFormat

                Case SegY.SampleFormat.IbmFloatingPoint4
                    Me.Writer.Write(Me.Value)

                Case SegY.SampleFormat.IeeeFloatingPoint4
                    Me.Writer.Write(Me.Value)

                ' CSByte, CShort and CInt round to the nearest value and throw OverflowException
                ' when out of range; that exception is caught and shown. A format without a case
                ' writes nothing.
                Case SegY.SampleFormat.TwosComplementInteger1
                    Me.Writer.Write(CSByte(Me.Value))

                Case SegY.SampleFormat.TwosComplementInteger2
                    Me.Writer.Write(CShort(Me.Value))

                Case SegY.SampleFormat.TwosComplementInteger4
                    Me.Writer.Write(CInt(Me.Value))

            End Select

        Catch ex As Exception

            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

End Class
