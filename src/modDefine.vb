' Holds the constants and global state shared by the updater. These are status and error message
' codes, target and device kind numbers, per-target version strings, registry path pieces for
' finding a device's serial port, and channel-plan codes. They also include the flash and EEPROM
' page buffers and the serial receive buffer with its status values. Nothing here runs on its own:
' other modules read the constants and write the public fields, so each field is one process-wide
' value seen by every caller. The page structures hold no array until Initialize is called, so a
' caller must ReDim FlashRom, ReadFlashRom or Eeprom and then call Initialize on each element
' before writing data.
Option Strict Off
Option Explicit On
''' <summary>
''' Members of a Module are reachable without qualification from the rest of the project, so each
''' name declared here must stay unique across the project's modules.
''' </summary>
Module modDefine
    '************************************************
    '*        Updaterソフトウェア　共通変数定義モジュール
    '************************************************
    Public Const STR_GUI_VERSION As String = "1.01" 'GUIバージョン情報
    Public Const STR_VER_DATE As String = "170511A" '最新のバージョンファイル更新日

    ''' <summary>
    ''' The value 11 coincides with TARGET_DWR_S02DN below.
    ''' </summary>
    Public Const DEF_TARGET As Short = 11           'アプリケーション起動時の本体シリアルデバイスの初期設定
    ''' <summary>
    ''' Serial settings in the "baud,parity,data bits,stop bits" form: both use 38400 baud, 8 data
    ''' bits and 1 stop bit, and differ only in odd (O) versus no (N) parity.
    ''' </summary>
    Public Const ParityODD As String = "38400,O,8,1"
    Public Const ParityNONE As String = "38400,N,8,1"
    '**********************************************************
    ' Message Table                                           *
    '**********************************************************
    Public ReadRequestByteCount As Integer
    ''' <summary>
    ''' Single-step codes run from 1 to 39 with gaps (2, 4 to 8, 10 and 15 to 19 are unused), so
    ''' they are not a contiguous range.
    ''' </summary>
    Public Const MSG_UNABLECONNECT As Short = 1
    Public Const MSG_COMPLETE As Short = 3
    Public Const MSG_DESTINATION_ERROR As Short = 9
    Public Const MSG_VERSION As Short = 11
    Public Const MSG_ABLECONNECT As Short = 12
    Public Const MSG_REWRITE_START As Short = 13
    Public Const MSG_REWRITE_COMPLETE As Short = 14
    Public Const MSG_ERR_COMPORT_OPEN As Short = 20
    Public Const MSG_ERR_CH_DEST As Short = 21
    Public Const MSG_ERR_CH_READ As Short = 22
    Public Const MSG_ERR_CH_WRITE As Short = 23
    Public Const MSG_ERR_FPGA_READ As Short = 24
    Public Const MSG_ERR_FPGA_ERASE As Short = 25
    Public Const MSG_ERR_FPGA_WRITE As Short = 26
    Public Const MSG_ERR_FPGA_READ_FLASHTYPE As Short = 27
    Public Const MSG_ERR_RM_READ As Short = 28
    Public Const MSG_ERR_RM_ERASE As Short = 29
    Public Const MSG_ERR_RM_WRITE As Short = 30
    Public Const MSG_ERR_RM_READ_FLASHTYPE As Short = 31
    Public Const MSG_ERR_CPU_READ As Short = 32
    Public Const MSG_ERR_CPU_VERIFY As Short = 33
    Public Const MSG_ERR_CPU_WRITE As Short = 34
    Public Const MSG_ERR_CPU_BOOT1 As Short = 35
    Public Const MSG_ERR_CPU_BOOT2 As Short = 36
    Public Const MSG_ERR_CPU_READ_FLASH As Short = 37
    Public Const MSG_ERR_RESOURCE_READ As Short = 38
    Public Const MSG_ERR_CPU_ERASE As Short = 39

    Public Const MSG_ERR_CONNECT As Short = 100
    Public Const MSG_ERR_DESTINATION As Short = 101
    Public Const MSG_ERR_UPDATE As Short = 102
    Public Const MSG_VERSION_DETAIL As Short = 103
    ''' <summary>
    ''' Each completion code equals 109 plus the TARGET_ constant with the same suffix, e.g.
    ''' TARGET_DWT_B01N 9 gives 118, so both lists must grow together to keep that offset.
    ''' </summary>
    Public Const MSG_COMPLETE_DWT_B01 As Short = 110
    Public Const MSG_COMPLETE_DWR_S01D As Short = 111
    Public Const MSG_COMPLETE_DWT_P01 As Short = 112
    Public Const MSG_COMPLETE_DWM_01 As Short = 113
    Public Const MSG_COMPLETE_DWT_B01_E As Short = 114
    Public Const MSG_COMPLETE_DWT_P01_E As Short = 115
    Public Const MSG_COMPLETE_DWR_S02D As Short = 116
    Public Const MSG_COMPLETE_DWM_02 As Short = 117
    Public Const MSG_COMPLETE_DWT_B01N As Short = 118
    Public Const MSG_COMPLETE_DWM_02N As Short = 119
    Public Const MSG_COMPLETE_DWR_S02DN As Short = 120
    Public Const MSG_COMPLETE_DWR_P01DN As Short = 121
    Public Const MSG_COMPLETE_DWM_03N As Short = 122

    '**********************************************************
    ' Target Table                                            *
    '**********************************************************
    ' ----KIND For Connect Destination----
    Public Const CHANNEL_PLAN As Short = 4
    ''' <summary>
    ''' Destination kinds, including CHANNEL_PLAN 4 above, reuse small numbers that also appear
    ''' among the TARGET_ and KIND_ codes (4 is also TARGET_DWM_01, 9 also TARGET_DWT_B01N), so a
    ''' value means something only together with the variable holding it.
    ''' </summary>
    Public Const CHANNEL_PLAN_RX1 As Short = 5
    Public Const CHANNEL_PLAN_RX2 As Short = 6
    Public Const ENTER_BOOT_LOADER As Short = 8

    Public Const ENTER_APPLY As Short = 9

    ''' <summary>
    ''' Target numbers run 1 to 13 without gaps and include the two _E variants, which have VERSION_
    ''' and PATH_ entries but no KIND_ or STR_ entries.
    ''' </summary>
    Public Const TARGET_DWT_B01 As Short = 1
    Public Const TARGET_DWR_S01D As Short = 2
    Public Const TARGET_DWT_P01 As Short = 3
    Public Const TARGET_DWM_01 As Short = 4
    Public Const TARGET_DWT_B01_E As Short = 5
    Public Const TARGET_DWT_P01_E As Short = 6
    Public Const TARGET_DWR_S02D As Short = 7
    Public Const TARGET_DWM_02 As Short = 8
    Public Const TARGET_DWT_B01N As Short = 9
    Public Const TARGET_DWM_02N As Short = 10
    Public Const TARGET_DWR_S02DN As Short = 11
    Public Const TARGET_DWR_P01DN As Short = 12
    Public Const TARGET_DWM_03N As Short = 13

    '**********************************************************
    ' COM Port Open Defines                                   *
    '**********************************************************
    Public Const MAX_PORT_OPEN As Short = 10

    '**********************************************************
    ' SEND MAX TEY                                            *
    '**********************************************************

    Public Const MAX_SEND_RETRY As Short = 10

    '**********************************************************
    ' Public DEVICE Description                                     *
    '**********************************************************
    ' ----KIND----
    Public Const KIND_DWT_B01 As Short = 1
    ''' <summary>
    ''' Each KIND_ value equals the TARGET_ value with the same suffix; 5 and 6 are skipped because
    ''' the _E targets have no kind of their own.
    ''' </summary>
    Public Const KIND_DWR_S01D As Short = 2
    Public Const KIND_DWT_P01 As Short = 3
    Public Const KIND_DWM_01 As Short = 4

    Public Const KIND_DWR_S02D As Short = 7
    Public Const KIND_DWM_02 As Short = 8
    Public Const KIND_DWT_B01N As Short = 9
    Public Const KIND_DWM_02N As Short = 10
    Public Const KIND_DWR_S02DN As Short = 11
    Public Const KIND_DWR_P01DN As Short = 12
    Public Const KIND_DWM_03N As Short = 13


    ' ----PRODUCTION NAME----
    Public Const STR_DWT_B01 As String = "DWT-B01"
    Public Const STR_DWR_S01D As String = "DWR-S01D"
    Public Const STR_DWT_P01 As String = "DWT-P01"
    Public Const STR_DWM_01 As String = "DWM-01"

    Public Const STR_DWR_S02D As String = "DWR-S02D"
    Public Const STR_DWM_02 As String = "DWM-02"
    Public Const STR_DWT_B01N As String = "DWT-B01N"
    Public Const STR_DWM_02N As String = "DWM-02N"
    Public Const STR_DWR_S02DN As String = "DWR-S02DN"
    Public Const STR_DWR_P01DN As String = "DWR-P01DN"
    Public Const STR_DWM_03N As String = "DWM-03N"

    ' ----STR_VERSION----
    Public Const VERSION_DWT_B01 As String = "1.20"
    ''' <summary>
    ''' Version text for all 13 targets, each written with two digits after the point.
    ''' </summary>
    Public Const VERSION_DWR_S01D As String = "1.12"
    Public Const VERSION_DWT_P01 As String = "1.20"
    Public Const VERSION_DWM_01 As String = "1.10"
    Public Const VERSION_DWT_B01_E As String = "2.10"
    Public Const VERSION_DWT_P01_E As String = "2.10"
    Public Const VERSION_DWR_S02D As String = "1.02"
    Public Const VERSION_DWM_02 As String = "1.01"
    Public Const VERSION_DWT_B01N As String = "1.03"
    Public Const VERSION_DWM_02N As String = "1.04"
    Public Const VERSION_DWR_S02DN As String = "1.18"
    Public Const VERSION_DWR_P01DN As String = "1.00"
    Public Const VERSION_DWM_03N As String = "1.00"

    ' ----STR_DEVICE_INFO----
    Public Const PATH_REG As String = "SYSTEM\CurrentControlSet\Enum\USB"
    ''' <summary>
    ''' Each piece starts and ends with a backslash so it can follow PATH_REG directly, giving
    ''' SYSTEM\CurrentControlSet\Enum\USB\&lt;id&gt;\; the device instance subkey name and
    ''' PATH_DEVICE_PARAM are then appended after it.
    ''' </summary>
    Public Const PATH_DWT_B01 As String = "\Vid_054c&Pid_0363\"
    Public Const PATH_DWR_S01D As String = "\Vid_054c&Pid_0364\"
    Public Const PATH_DWT_P01 As String = "\Vid_054c&Pid_03d2\"
    Public Const PATH_DWM_01 As String = "\Vid_054c&Pid_03f5\"
    Public Const PATH_DWT_B01_E As String = "\Vid_054c&Pid_04c5\"
    Public Const PATH_DWT_P01_E As String = "\Vid_054c&Pid_04ec\"
    Public Const PATH_DWR_S02D As String = "\Vid_054c&Pid_06a6\"
    Public Const PATH_DWM_02 As String = "\Vid_054c&Pid_06af\"
    Public Const PATH_DWT_B01N As String = "\Vid_054c&Pid_097f\"
    Public Const PATH_DWM_02N As String = "\Vid_054c&Pid_0980\"
    Public Const PATH_DWR_S02DN As String = "\Vid_054c&Pid_0a98\"
    Public Const PATH_DWR_P01DN As String = "\Vid_054c&Pid_0a99\"
    Public Const PATH_DWM_03N As String = "\Vid_054c&Pid_0a9a\"


    Public Const PATH_DEVICE_PARAM As String = "\Device Parameters"
    ''' <summary>
    ''' In the standard Windows layout DeviceDesc sits on the instance key and PortName on its
    ''' Device Parameters subkey.
    ''' </summary>
    Public Const STR_DEVICE_DESC As String = "DeviceDesc"
    Public Const STR_PORTNAME As String = "PortName"

    Public Const STR_DEVICE_DESCRIPTOR_TX As String = "Sony Digital Wireless Transmitter"
    Public Const STR_DEVICE_DESCRIPTOR_RX As String = "Sony Digital Wireless Receiver"
    Public Const STR_DEVICE_DESCRIPTOR_MIC As String = "Sony Digital Wireless Microphone"

    ''' <summary>
    ''' Starts empty, so code reading it before a port is stored gets an empty string.
    ''' </summary>
    Public strSelectComPort As String = ""

    '**********************************************************
    ' Main Frame                                              *
    '**********************************************************

    '**********************************************************
    ' CHANNEL Plan Context
    '**********************************************************
    Public Const TYPE_CH_PLAN_CE2127 As Short = 26
    ''' <summary>
    ''' Together with TYPE_CH_PLAN_CE2127 (26) above, the type codes span 10 to 24 plus 26; 25 is
    ''' unused, so a 10-to-24 range test would miss CE2127.
    ''' </summary>
    Public Const TYPE_CH_PLAN_CE3338 As Short = 10
    Public Const TYPE_CH_PLAN_CE4248 As Short = 11
    Public Const TYPE_CH_PLAN_CE5157 As Short = 12
    Public Const TYPE_CH_PLAN_CE6267 As Short = 13
    Public Const TYPE_CH_PLAN_U1424 As Short = 14
    Public Const TYPE_CH_PLAN_U3040 As Short = 15
    Public Const TYPE_CH_PLAN_U4250 As Short = 16
    Public Const TYPE_CH_PLAN_JB As Short = 17
    Public Const TYPE_CH_PLAN_J1234B As Short = 18
    Public Const TYPE_CH_PLAN_J34B As Short = 19
    Public Const TYPE_CH_PLAN_CN2935 As Short = 20
    Public Const TYPE_CH_PLAN_JWL As Short = 21
    Public Const TYPE_CH_PLAN_JWM As Short = 22
    Public Const TYPE_CH_PLAN_JWH As Short = 23
    Public Const TYPE_CH_PLAN_J1_2G As Short = 24

    '******************************************
    '         Flash Type
    '******************************************
    Public Const TYPE_MAIN_CPU As Integer = 0
    Public Const TYPE_RM_CPU As Integer = 1

    ''' <summary>
    ''' Labels match the TYPE_CH_PLAN_ suffixes, except the J-band plans, whose labels drop the J
    ''' (WL, WM, WH), and 1.2G, which uses a point.
    ''' </summary>
    Public Const STR_CE2127 As String = "CE2127"
    Public Const STR_CE3338 As String = "CE3338"
    Public Const STR_CE4248 As String = "CE4248"
    Public Const STR_CE5157 As String = "CE5157"
    Public Const STR_CE6267 As String = "CE6267"
    Public Const STR_U3040 As String = "U3040"
    Public Const STR_U4250 As String = "U4250"
    Public Const STR_U1424 As String = "U1424"
    Public Const STR_JB As String = "JB"
    Public Const STR_J1234B As String = "J1234B"
    Public Const STR_J34B As String = "J34B"
    Public Const STR_WL As String = "WL"
    Public Const STR_WM As String = "WM"
    Public Const STR_WH As String = "WH"
    Public Const STR_1_2G As String = "1.2G"

    Public Const STR_CN2935 As String = "CN2935"

    ''' <summary>
    ''' The trailing comments give hex; CE62 and CE67 lack them and are 0x21 and 0x23, so unlike the
    ''' other groups those two are not consecutive.
    ''' </summary>
    Public Const CH_PLAN_CE21 As Short = 49 '0x31
    Public Const CH_PLAN_CE24 As Short = 50 '0x32
    Public Const CH_PLAN_CE27 As Short = 51 '0x33

    Public Const CH_PLAN_CE33 As Short = 41 '0x29
    Public Const CH_PLAN_CE36 As Short = 42 '0x2a
    Public Const CH_PLAN_CE38 As Short = 43 '0x2b
    Public Const CH_PLAN_CE42 As Short = 37 '0x25
    Public Const CH_PLAN_CE45 As Short = 38 '0x26
    Public Const CH_PLAN_CE48 As Short = 39 '0x27
    Public Const CH_PLAN_CE51 As Short = 45 '0x2d
    Public Const CH_PLAN_CE54 As Short = 46 '0x2e
    Public Const CH_PLAN_CE57 As Short = 47 '0x2f
    Public Const CH_PLAN_CE62 As Short = 33
    Public Const CH_PLAN_CE67 As Short = 35

    Public Const CH_PLAN_U1416 As Short = 25 '0x19
    Public Const CH_PLAN_U1820 As Short = 26 '0x1a
    Public Const CH_PLAN_U2224 As Short = 27 '0x1b
    Public Const CH_PLAN_U3032 As Short = 17 '0x11
    Public Const CH_PLAN_U3436 As Short = 18 '0x12
    Public Const CH_PLAN_U3840 As Short = 19 '0x13
    Public Const CH_PLAN_U4244 As Short = 20 '0x14
    Public Const CH_PLAN_U4648 As Short = 21 '0x15
    Public Const CH_PLAN_U5052 As Short = 22 '0x16

    ''' <summary>
    ''' J1 to J4 are 0x41, 0x42, 0x44 and 0x48, so each differs from 0x40 by a different single bit
    ''' rather than counting up by one.
    ''' </summary>
    Public Const CH_PLAN_J1 As Short = 65
    Public Const CH_PLAN_J2 As Short = 66
    Public Const CH_PLAN_J3 As Short = 68
    Public Const CH_PLAN_J4 As Short = 72

    Public Const CH_PLAN_JB As Short = 3


    ''' <summary>
    ''' 129 to 131 (0x81 to 0x83) exceed 127, so they fit a Short or unsigned byte but not a signed
    ''' byte.
    ''' </summary>
    Public Const CH_PLAN_CN29 As Short = 129
    Public Const CH_PLAN_CN32 As Short = 130
    Public Const CH_PLAN_CN35 As Short = 131

    ''' <summary>
    ''' WL, WM and WH (101, 105, 110) each sit just after their band's split codes (97 to 99, 102 to
    ''' 104, 106 to 109), keeping each band in one numeric block.
    ''' </summary>
    Public Const CH_PLAN_WL As Short = 101  'DWM-02
    Public Const CH_PLAN_J1316 As Short = 97    'DWM-02N
    Public Const CH_PLAN_J1720 As Short = 98    'DWM-02N
    Public Const CH_PLAN_J2124 As Short = 99    'DWM-02N

    Public Const CH_PLAN_WM As Short = 105  'DWM-02
    Public Const CH_PLAN_J2932 As Short = 102   'DWM-02N
    Public Const CH_PLAN_J3336 As Short = 103   'DWM-02N
    Public Const CH_PLAN_J3740 As Short = 104   'DWM-02N

    Public Const CH_PLAN_WH As Short = 110  'DWM-02
    Public Const CH_PLAN_J4144 As Short = 106   'DWM-02N
    Public Const CH_PLAN_J4548 As Short = 107   'DWM-02N
    Public Const CH_PLAN_J4952 As Short = 108   'DWM-02N
    Public Const CH_PLAN_J53 As Short = 109 'DWM-02N

    ''' <summary>
    ''' 1.2G is 114, one past its low, middle and high split codes 111 to 113.
    ''' </summary>
    Public Const CH_PLAN_1_2G As Short = 114
    Public Const CH_PLAN_1_2L As Short = 111
    Public Const CH_PLAN_1_2M As Short = 112
    Public Const CH_PLAN_1_2H As Short = 113

    ''' <summary>
    ''' One flash page: a start address plus 256 Short entries (indices 0 to &amp;HFF), matching
    ''' MAIN_CPU_PAGE_SIZE of &amp;H100.
    ''' </summary>
    Public Structure stData

        Dim PageStartAddress As Integer
        ''' <summary>
        ''' VBFixedArray only sets the size used by VB file I/O; the field stays Nothing until
        ''' Initialize runs ReDim, so indexing it earlier throws a NullReferenceException.
        ''' </summary>
        <VBFixedArray(255)> Dim data() As Short
        Public Sub Initialize()
            ReDim data(&HFF)
        End Sub
    End Structure
    ''' <summary>
    ''' Declared without a size, so each stays Nothing until ReDim, and every element then needs
    ''' Initialize before its data is written.
    ''' </summary>
    Public FlashRom() As stData
    Public ReadFlashRom() As stData
    'stEepromData
    Public Structure stEepromData '1Page=32Byte
        Dim PageStartAddress As Integer
        <VBFixedArray(31)> Dim data() As Short
        Public Sub Initialize()
            ReDim data(31)
        End Sub
    End Structure
    Public Eeprom() As stEepromData

    'STYLE
    Public Const STYLE_BLOCKS As Integer = 1
    Public Const STYLE_CONTINUOUS As Integer = 2
    Public Const STYLE_MARQUEE As Integer = 3

    '******************************************************************************
    '                     DESTINATION SELECT
    '******************************************************************************
    'Destination
    Public strSelectDestination As String = "Nothing"

    'EEPROM ChPlan
    Public Const EEP_CH_PLAN_ADR As Integer = &H200S
    ''' <summary>
    ''' Separate EEPROM page-read command bytes for the transmitter side (9) and the RX1 side (29).
    ''' </summary>
    Public Const CMD_TX_READ_EEPROM_PAGE As Byte = 9
    Public Const CMD_RX1_READ_EEPROM_PAGE As Byte = 29

    ''' <summary>
    ''' The S suffix makes these Short literals that widen to Integer; &amp;H100 is 256.
    ''' </summary>
    Public Const MAIN_CPU_APL_SIZE_MAX As Integer = 480
    Public Const MAIN_CPU_PAGE_SIZE As Integer = &H100S
    ''' <summary>
    ''' &amp;HFFF is 4095 and &amp;H1FFF is 8191, one below 4096 and 8192; split into 32-entry
    ''' stEepromData pages those counts give 128 and 256 pages.
    ''' </summary>
    Public Const MAX_V1_TX_EEPROM_SIZE As Integer = &HFFFS
    Public Const MAX_V2_TX_EEPROM_SIZE As Integer = &H1FFFS

    '----TxTypeCode FlashType----
    Public Const FLASH_TYPE_UNKNOWN As Short = 0
    ''' <summary>
    ''' With FLASH_TYPE_UNKNOWN (0) above, flash types are 0 to 4, and FlashType below starts at 0.
    ''' </summary>
    Public Const FLASH_XILINX_ As Short = &H1S
    Public Const FLASH_ALTERA_EPCS As Short = &H2S
    Public Const FLASH_ALTERA_EPCQ As Short = &H3S
    Public Const FLASH_ALTERA_WINBOND As Short = &H4S

    ''' <summary>
    ''' &amp;HEF8F is 61327, above the Short limit of 32767, hence UShort; its high byte &amp;HEF
    ''' equals FLASH_M_ID_WINBOND.
    ''' </summary>
    Public Const NVR_EPCQ_X1 As UShort = &HEF8FUS
    ''' <summary>
    ''' FLASH_MEM_TYPE_EPCQ and FLASH_MEM_TYPE_WINBOND are both &amp;HBA, so only the manufacturer
    ''' ID byte (&amp;H20 versus &amp;HEF) tells them apart; FLASH_MEM_TYPE_EPCS also equals
    ''' FLASH_M_ID_ALTERA, so each byte must be read from its own position.
    ''' </summary>
    Public Const FLASH_M_ID_ALTERA As Byte = &H20
    Public Const FLASH_MEM_TYPE_EPCS As Byte = &H20
    Public Const FLASH_MEM_TYPE_EPCQ As Byte = &HBA
    Public Const FLASH_M_ID_WINBOND As Byte = &HEF
    Public Const FLASH_MEM_TYPE_WINBOND As Byte = &HBA


    Public FlashType As Short
    Public NVR_Value As UShort

    ''' <summary>
    ''' Reply results: 0 for acknowledge, 1 for failure.
    ''' </summary>
    Public Const RCV_ACK As Short = &H0S
    Public Const RCV_FAIL As Short = &H1S

    '******************************************************************************
    '                     COM PORT STATUS Define
    '******************************************************************************

    Public ComStatus As Short

    ''' <summary>
    ''' States 0 to 5 for ComStatus above; ComStatus starts at 0, which is Sts_Send.
    ''' </summary>
    Public Const Sts_Send As Short = 0
    Public Const Sts_Wait As Short = 1
    Public Const Sts_RcvCR As Short = 2
    Public Const Sts_ACK As Short = 3
    Public Const Sts_NAK As Short = 4
    Public Const Sts_TimeOut As Short = 5

    Public ByteCount As Integer
    ''' <summary>
    ''' RxBuffer(300) declares indices 0 to 300, i.e. 301 bytes; ByteCount and RxReceivedIndex are
    ''' separate shared integers, both 0 at start.
    ''' </summary>
    Public RxBuffer(300) As Byte 'Rx Buffer

    Public RxReceivedIndex As Integer

    ''' <summary>
    ''' All three start at 0, which matches no TARGET_ constant since those begin at 1.
    ''' </summary>
    Public Target As Short
    Public TargetType As Short
    Public TmpTarget As Short

    '******************************************************************************
    '                     Built-in image readers (modFile)
    '******************************************************************************
    Public Enum PROCESSOR
        ''' <summary>
        ''' Members take implicit values 0 to 4 in declaration order, so reordering them changes any
        ''' stored number.
        ''' </summary>
        STM32
        ML674001
        S1C63177
        FR81
        S1C63658
    End Enum

    Public Enum RSRCTYPE
        ''' <summary>
        ''' Implicit values 0 to 10 in declaration order; inserting a member shifts every later
        ''' value.
        ''' </summary>
        DWR_S02DN_Channel_Plan_CE21_27
        CYVIZO_Channel_Plan_Eu_CE33_38_V1
        CYVIZO_Channel_Plan_Eu_CE42_48_V1
        CYVIZO_Channel_Plan_US_Taiwan_UL14_25_V1
        CYVIZO_Channel_Plan_US_Taiwan_UL30_41_V1
        CYVIZO_Channel_Plan_US_US_Canada_UL42_51_V1
        CYVIZO_Channel_Plan_Japan_V2
        DWR_S02DN_Channel_Plan_WH
        DWR_S02DN_Channel_Plan_1_2G
        DWR_S02DN_CPU
        DWR_S01D_RM
    End Enum

End Module
