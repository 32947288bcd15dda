''' <summary>
''' Checks the ADPCM encoder and decoder in three ways: one hand-worked encode step from fresh
''' state, an encoder and a decoder kept in lockstep by feeding the decoder the encoder's codes, and
''' clamping of the step index and decoded sample at both extremes.
''' </summary>
Public Class AdpcmTests
    <Fact>
    Public Sub EncoderFollowsTheExampleInItsComment()
        Dim state As st_Adpcm
        InitADPCM(state)
        ' From fresh state, a sample of 20 encodes to code 7 and leaves predicted sample 11, index
        ' 8 and step 16.
        Assert.Equal(7, ADPCM_Encode(state, 20))
        Assert.Equal({11, 8, 16}, {CInt(state.VirtualPCM), state.Index, CInt(state.StepValue)})
    End Sub

    <Fact>
    Public Sub DecoderTracksTheEncoderExactly()
        Dim encoder, decoder As st_Adpcm
        InitADPCM(encoder)
        InitADPCM(decoder)
        For i = 0 To 2000
            ' A tone around 32768 whose loudness swells slowly stays within 2768..62768, so the
            ' codes cover both small and large steps.
            Dim pcm = CUShort(32768 + 30000 * Math.Sin(i / 7.0) * Math.Sin(i / 300.0))
            Dim code = ADPCM_Encode(encoder, pcm)
            Assert.Equal(encoder.VirtualPCM, ADPCM_Decode(decoder, code))
            Assert.Equal(encoder.Index, decoder.Index)
        Next
    End Sub

    <Fact>
    Public Sub IndexAndPcmStopAtBothEnds()
        Dim encoder, decoder As st_Adpcm
        InitADPCM(encoder)
        InitADPCM(decoder)
        Assert.Equal(0, ADPCM_Encode(encoder, 0))
        Assert.Equal(0, encoder.Index)
        Assert.Equal(0, ADPCM_Decode(decoder, 8))
        Assert.Equal(0, decoder.Index)
        Assert.Equal(0, ADPCM_Decode(decoder, 12))
        For i = 1 To 40
            ' Swinging between the two full-scale extremes drives the encoder index to its top of
            ' 88, with step 32767.
            ADPCM_Encode(encoder, If(i Mod 2 = 0, UShort.MinValue, UShort.MaxValue))
            ADPCM_Decode(decoder, 7)
        Next
        Assert.Equal({88, 32767}, {encoder.Index, CInt(encoder.StepValue)})
        Assert.Equal({65535, 88}, {CInt(decoder.VirtualPCM), decoder.Index})
    End Sub
End Class
