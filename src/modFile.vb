''' <summary>
''' Parses Intel HEX text stored in the application resources into page arrays: channel plans into
''' 32-byte Eeprom pages, CPU images into FlashRom pages chosen by absolute address, and the FPGA
''' image into 256-byte FlashRom pages. Each reader splits the text into lines with IsReadComplete
''' and takes the record type from columns 8–9. The upper address, page slot and current address
''' live in the module-level fields, so each reader resets them first, and two readers must not run
''' at once. The readers return True once the text is used up and False on an unsupported selection
''' or any runtime error.
''' </summary>
Module modFile
    Private OffsetAddress As Integer
    Private CurrentAddress As Integer
    Private StartAddress As Integer
    Private PageDataIndex As Integer

    ''' <summary>
    ''' Staging buffer for one 256-byte FPGA page; it is filled at slots taken from the low address
    ''' byte and flushed whole into FlashRom.
    ''' </summary>
    Private PageData(255) As Short
    ''' <summary>
    ''' Staging buffer for one 32-byte channel-plan EEPROM page; it works like PageData but uses the
    ''' low five address bits.
    ''' </summary>
    Private PageDataEeprom(31) As Short

    Public Function Read_Resource_Channel_Plan(ByVal tgt As Short, ByVal type As Integer) As Boolean
        Dim i As Object
        Dim j As Short
        Dim RecType As Short
        Dim TmpData As Short
        Dim TmpStr As String
        Dim RsrcStr As String
        Dim StartIndex As Long
        Dim BackGetSize As Long

        On Error GoTo ErrorHandler

        ' Starts from a single 0xFF-filled page, so bytes that no record writes stay 0xFF in every
        ' flushed page.
        ReDim Eeprom(0)
        Eeprom(0).Initialize()

        For j = 0 To UBound(PageDataEeprom)
            PageDataEeprom(j) = &HFF
            Eeprom(0).data(j) = PageDataEeprom(j)
        Next j

        ' These fields are shared with the other readers and keep values from earlier runs, so
        ' they must be zeroed before parsing.
        OffsetAddress = 0
        PageDataIndex = 0
        CurrentAddress = 0
        StartAddress = 0

        TmpStr = ""

        ' Mid$ and InStr are 1-based, so parsing starts at character 1.
        StartIndex = 1
        Select Case tgt
            Case PROCESSOR.STM32
                Select Case type
                    Case RSRCTYPE.DWR_S02DN_Channel_Plan_CE21_27
                        RsrcStr = My.Resources.Resource1.Channel_Plan_CE21_27__V1_150226A
                    Case RSRCTYPE.CYVIZO_Channel_Plan_Eu_CE33_38_V1
                        RsrcStr = My.Resources.Resource1.Channel_Plan_CE33_38__V1_130321A
                    Case RSRCTYPE.CYVIZO_Channel_Plan_Eu_CE42_48_V1
                        RsrcStr = My.Resources.Resource1.Channel_Plan_CE42_48__V1_130321A
                    Case RSRCTYPE.CYVIZO_Channel_Plan_US_Taiwan_UL14_25_V1
                        RsrcStr = My.Resources.Resource1.Channel_Plan_U14_25__V1_130321A
                    Case RSRCTYPE.CYVIZO_Channel_Plan_US_Taiwan_UL30_41_V1
                        RsrcStr = My.Resources.Resource1.Channel_Plan_U30_41__V1_130321A
                    Case RSRCTYPE.CYVIZO_Channel_Plan_US_US_Canada_UL42_51_V1
                        RsrcStr = My.Resources.Resource1.Channel_Plan_U42_51__V1_130321A
                    Case RSRCTYPE.CYVIZO_Channel_Plan_Japan_V2
                        RsrcStr = My.Resources.Resource1.Channel_Plan_JB__V2_130321A
                    Case RSRCTYPE.DWR_S02DN_Channel_Plan_WH
                        RsrcStr = My.Resources.Resource1.Channel_Plan_WH__V2_130820A
                    Case RSRCTYPE.DWR_S02DN_Channel_Plan_1_2G
                        RsrcStr = My.Resources.Resource1.Channel_Plan_1_2G__V2_130918A
                    Case Else
                        GoTo ErrorHandler
                End Select

                ' IsReadComplete splits on LF only, so CRLF is collapsed to LF to keep a stray CR
                ' off the end of each line.
                RsrcStr = RsrcStr.Replace(vbCrLf, vbLf)

                ' Only text followed by an LF is parsed, so a final record with no trailing
                ' newline is never read.
                Do Until True = IsReadComplete(RsrcStr, TmpStr, StartIndex, BackGetSize)
                    ' The trailing "&" makes Val return a Long, so a hex value such as FFFF
                    ' becomes 65535 and not -1.
                    RecType = Val("&H" & Mid$(TmpStr, 8, 2) & "&")
                    Select Case RecType
                        Case 4
                            ' A type-4 record sets the upper 16 bits of the address. It also
                            ' resets the page slot and current address before the next data
                            ' record.
                            OffsetAddress = Val("&H" & Mid$(TmpStr, 10, 4) & "&")
                            PageDataIndex = 0
                            CurrentAddress = 0
                        Case 0
                            TmpData = Val("&H" & Mid$(TmpStr, 2, 2) & "&")
                            CurrentAddress = Val("&H" & Mid$(TmpStr, 4, 4) & "&")

                            If tgt = PROCESSOR.ML674001 Or tgt = PROCESSOR.S1C63177 Or _
                               tgt = PROCESSOR.FR81 Or tgt = PROCESSOR.S1C63658 Then
                                ' Every data byte's 16-bit address must fall within the
                                ' channel-plan window. The upper limit depends on the processor
                                ' family, and any address outside the window stops the whole read
                                ' with False.
                                If CurrentAddress < EEP_CH_PLAN_ADR Or CurrentAddress > MAX_V1_TX_EEPROM_SIZE Then
                                    Return False
                                End If
                            Else
                                If CurrentAddress < EEP_CH_PLAN_ADR Or CurrentAddress > MAX_V2_TX_EEPROM_SIZE Then
                                    Return False
                                End If
                            End If

                            ' The low five address bits give the slot within a 32-byte page, so
                            ' address 0x0125 starts filling at slot 5.
                            PageDataIndex = Val("&H" & Mid$(TmpStr, 4, 4) & "&") And &H1F&

                            For i = 0 To TmpData - 1
                                ' Data byte i begins at column 10 + 2*i, just after the
                                ' 9-character record header.
                                PageDataEeprom(PageDataIndex) = Val("&H" & Mid$(TmpStr, 10 + (i * 2), 2) & "&")
                                PageDataIndex = PageDataIndex + 1
                                If PageDataIndex = 32 Then
                                    PageDataIndex = 0
                                    ' CurrentAddress still holds the address of the byte just
                                    ' stored, which is the page's last byte, so subtracting 31
                                    ' gives its first. Bytes 0x0020–0x003F give 0x3F − 31 = 0x20.
                                    StartAddress = OffsetAddress * &H10000 + CurrentAddress - 31
                                    Eeprom(UBound(Eeprom)).PageStartAddress = StartAddress

                                    For j = 0 To UBound(PageDataEeprom)
                                        Eeprom(UBound(Eeprom)).data(j) = PageDataEeprom(j)
                                        PageDataEeprom(j) = &HFF
                                    Next j

                                    ' Appends an empty page to receive the bytes that follow. The
                                    ' element at UBound is always the one being filled.
                                    ReDim Preserve Eeprom(UBound(Eeprom) + 1)
                                    Eeprom(UBound(Eeprom)).Initialize()
                                End If
                                CurrentAddress = CurrentAddress + 1
                            Next i
                        Case 1
                            ' At the end-of-file record, CurrentAddress is one past the last byte,
                            ' and PageDataIndex counts the bytes staged. Five bytes at 0x40–0x44
                            ' leave 0x45 and 5, so the page starts at 0x40.
                            StartAddress = OffsetAddress * &H10000 + CurrentAddress - PageDataIndex
                            Eeprom(UBound(Eeprom)).PageStartAddress = StartAddress

                            For j = 0 To UBound(PageDataEeprom)
                                Eeprom(UBound(Eeprom)).data(j) = PageDataEeprom(j)
                                PageDataEeprom(j) = &HFF
                            Next j

                            If tgt = PROCESSOR.ML674001 Or tgt = PROCESSOR.S1C63177 Or _
                               tgt = PROCESSOR.FR81 Or tgt = PROCESSOR.S1C63658 Then
                                ' When the last address passes the family's limit, the page just
                                ' stored is removed from Eeprom.
                                If CurrentAddress > MAX_V1_TX_EEPROM_SIZE Then
                                    ReDim Preserve Eeprom(UBound(Eeprom) - 1)
                                End If
                            Else
                                If CurrentAddress > MAX_V2_TX_EEPROM_SIZE Then
                                    ReDim Preserve Eeprom(UBound(Eeprom) - 1)
                                End If
                            End If
                            PageDataIndex = 0
                    End Select
                Loop
                Return True
            ' Any other target falls through to the handler and returns False.
            Case Else
        End Select
' Also reached through On Error, so a failed conversion or an out-of-range index returns False.
ErrorHandler:
        Return False
    End Function

    Public Function Read_Resource_CPU(ByVal tgt As Short, ByVal type As Integer) As Boolean
        Dim i As Object
        Dim j As Short
        Dim RecType As Short
        Dim TmpData As Short
        Dim TmpStr As String
        Dim RsrcStr As String
        Dim StartIndex As Long
        Dim BackGetSize As Long

        On Error GoTo ErrorHandler

        ' FlashRom and ReadFlashRom are grown in step below, so both always hold the same number
        ' of pages.
        ReDim FlashRom(0)
        FlashRom(0).Initialize()
        ReDim ReadFlashRom(0)
        ReadFlashRom(0).Initialize()

        For j = 0 To UBound(PageData)
            PageData(j) = &HFF
            FlashRom(0).data(j) = PageData(j)
            ReadFlashRom(0).data(j) = 0
        Next j

        OffsetAddress = 0
        PageDataIndex = 0
        CurrentAddress = 0
        StartAddress = 0

        TmpStr = ""

        StartIndex = 1
        Select Case tgt
            Case PROCESSOR.STM32
                Select Case type
                    Case RSRCTYPE.DWR_S02DN_CPU
                        RsrcStr = My.Resources.Resource1.DWR_S02DN_CPU_V1_18_170417A
                    Case RSRCTYPE.DWR_S01D_RM
                        RsrcStr = My.Resources.Resource1.DWR_S01D_RM_150423A
                    Case Else
                        GoTo ErrorHandler
                End Select

                RsrcStr = RsrcStr.Replace(vbCrLf, vbLf)

                Do Until True = IsReadComplete(RsrcStr, TmpStr, StartIndex, BackGetSize)
                    RecType = Val("&H" & Mid$(TmpStr, 8, 2) & "&")
                    Select Case RecType
                        Case 2
                            ' A type-2 record gives a segment base; multiplying by 16 turns it
                            ' into a byte offset. Segment 0x1000 gives 0x10000.
                            OffsetAddress = Val("&H" & Mid$(TmpStr, 10, 4) & "&") * 16
                        Case 0
                            TmpData = Val("&H" & Mid$(TmpStr, 2, 2) & "&")
                            ' Unlike the other readers, the offset is added directly. Address
                            ' 0x0010 in segment 0x1000 gives 0x10010.
                            CurrentAddress = Val("&H" & Mid$(TmpStr, 4, 4) & "&") + OffsetAddress

                            For i = 0 To TmpData - 1
                                ' Appends 0xFF-filled pages until the page holding CurrentAddress
                                ' exists, so gaps between sparse records become blank pages. Each
                                ' page's start address is its index times MAIN_CPU_PAGE_SIZE.
                                Do While UBound(FlashRom) < (CurrentAddress \ MAIN_CPU_PAGE_SIZE)
                                    ReDim Preserve FlashRom(UBound(FlashRom) + 1)
                                    FlashRom(UBound(FlashRom)).Initialize()
                                    ReDim Preserve ReadFlashRom(UBound(ReadFlashRom) + 1)
                                    ReadFlashRom(UBound(ReadFlashRom)).Initialize()

                                    For j = 0 To &HFF
                                        FlashRom(UBound(FlashRom)).data(j) = &HFF
                                        ReadFlashRom(UBound(ReadFlashRom)).data(j) = &HFF
                                    Next j
                                    FlashRom(UBound(FlashRom)).PageStartAddress = UBound(FlashRom) * MAIN_CPU_PAGE_SIZE
                                    ReadFlashRom(UBound(ReadFlashRom)).PageStartAddress = UBound(ReadFlashRom) * MAIN_CPU_PAGE_SIZE
                                Loop
                                ' The page index and the byte within it come straight from the
                                ' absolute address. With 256-byte pages, 0x10010 is byte 0x10 of
                                ' page 0x100. This reader ignores end-of-file and other record
                                ' types.
                                FlashRom(CurrentAddress \ MAIN_CPU_PAGE_SIZE).data(CurrentAddress Mod MAIN_CPU_PAGE_SIZE) = Val("&H" & Mid$(TmpStr, 10 + (i * 2), 2) & "&")
                                CurrentAddress = CurrentAddress + 1
                            Next i
                    End Select
                Loop
                Return True
            Case Else
        End Select
ErrorHandler:
        Return False
    End Function

    Public Function Read_Resource_FPGA() As Boolean
        Dim i As Object
        Dim j As Short
        Dim RecType As Short
        Dim TmpData As Short
        Dim TmpStr As String
        Dim RsrcStr As String
        Dim StartIndex As Long
        Dim BackGetSize As Long

        ' The FPGA image is a single fixed resource, so no target or type is checked and no
        ' address range is enforced.
        RsrcStr = ""

        On Error GoTo ErrorHandler

        ReDim FlashRom(0)
        FlashRom(0).Initialize()

        For j = 0 To UBound(PageData)
            PageData(j) = &HFF
            FlashRom(0).data(j) = PageData(j)
        Next j

        OffsetAddress = 0
        PageDataIndex = 0
        CurrentAddress = 0
        StartAddress = 0

        TmpStr = ""

        StartIndex = 1
        RsrcStr = My.Resources.Resource1.DWR_S02DN_FPGA_170315A
        RsrcStr = RsrcStr.Replace(vbCrLf, vbLf)

        Do Until True = IsReadComplete(RsrcStr, TmpStr, StartIndex, BackGetSize)
            RecType = Val("&H" & Mid$(TmpStr, 8, 2) & "&")
            Select Case RecType
                Case 4
                    OffsetAddress = Val("&H" & Mid$(TmpStr, 10, 4) & "&")
                    PageDataIndex = 0
                    CurrentAddress = 0
                Case 0
                    TmpData = Val("&H" & Mid$(TmpStr, 2, 2) & "&")
                    CurrentAddress = Val("&H" & Mid$(TmpStr, 4, 4) & "&")
                    ' The low address byte selects the slot within a 256-byte page.
                    PageDataIndex = Val("&H" & Mid$(TmpStr, 4, 4) & "&") And &HFF&

                    For i = 0 To TmpData - 1
                        PageData(PageDataIndex) = Val("&H" & Mid$(TmpStr, 10 + (i * 2), 2) & "&")
                        PageDataIndex = PageDataIndex + 1
                        If PageDataIndex = &H100 Then
                            PageDataIndex = 0
                            ' Same start-address rule as the channel plan, with 255 for the
                            ' 256-byte page: a page ending at 0x01FF starts at 0x0100.
                            StartAddress = OffsetAddress * &H10000 + CurrentAddress - 255
                            FlashRom(UBound(FlashRom)).PageStartAddress = StartAddress

                            For j = 0 To UBound(PageData)
                                FlashRom(UBound(FlashRom)).data(j) = PageData(j)
                                PageData(j) = &HFF
                            Next j

                            ReDim Preserve FlashRom(UBound(FlashRom) + 1)
                            FlashRom(UBound(FlashRom)).Initialize()
                        End If

                        CurrentAddress = CurrentAddress + 1
                    Next i
                Case 1
                    ' A partial last page starts PageDataIndex bytes below the final
                    ' CurrentAddress, as in the channel-plan reader.
                    StartAddress = OffsetAddress * &H10000 + CurrentAddress - PageDataIndex
                    FlashRom(UBound(FlashRom)).PageStartAddress = StartAddress

                    For j = 0 To UBound(PageData)
                        FlashRom(UBound(FlashRom)).data(j) = PageData(j)
                        PageData(j) = &HFF
                    Next j

                    PageDataIndex = 0
            End Select
        Loop
        Return True
ErrorHandler:
        Return False
    End Function

    ''' <summary>
    ''' Returns the next LF-terminated line in pTmp, without the LF, and moves pStartIndex past the
    ''' LF. It returns True only when no LF remains. For "ab" &amp; vbLf from index 1, EndIndex is
    ''' 3, pBackGetSize is 3, pTmp is "ab" and pStartIndex becomes 4.
    ''' </summary>
    Private Function IsReadComplete(ByRef pStrRsrc As String, ByRef pTmp As String, ByRef pStartIndex As Long, ByRef pBackGetSize As Long) As Boolean
        Dim EndIndex As Long

        EndIndex = InStr(CInt(pStartIndex), pStrRsrc, vbLf, vbTextCompare)
        ' Includes the LF; that is why the extracted length is one less.
        pBackGetSize = EndIndex - pStartIndex + 1

        If 0 < EndIndex Then
            pTmp = Mid$(pStrRsrc, CInt(pStartIndex), CInt(pBackGetSize - 1))
            pStartIndex = pStartIndex + pBackGetSize
            Return False
        End If
        Return True
    End Function
End Module
