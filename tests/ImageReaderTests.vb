<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The readers on the placeholder images under src/Resources/.
Public Class ImageReaderTests

    ''' <summary>
    ''' Each channel plan image should put exactly one byte in EEPROM, and every other byte of that
    ''' page should read FF.
    ''' </summary>
    <Fact>
    Public Sub ChannelPlanImagePutsEachPlansByteAtItsPageAndSlot()
        ' Maps each channel plan resource to the plan byte its image should store at
        ' EEP_CH_PLAN_ADR.
        Dim plans = New Dictionary(Of RSRCTYPE, Short) From {
            {RSRCTYPE.DWR_S02DN_Channel_Plan_CE21_27, CH_PLAN_CE21},
            {RSRCTYPE.CYVIZO_Channel_Plan_Eu_CE33_38_V1, CH_PLAN_CE33},
            {RSRCTYPE.CYVIZO_Channel_Plan_Eu_CE42_48_V1, CH_PLAN_CE42},
            {RSRCTYPE.CYVIZO_Channel_Plan_US_Taiwan_UL14_25_V1, CH_PLAN_U1416},
            {RSRCTYPE.CYVIZO_Channel_Plan_US_Taiwan_UL30_41_V1, CH_PLAN_U3032},
            {RSRCTYPE.CYVIZO_Channel_Plan_US_US_Canada_UL42_51_V1, CH_PLAN_U4244},
            {RSRCTYPE.CYVIZO_Channel_Plan_Japan_V2, CH_PLAN_JB},
            {RSRCTYPE.DWR_S02DN_Channel_Plan_WH, CH_PLAN_WH},
            {RSRCTYPE.DWR_S02DN_Channel_Plan_1_2G, CH_PLAN_1_2G}}
        Dim slot = EEP_CH_PLAN_ADR And &H1F

        For Each plan In plans
            Assert.True(modFile.Read_Resource_Channel_Plan(PROCESSOR.STM32, plan.Key))
            ' UBound 0 means the reader built exactly one EEPROM page for the image.
            Assert.Equal(0, UBound(Eeprom))
            Assert.Equal(EEP_CH_PLAN_ADR - slot, Eeprom(0).PageStartAddress)
            Assert.Equal(plan.Value, Eeprom(0).data(slot))
            ' The byte after the plan is unwritten, so it must still read FF. This shows the image
            ' writes a single byte and not more.
            Assert.Equal(CShort(&HFF), Eeprom(0).data(slot + 1))
        Next
    End Sub

    <Fact>
    Public Sub ChannelPlanImageRejectsOtherProcessorOrType()
        ' A processor other than STM32, or a resource that is not a channel plan, makes the reader
        ' return False.
        Assert.False(modFile.Read_Resource_Channel_Plan(PROCESSOR.ML674001, RSRCTYPE.DWR_S02DN_Channel_Plan_CE21_27))
        Assert.False(modFile.Read_Resource_Channel_Plan(PROCESSOR.STM32, RSRCTYPE.DWR_S02DN_CPU))
    End Sub

    ''' <summary>
    ''' Each CPU image holds one record. Its linear address is segment × 16 + record offset. For
    ''' example, 1000h × 16 + 234h = 10234h, which is page 102h, slot 34h.
    ''' </summary>
    <Fact>
    Public Sub CpuImagesPutBytesAtSegmentAddressPageAndSlot()
        ' CPU: segment 1000h, record 0234h, bytes 12h 34h; RM: segment 0800h, record 0010h, bytes 56h 78h.
        Dim images = {
            New With {.Type = RSRCTYPE.DWR_S02DN_CPU, .Address = &H1000 * 16 + &H234, .Bytes = New Short() {&H12, &H34}},
            New With {.Type = RSRCTYPE.DWR_S01D_RM, .Address = &H800 * 16 + &H10, .Bytes = New Short() {&H56, &H78}}}

        For Each image In images
            Assert.True(modFile.Read_Resource_CPU(PROCESSOR.STM32, image.Type))
            Dim page = image.Address \ &H100, slot = image.Address Mod &H100
            ' FlashRom is sized up to the highest page written, so its upper bound equals the page
            ' index. ReadFlashRom must match it.
            Assert.Equal(page, UBound(FlashRom))
            Assert.Equal(UBound(FlashRom), UBound(ReadFlashRom))
            Assert.Equal(page * &H100, FlashRom(page).PageStartAddress)
            Assert.Equal(image.Bytes, {FlashRom(page).data(slot), FlashRom(page).data(slot + 1)})
            ' The byte before the record is unwritten FF, so the data must start exactly at the
            ' slot.
            Assert.Equal(CShort(&HFF), FlashRom(page).data(slot - 1))
        Next
    End Sub

    <Fact>
    Public Sub CpuImageRejectsOtherProcessorOrType()
        Assert.False(modFile.Read_Resource_CPU(PROCESSOR.FR81, RSRCTYPE.DWR_S02DN_CPU))
        Assert.False(modFile.Read_Resource_CPU(PROCESSOR.STM32, RSRCTYPE.DWR_S02DN_Channel_Plan_WH))
    End Sub

    ''' <summary>
    ''' The linear offset 0001h adds 10000h, so the record lands at 112A5h. That is slot A5h of the
    ''' page starting at 11200h. That page is FlashRom(0), the only page.
    ''' </summary>
    <Fact>
    Public Sub FpgaImagePagesFromLinearOffset()
        ' Offset 0001h, record 12A5h, bytes A1h B2h C3h.
        Dim slot = &H12A5 And &HFF

        Assert.True(modFile.Read_Resource_FPGA())
        Assert.Equal(0, UBound(FlashRom))
        Assert.Equal(&H10000 + &H12A5 - slot, FlashRom(0).PageStartAddress)
        For i = 0 To &HFF
            Dim expected As Short = &HFF
            ' Only the three record bytes at A5h to A7h differ from the FF fill.
            If i >= slot And i < slot + 3 Then expected = {&HA1S, &HB2S, &HC3S}(i - slot)
            Assert.Equal(expected, FlashRom(0).data(i))
        Next
    End Sub
End Class
