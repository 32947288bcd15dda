' Encodes unsigned 16-bit samples to 4-bit ADPCM codes and decodes them back, one sample or code
' per call. An st_Adpcm value, reset by InitADPCM, carries the reconstructed sample, the
' step-table index and the current step between calls, so calls must come in stream order with one
' state per stream. Encoder and decoder build the same delta and index update, so a decoder
' started from the same initial state reproduces the encoder's VirtualPCM.
Option Explicit On
Option Strict On


Module modAdpcm
    Private Const PCM16_MIN As UInt16 = UInt16.MinValue
    Private Const PCM16_MAX As UInt16 = UInt16.MaxValue
    Private Const MIN_INDEX As Integer = 0
    ''' <summary>
    ''' StepTbl holds 89 entries (0..88), so the index is clamped to MAX_INDEX - 1.
    ''' </summary>
    Private Const MAX_INDEX As Integer = 89
    ''' <summary>
    ''' Indexed by the three magnitude bits: codes 0-3 lower the index by one, codes 4-7 raise it by
    ''' 2, 4, 6 or 8.
    ''' </summary>
    Private ReadOnly IndexTbl As Integer() = {-1, -1, -1, -1, 2, 4, 6, 8}

    Private ReadOnly StepTbl As UInt16() = {
    7, 8, 9, 10, 11, 12, 13, 14, 16, 17, 19, 21, 23, 25, 28, 31, 34, 37, 41, 45, 50, 55, 60, 66,
    73, 80, 88, 97, 107, 118, 130, 143, 157, 173, 190, 209, 230, 253, 279, 307, 337, 371, 408,
    449, 494, 544, 598, 658, 724, 796, 876, 963, 1060, 1166, 1282, 1411, 1552, 1707, 1878, 2066,
    2272, 2499, 2749, 3024, 3327, 3660, 4026, 4428, 4871, 5358, 5894, 6484, 7132, 7845, 8630,
    9493, 10442, 11487, 12635, 13899, 15289, 16818, 18500, 20350, 22385, 24623, 27086, 29794, 32767
    }

    Public Structure st_Adpcm
        Public VirtualPCM As UInt16
        Public Index As Integer
        Public StepValue As UInt16
    End Structure

    Public Sub InitADPCM(ByRef pP As st_Adpcm)
        pP.VirtualPCM = PCM16_MIN
        pP.Index = MIN_INDEX
        pP.StepValue = StepTbl(MIN_INDEX)
    End Sub

    Public Function ADPCM_Encode(ByRef pP As st_Adpcm, ByVal PCM As UInt16) As Byte
        Dim signed As Byte
        Dim ADPCM As Byte
        Dim difference As Integer
        Dim Delta As UInt16

        ' Measured against the reconstructed sample rather than the previous input, so
        ' quantisation error does not accumulate.
        difference = CInt(PCM) - pP.VirtualPCM

        If difference < 0 Then
            signed = &H8
            difference = -difference
        Else
            signed = &H0
        End If

        ADPCM = 0
        ' Starts at step/8 and adds each bit's share of the step, matching the decoder's sum. From
        ' init (step 7, VirtualPCM 0), PCM 10 sets &H4 (left 3, Delta 7), then &H2 (Delta 10),
        ' giving code 6, VirtualPCM 10 and the next index 6 (step 13).
        Delta = pP.StepValue >> 3
        If difference >= pP.StepValue Then
            ADPCM = &H4
            difference -= pP.StepValue
            Delta = Delta + pP.StepValue
        End If

        ' The halving only uses StepValue as scratch; it is reloaded from StepTbl before
        ' returning.
        pP.StepValue >>= 1
        If difference >= pP.StepValue Then
            ADPCM = CByte(ADPCM Or &H2)
            difference -= pP.StepValue
            Delta = Delta + pP.StepValue
        End If

        pP.StepValue >>= 1
        If difference >= pP.StepValue Then
            ADPCM = CByte(ADPCM Or &H1)
            Delta = Delta + pP.StepValue
        End If

        If (signed = 8) Then
            If (pP.VirtualPCM < Delta) Then
                pP.VirtualPCM = PCM16_MIN
            Else
                pP.VirtualPCM = pP.VirtualPCM - Delta
            End If
        Else
            ' Comparing headroom instead of adding first keeps the UInt16 sum from overflowing.
            If (PCM16_MAX - pP.VirtualPCM < Delta) Then
                pP.VirtualPCM = PCM16_MAX
            Else
                pP.VirtualPCM = pP.VirtualPCM + Delta
            End If
        End If

        pP.Index += IndexTbl(ADPCM And &H7)
        If (pP.Index < MIN_INDEX) Then pP.Index = MIN_INDEX
        If (pP.Index > MAX_INDEX - 1) Then pP.Index = MAX_INDEX - 1

        ADPCM = ADPCM Or signed
        pP.StepValue = StepTbl(pP.Index)
        Return ADPCM
    End Function

    Public Function ADPCM_Decode(ByRef pP As st_Adpcm, ByVal ADPCM As Byte) As UInt16
        Dim Delta As UInt16
        ADPCM = CByte(ADPCM And &HF)

        ' The index moves first, but Delta still uses the previous step in StepValue, just as the
        ' encoder does.
        pP.Index += IndexTbl(ADPCM And &H7)
        If (pP.Index < MIN_INDEX) Then pP.Index = MIN_INDEX
        If (pP.Index > MAX_INDEX - 1) Then pP.Index = MAX_INDEX - 1

        Delta = pP.StepValue >> 3
        If ((ADPCM And &H4) <> 0) Then Delta = Delta + pP.StepValue
        If ((ADPCM And &H2) <> 0) Then Delta = Delta + (pP.StepValue >> 1)
        If ((ADPCM And &H1) <> 0) Then Delta = Delta + (pP.StepValue >> 2)

        If ((ADPCM And 8) <> 0) Then
            If (pP.VirtualPCM < Delta) Then
                pP.VirtualPCM = PCM16_MIN
            Else
                pP.VirtualPCM = pP.VirtualPCM - Delta
            End If
        Else

            If (PCM16_MAX - pP.VirtualPCM < Delta) Then
                pP.VirtualPCM = PCM16_MAX
            Else
                pP.VirtualPCM = pP.VirtualPCM + Delta
            End If
        End If

        pP.StepValue = StepTbl(pP.Index)
        Return pP.VirtualPCM
    End Function

End Module
