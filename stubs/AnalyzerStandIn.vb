''' <summary>
''' Stand-in for the analyzer hardware, which can't be had here. It reads the program's 32-byte
''' frames from standard input and answers each with mK readings of two bytes, low byte first,
''' computed for each step's frequency from the frame: a noise floor with a little random
''' variation, a carrier (its frequency in MHz on the command line), the signal generator at the
''' SG frequency (mode bit 2), the tracking generator through a band-pass round the carrier (bit
''' 1), the noise source raising the floor (bit 4) and an image of the carrier on frames with bit
''' 8 set. 1986 units span 80 dB.
''' </summary>
Module AnalyzerStandIn
    Const Floor As Double = 20, FloorVariation As Double = 0.1, NoiseSourceRise As Double = 0.25
    Const CarrierLevel As Double = 60, ImageOffset As Double = -21.4, ImageLevel As Double = 50
    Const GeneratorLevel As Double = 65, TrackingLevel As Double = 70, PassBand As Double = 20

    Sub Main(ByVal args As String())
        Dim carrier As Double = 500, frame(31) As Byte, n As Integer, b As Integer
        If args.Length > 0 Then carrier = Val(args(0))
        Dim input = Console.OpenStandardInput(), output = Console.OpenStandardOutput()
        Dim random As New Random()
        Do
            b = input.ReadByte()
            If b < 0 Then Exit Do
            If b <> &H55 Then Continue Do
            frame(0) = b
            For n = 1 To 31
                b = input.ReadByte()
                If b < 0 Then Exit Sub
                frame(n) = b
            Next n
            Dim start As Long = BitConverter.ToInt32(frame, 1) And &H7FFFFFFF
            If start >= &H40000000 Then start -= &H80000000L
            Dim stepSize As Integer = BitConverter.ToUInt16(frame, 5)
            Dim mK As Integer = BitConverter.ToUInt16(frame, 7)
            Dim rbw As Double = BitConverter.ToUInt16(frame, 11) / 5000
            Dim mode As Integer = frame(14)
            Dim sg As Double = BitConverter.ToUInt32(frame, 15) / 10000
            Dim answer(2 * mK - 1) As Byte
            For n = 0 To mK - 1
                Dim f As Double = (start + CLng(n) * stepSize) / 10000
                Dim level As Double = Floor + FloorVariation * random.NextDouble()
                If (mode And 4) <> 0 Then level += NoiseSourceRise
                level = Math.Max(level, Tone(f, carrier, CarrierLevel, rbw))
                If (mode And 8) <> 0 Then level = Math.Max(level, Tone(f, carrier + ImageOffset, ImageLevel, rbw))
                If (mode And 2) <> 0 Then level = Math.Max(level, Tone(f, sg, GeneratorLevel, rbw))
                If (mode And 1) <> 0 Then level = Math.Max(level, Tone(f, carrier, TrackingLevel, PassBand))
                Dim reading As Integer = Math.Max(0, Math.Min(65535, CInt(level * 1986 / 80)))
                answer(2 * n) = reading And &HFF
                answer(2 * n + 1) = reading >> 8
            Next n
            output.Write(answer, 0, answer.Length)
            output.Flush()
        Loop
    End Sub

    ''' <summary>
    ''' A peak through a filter of the given 3 dB width (MHz), in dB.
    ''' </summary>
    Function Tone(ByVal f As Double, ByVal center As Double, ByVal level As Double, ByVal width As Double) As Double
        Return level - 3 * (2 * (f - center) / width) ^ 2
    End Function
End Module
