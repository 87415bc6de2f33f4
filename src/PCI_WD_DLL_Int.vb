Option Explicit On

''' <summary>
''' Module members are shared by the whole program. Each Declare binds on its first call, so a
''' missing WDog_Univrsl.dll raises DllNotFoundException at that call and not at startup.
''' </summary>
Module PCI_WD_DLL_Int

    ''' <summary>
    ''' The handle is written into the variable passed by reference. Keep it for every later call
    ''' and for WD_Close.
    ''' </summary>
    Public Declare Function WD_Open Lib "WDog_Univrsl.dll" _
   (ByRef pwdHandle As Integer) As Integer


    Public Declare Function WD_ForceCom Lib "WDog_Univrsl.dll" _
   (ByVal iCom As Integer) As Integer


    Public Declare Function WD_OpenEx Lib "WDog_Univrsl.dll" _
       (ByRef pwdHandle As Integer, ByVal iType As Integer) As Integer

    Public Declare Function WD_Close Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer) As Integer


    Public Declare Function WD_GetDllVersion Lib "WDog_Univrsl.dll" _
   (ByRef pDllVersion As Integer) As Integer


    ''' <summary>
    ''' A Byte array reaches the DLL as a pointer to its first element, with no length. Both arrays
    ''' must be allocated before the call; INFO_ERR_BUFF_MAXSIZE gives 256 bytes.
    ''' </summary>
    Public Declare Function WD_GetErrorInfoMsg Lib "WDog_Univrsl.dll" _
   (ByVal ErrorMsg As Byte(), ByVal InfoMsg As Byte()) As Integer


    Public Declare Function WD_GetWDogType Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef iType As Integer) As Integer

    Public Declare Function WD_GetComPortNum Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef iCpn As Integer) As Integer

    ''' <summary>
    ''' pStat, pDipSw and pDiag come back as bit sets, to be decoded with the WD_STAT_, WD_DSW_ and
    ''' WD_DIAG_ constants below.
    ''' </summary>
    Public Declare Function WD_GetDeviceInfo Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef pStat As Integer, _
          ByRef pDipSw As Integer, ByRef pVer As Integer, _
          ByRef pTick As Integer, ByRef pDiag As Integer) As Integer

    Public Declare Function WD_GetTempTickle Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef pTempw As Integer, _
              ByRef pTempf As Integer, ByRef pTick As Integer) As Integer

    ''' <summary>
    ''' iSetFlag takes WD_POD_SETPOD (1) and WD_POD_SETNVPOD (2), combined with Or, so 3 sets both.
    ''' pResFlag is tested against WD_POD_SET_IGNORE.
    ''' </summary>
    Public Declare Function WD_SetPowerOnDlyTimes Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iPod As Integer, _
        ByVal iNvPod As Integer, ByVal iSetFlag As Integer, _
        ByRef pResFlag As Integer) As Integer

    Public Declare Function WD_GetPowerOnDlyTimes Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef pPod As Integer, _
              ByRef pNvPod As Integer) As Integer


    ''' <summary>
    ''' iFlag takes WD_SET_TIMEOUT (1) and WD_SETNV_TIMEOUT (2); Or them to 3 to write both times in
    ''' one call.
    ''' </summary>
    Public Declare Function WD_SetWdogTimes Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iWdTime As Integer, _
          ByVal iNvWdTime As Integer, _
          ByVal iFlag As Integer) As Integer

    Public Declare Function WD_GetWdogTimes Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef pWdTime As Integer, _
          ByRef pNvWdTime As Integer, _
          ByRef pHoldRegTime As Integer, _
          ByRef pDipSwTime As Integer) As Integer


    ''' <summary>
    ''' WD_CLEAR_RST_CNT is the mask flag for iFlag here.
    ''' </summary>
    Public Declare Function WD_GetResetCount Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iFlag As Integer, _
          ByRef pRstCnt As Integer) As Integer

    Public Declare Function WD_GetSetNvTempOffset Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iFlag As Integer, _
         ByVal iNvOffset As Integer, _
          ByRef pCurOffset As Integer) As Integer

    ''' <summary>
    ''' Every argument is passed by reference, so the call may overwrite pFlag. Rebuild the flag
    ''' value before passing it again.
    ''' </summary>
    Public Declare Function WD_GetSetNvLowTempOption Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef pFlag As Integer, _
         ByRef pLowTempTrip1 As Integer, _
          ByRef pLowTempTrip2 As Integer, _
          ByRef pLowTempHyster As Integer) As Integer

    Public Declare Function WD_EnableDisable Lib "WDog_Univrsl.dll" _
           (ByVal wdHandle As Integer, ByVal iFlagSet As Integer) As Integer


    Public Declare Function WD_GetSetNvRelayPulse Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iFlag As Integer, _
         ByVal iNvRelayPulse As Integer, _
          ByRef pCurRelayPulse As Integer) As Integer


    Public Declare Function WD_SetBuzzer Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iBuzzTime As Integer, _
          ByVal iNvBuzzTime As Integer, _
          ByVal iFlags As Integer) As Integer

    Public Declare Function WD_GetBuzzer Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, _
          ByRef pFlag As Integer, ByRef pBuzzTime As Integer) As Integer


    ''' <summary>
    ''' Both user code arrays go to the DLL as bare pointers and must be allocated before the call.
    ''' </summary>
    Public Declare Function WD_GetSetNvUserCode Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iFlag As Integer, _
         ByVal pNvUserCode As Byte(), _
          ByVal pCurNvUserCode As Byte()) As Integer


    Public Declare Function WD_EnableDisablePcReset Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iFlag As Integer, _
         ByVal iResetTime As Integer, _
          ByRef pGetTime As Integer) As Integer

    Public Declare Function WD_GetSetAuxRelay Lib "WDog_Univrsl.dll" _
           (ByVal wdHandle As Integer, ByVal iRelaySet As Integer,
            ByRef pRelayGet As Integer) As Integer

    Public Declare Function WD_GetSetRstToAuxRelay Lib "WDog_Univrsl.dll" _
           (ByVal wdHandle As Integer, ByVal iRelaySet As Integer,
            ByRef pRelayGet As Integer) As Integer


    Public Declare Function WD_GetDigitalIn Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef pExtCount As Integer, _
          ByRef pDi As Integer, ByVal iFlag As Integer) As Integer

    Public Declare Function WD_GetAnalogIn Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByRef pAi As Integer) As Integer

    Public Declare Function WD_GetSetPciDigitalInOut Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iDigOut As Integer, _
         ByRef pDigIn As Integer, ByVal iFlag As Integer) As Integer


    Public Declare Function WD_GetSetPciRelays Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iRelaySet As Integer, _
          ByRef pRelayGet As Integer) As Integer

    Public Declare Function WD_GetSetPowerModule Lib "WDog_Univrsl.dll" _
   (ByVal wdHandle As Integer, ByVal iFlagSet As Integer, _
         ByRef iFlagGet As Integer) As Integer

    ''' <summary>
    ''' This Lib name differs from the others only in case. Windows file lookup ignores case, so it
    ''' is the same DLL. The three address arrays must be allocated before the call.
    ''' </summary>
    Public Declare Function WD_SetIpAddresses Lib "WDog_Univrsl.DLL" _
           (ByVal wdHandle As Integer, ByVal iFlag As Integer,
            ByVal pIpAddress As Byte(), ByVal pSubMskAddress As Byte(), ByVal pGwAddress As Byte(), ByRef pUnUsed As Integer) As Integer

    Public Declare Function WD_GetIpAddresses Lib "WDog_Univrsl.DLL" _
           (ByVal wdHandle As Integer, ByVal iFlag As Integer,
            ByVal pIpAddress As Byte(), ByVal pSubMskAddress As Byte(), ByVal pGwAddress As Byte(), ByRef pUnUsed As Integer) As Integer

    Public Declare Function WD_GetSetNvUdpPortNum Lib "WDog_Univrsl.DLL" _
           (ByVal wdHandle As Integer, ByVal iFlag As Integer,
            ByVal iPort As Integer, ByRef pCurPort As Integer) As Integer

    ''' <summary>
    ''' The MAC address array is passed as a bare pointer and must be allocated before the call.
    ''' </summary>
    Public Declare Function WD_GetMacAddress Lib "WDog_Univrsl.DLL" _
           (ByVal wdHandle As Integer, ByVal pMacAddress As Byte()) As Integer

    Public Declare Function WD_ResetRebootEthernet Lib "WDog_Univrsl.DLL" _
           (ByVal wdHandle As Integer, ByVal iFlag As Integer) As Integer

    Public Declare Function WD_GetSetUsbSuspendMode Lib "WDog_Univrsl.DLL" _
           (ByVal wdHandle As Integer, ByVal iFlag As Integer,
            ByVal iSuspTime As Integer, ByRef pCurFlag As Integer, ByRef pCurSuspTime As Integer) As Integer

    ''' <summary>
    ''' Both allow arrays are passed as bare pointers and must be allocated before the call.
    ''' </summary>
    Public Declare Function WD_GetSetEtherAllowed Lib "WDog_Univrsl.DLL" _
           (ByVal wdHandle As Integer, ByVal iFlag As Integer,
            ByVal pNvCmdAllow As Byte(), ByVal pNvCurCmdAllow As Byte()) As Integer

    ''' <summary>
    ''' These are single shared fields. Every caller reads and writes the same status and handle, so
    ''' only one handle can be held here at a time.
    ''' </summary>
    Public wdStatus As Integer
    Public wdHandle As Integer

    ''' <summary>
    ''' Hex literals above &amp;H7FFFFFFF become negative Integers. &amp;H80000000 is -2147483648
    ''' and &amp;HFFFFFFFF (WD_OTHER_ERROR) is -1, so compare these with the enum names, not with
    ''' positive numbers.
    ''' </summary>
    Public Enum WDogFlags
        WD_OK = &H0
        WD_DEVICE_NOT_FOUND = &H1
        WD_DEVICE_NOT_OPENED = &H2
        WD_INVALID_HANDLE = &H3
        WD_FAIL_COMM_INIT = &H4
        WD_IO_ERROR = &H5
        WD_IO_READ_FAILED = &H6
        WD_IO_WRITE_FAILED = &H7
        WD_RX_CHECKSUM_ERROR = &H8
        WD_TX_CHECKSUM_ERROR = &H9
        WD_INVALID_COMMAND = &HA
        WD_OPEN_EX_ERROR = &HB
        WD_OPEN_EX_COMM_ERR = &HC
        WD_COMM_VAL_ERR = &HD
        WD_BD_TYPE_UNKNOWN = &HE
        WD_USB_DISABLE_FAIL = &H100
        WD_USB_ENABLE_FAIL = &H101
        WD_USB_FIND_COMM_ERROR = &H102
        WD_PCI_DISABLE_FAIL = &H140
        WD_PCI_ENABLE_FAIL = &H141
        WD_PCI_FIND_COMM_ERROR = &H142
        WD_EUSB_DISABLE_FAIL = &H180
        WD_EUSB_ENABLE_FAIL = &H181
        WD_EUSB_FIND_COMM_ERROR = &H182
        WD_FTD2XX_DLL_NOT_FOUND = &H183
        WD_FTD2XX_DLL_VER_ERR = &H184
        WD_INVALID_INFO_STRUCTURE = &H185
        WD_INVALID_IP_ADDRESS = &H186
        WD_SERIAL_NO_COMM_PORT = &H200
        WD_SERIAL_NO_DEVICE = &H201
        WD_SERIAL_FIND_COMM_ERROR = &H202
        ''' <summary>
        ''' This value is the sign bit alone. It does not match the &amp;HFF000000 firmware mask
        ''' below.
        ''' </summary>
        WD_SERIAL_DATA_CONVERTED = &H80000000
        ''' <summary>
        ''' Firmware errors share the top byte &amp;HFF; for example &amp;HFF000002 And
        ''' &amp;HFF000000 = &amp;HFF000000. WD_OTHER_ERROR (-1) also passes this mask test, so
        ''' check for it first.
        ''' </summary>
        WD_WDOG_FIRMWARE_ERR_FLAG = &HFF000000
        WD_USB_FIRMWARE_ERROR = &HFF000001
        WD_PCI_FIRMWARE_ERROR = &HFF000002
        WD_EUSB_FIRMWARE_ERROR = &HFF000003
        WD_SERIAL_FIRMWARE_ERROR = &HFF000004
        WD_OTHER_ERROR = &HFFFFFFFF
    End Enum

    Public Enum WDogTypes
        WD_TYPE_NONE_FOUND = &H0
        WD_TYPE_USB_V1 = &H1            ' *  USB type original
        WD_TYPE_PCI = &H2               ' *  ISA or PCI type (older design)
        WD_TYPE_PCI_TYP2 = &H3          ' *  ISA or PCI Type (newer design)
        WD_TYPE_PCI_EXP = &H4           ' *  PCI Express board
        WD_TYPE_ETH_USB = &H5           ' *  Combo Ethernet and USB board
        WD_TYPE_INT_SER = &H6           ' *  Internal serial port
        WD_TYPE_EXT_SER = &H7           ' *  External serial port
    End Enum

    ' ************************** Device Info status bit setting WD_GetDeviceInfo
    Public Const WD_STAT_PCI_ENTP = &H200000   ' Hardware physical jumper is in
    Public Const WD_STAT_PCI_WDIS = &H100000   ' device is disabled by hardware
    Public Const WD_STAT_PCI_TTRP = &H40000    ' watchdog in processing tickle
    Public Const WD_STAT_PCI_WTRP = &H10000    ' Power On Delay error condition

    ''' <summary>
    ''' The remaining status bits sit in the low byte, apart from the &amp;H10000 to &amp;H200000
    ''' PCI bits above, so both groups can be tested on the same pStat.
    ''' </summary>
    Public Const WD_STAT_ETH_IP_SET = &H40     ' Ethernet IP address in NV mem
    Public Const WD_STAT_ETH_ENABLED = &H20    ' Ethernet is enabled by S/W
    Public Const WD_STAT_CMD_DISABLED = &H8    ' Command disabled (software)
    Public Const WD_STAT_POD_DSW_DELAY = &H4   ' DipSwitch setting delay POD
    Public Const WD_STAT_POD_ACTIVE = &H2      ' Power On Delay is active
    Public Const WD_STAT_ACTIVE_ARMED = &H1    ' Timing circuit is active

    ' ********************** Device Info DiagCode bit setting WD_GetDeviceInfo
    Public Const WD_DIAG_ARP_ERROR = &H40           ' Ethernet ARP error
    Public Const WD_DIAG_NV_WRITE_FAIL = &H20       ' NV memory write failed
    Public Const WD_DIAG_MAC_INVALID = &H10         ' Invalid MAC address
    Public Const WD_DIAG_NV_CORRUPTED = &H8         ' NV memory error
    Public Const WD_DIAG_ETHER_OK = &H4             ' Ethernet status
    Public Const WD_DIAG_NVMEM_OK = &H2             ' NV Memory test OK
    Public Const WD_DIAG_TEMP_OK = &H1              ' Temperature pass

    ' ********************** Device Info dip switch bit setting WD_GetDeviceInfo
    Public Const WD_DSW_OVERTEMP_RESET = &H10
    ''' <summary>
    ''' Many dip switch names share a value: &amp;H80, &amp;H40, &amp;H20, &amp;H10 and &amp;H8 each
    ''' appear more than once. A set bit alone cannot tell which name applies.
    ''' </summary>
    Public Const WD_DSW_POWER_ON_DELAY = &H8
    Public Const WD_DSW_WDOG_TIME4 = &H4
    Public Const WD_DSW_WDOG_TIME2 = &H2
    Public Const WD_DSW_WDOG_TIME1 = &H1
    Public Const WD_DSW_BUZZER_DISABLE = &H20
    Public Const WD_DSW_ETH_OPTION1 = &H80
    Public Const WD_DSW_ETH_OPTION2 = &H40
    Public Const WD_DSW_PASSIVE_MODE = &H80
    Public Const WD_DSW_ACTIVE_MODE = &H40
    Public Const WD_DSW_RLY1_TEMP_MODE = &H80
    Public Const WD_DSW_RLY1_MODE = &H40
    Public Const WD_DSW_RLY2_MODE = &H20
    Public Const WD_DSW_IES_MONITOR = &H80
    Public Const WD_DSW_IES_COMMAND = &H40
    Public Const WD_DSW_IES_RINGMON = &H20
    Public Const WD_DSW_IES_POD = &H10
    Public Const WD_DSW_IS_OVERTEMP_RST = &H8
    Public Const WD_DSW_EXS_NOTUSED = &H8

    ' *************************** Constants *************************************
    Public Const INFO_ERR_BUFF_MAXSIZE = &H100      ' Max size of buffer

    ' ********************************** Constants for setting power on times
    '  Set Power on delay mask flags WD_SetPowerOnDlyTimes
    Public Const WD_POD_SETNVPOD = &H2
    Public Const WD_POD_SETPOD = &H1

    '  Get response flags WD_SetPowerOnDlyTimes
    Public Const WD_POD_SET_IGNORE = &H1

    ' ********************************** Constants for setting watchdog time
    '  Set Time out mask flag for NV and POD
    Public Const WD_SETNV_TIMEOUT = &H2
    Public Const WD_SET_TIMEOUT = &H1

    '  Clear reset count mask flag
    Public Const WD_CLEAR_RST_CNT = &H1

    '  Set temperature offset mask flag
    Public Const WD_TEMP_OFF_WREN = &H1

    '  Low temperature option mask flags for setting new values
    '  and enable NV set temp options
    Public Const WD_LOWTEMP_ERR2 = &H20000
    ''' <summary>
    ''' The error bits sit above bit 15, apart from the option bits. Example: WD_LOWTEMP_WREN Or
    ''' WD_LOWTEMP1_BUZEN = &amp;H8001.
    ''' </summary>
    Public Const WD_LOWTEMP_ERR1 = &H10000
    Public Const WD_LOWTEMP_WREN = &H8000
    Public Const WD_LOWTEMP_OPTCLR = &H80
    Public Const WD_LOWTEMP_ACTIVE = &H10
    Public Const WD_LOWTEMP2_RSTEN = &H8
    Public Const WD_LOWTEMP2_BUZEN = &H4
    Public Const WD_LOWTEMP1_AUXEN = &H2
    Public Const WD_LOWTEMP1_BUZEN = &H1

    '  Set Watchdog Enable / disable option using get SetEnDis
    Public Const WD_WDOG_ENABLE = &H2      ' Use this for watch-dog enable
    ''' <summary>
    ''' Enable is 2 and disable is 1. A VB Boolean converted to Integer gives -1 or 0, which matches
    ''' neither.
    ''' </summary>
    Public Const WD_WDOG_DISABLE = &H1

    '  Set and get relay pulse width (mask flag for set and NV write)
    Public Const WD_RLY_PLS_WREN = &H1

    ' *********************** Constant masks for the get set buzzer function
    Public Const WD_BUZZ_GET_NOT_NV = &H10000
    ''' <summary>
    ''' The control enable bits (&amp;H1000 to &amp;H10000) lie above WD_BUZZ_NV_WREN and
    ''' WD_BUZZ_ON_EN in the low bits, so both groups can be combined with Or in one flag value.
    ''' </summary>
    Public Const WD_BUZZ_NV_CNTL_EN = &H8000
    Public Const WD_BUZZ_CNTL_EN = &H4000
    Public Const WD_BUZZ_NV_DISABLE = &H2000
    Public Const WD_BUZZ_DISABLE = &H1000
    Public Const WD_BUZZ_NV_WREN = &H2
    Public Const WD_BUZZ_ON_EN = &H1

    ' ********************************* Constants for GetSetNvUserCode
    ' Write enble to set the user code
    Public Const WD_USE_CODE_WREN = &H1

    ' ********************************* Constants for Enable disable PcReset
    ' Set PC reset disable time flag
    Public Const WD_PC_RESET_NO_PEND = &H80000
    ''' <summary>
    ''' The &amp;H10000 to &amp;H80000 flags are separate bits from WD_PC_RESET_EN (1) and
    ''' WD_PC_RESET_DIS (2).
    ''' </summary>
    Public Const WD_PC_RESET_NO_TR = &H40000
    Public Const WD_PC_RESET_NO_DIS = &H20000
    Public Const WD_PC_RESET_REJECT = &H10000
    Public Const WD_PC_RESET_DIS = &H2
    Public Const WD_PC_RESET_EN = &H1

    ' *********************************** Constants for GetSetAuxRelay
    Public Const WD_AUX_RLY_INVRT_EN = &H800
    ''' <summary>
    ''' The _EN bits occupy bits 8 to 11, apart from the low-byte state bits, so they can be
    ''' combined with Or in one iRelaySet. Example: WD_AUX_RLY_EN Or WD_AUX_RLY_ON = &amp;H101.
    ''' </summary>
    Public Const WD_AUX_RLY_HTEMP_EN = &H400
    Public Const WD_AUX_RLY_RST_EN = &H200
    Public Const WD_AUX_RLY_EN = &H100

    Public Const WD_AUX_RLY_INVRT = &H80
    Public Const WD_AUX_RLY_HTEMP_ON = &H40
    Public Const WD_AUX_RLY_LATCH = &H4
    Public Const WD_AUX_RLY_PULSE = &H2
    Public Const WD_AUX_RLY_ON = &H1

    ' ********************************** Constants for GetSetRstToAuxRelay
    Public Const WD_RSTAUX_CLEAR_OPTION = &H2000
    ''' <summary>
    ''' Same layout as the aux relay constants, with the two clear options added at &amp;H1000 and
    ''' &amp;H2000.
    ''' </summary>
    Public Const WD_RSTAUX_CLEAR_NVOPT = &H1000
    Public Const WD_RSTAUX_RLY_INVRT_EN = &H800
    Public Const WD_RSTAUX_RLY_RST_EN = &H200
    Public Const WD_RSTAUX_RLY_ONOFF_EN = &H100

    Public Const WD_RSTAUX_RLY_INVRT = &H80
    Public Const WD_RSTAUX_RLY_ISAUX = &H10
    Public Const WD_RSTAUX_RLY_LATCH = &H4
    Public Const WD_RSTAUX_RLY_PULSE = &H2
    Public Const WD_RSTAUX_RLY_ON = &H1

    ' *********************************** Constants for Reading Digital inputs
    ' Note bits 15 thru 9 are also used with function GetDigitalIn
    Public Const WD_DIG_CLR_EXTCNT = &H100
    Public Const WD_DIG_IN_EDGE_EN = &H80
    Public Const WD_DIG_IN_EDGE = &H40
    Public Const WD_DIG_IN_NVWR_EN = &H20
    Public Const WD_DIG_IN_NVEDGE = &H10
    Public Const WD_DIG_IN_ERROR = &H8000
    ''' <summary>
    ''' WD_DIG_IN_EDGE_ACT repeats &amp;H80 of WD_DIG_IN_EDGE_EN, and WD_DIG_IN_NVEDGE_ACT repeats
    ''' &amp;H40 of WD_DIG_IN_EDGE. A raw bit test cannot tell the pair apart.
    ''' </summary>
    Public Const WD_DIG_IN_EDGE_ACT = &H80
    Public Const WD_DIG_IN_NVEDGE_ACT = &H40


    '  Get set digital inputs options constants
    Public Const WD_DIGITAL_IN_EDGE = &H2           ' set this for edge looking for
    Public Const WD_DIGITAL_IN_HIGH = &H1           ' set this for level looking for

    ' *********Constants for PCI device setting and getting the Digital inputs
    Public Const WD_PCI_DIG_OUT_EN = &H1
    Public Const WD_PCI_INVRT_EN = &H800
    Public Const WD_PCI_HDW2_EN = &H400
    Public Const WD_PCI_RLY2_EN = &H200
    Public Const WD_PCI_RLY1_EN = &H100

    Public Const WD_PCI_NV_INVRT = &H20
    Public Const WD_PCI_INVRT_ON = &H10
    Public Const WD_PCI_HDW_EXCL_ON = &H8
    Public Const WD_PCI_HDW_RLY2_ON = &H4
    Public Const WD_PCI_RLY2_ON = &H2
    ''' <summary>
    ''' WD_PCI_RLY1_ON has the same value, 1, as WD_PCI_DIG_OUT_EN.
    ''' </summary>
    Public Const WD_PCI_RLY1_ON = &H1

    ' ********************* Constants for GetSetPowerModule
    Public Const WD_POWERMODULE_ON = &H1
    Public Const WD_POWERMODULE_OFF = &H2

    ' ************** Constant for enable or allow changing Ethernet allow mem
    Public Const WD_ETH_ALLOW_WREN = &H1

    ' *********** Constant for write ip address to NV memory using SetIpAddress
    Public Const WD_NV_IPADD_WREN = &H2
    ''' <summary>
    ''' WD_IP_ACTIVATE_NOW (1) and WD_NV_IPADD_WREN (2) are separate bits; Or them to 3 for both.
    ''' </summary>
    Public Const WD_IP_ACTIVATE_NOW = &H1

    ' *********** Constant for read ip address to NV memory using SetIpAddress
    Public Const WD_NV_IPADD_RDEN = &H1

    ' ************** Constant for set and use UDP port in NV memory
    Public Const WD_NV_UDP_PORT_WREN = &H1

    ' ***************** Constant for what ip address is selected for get ip stuff
    Public Const WD_OVRR_DHCP_IP = &HC0
    ''' <summary>
    ''' WD_OVRR_DHCP_IP is &amp;H80 Or &amp;H40. Mask with &amp;HC0 and compare for equality,
    ''' because &amp;HC0 And &amp;H80 is nonzero, so a single-bit test for the NV memory address
    ''' also matches DHCP.
    ''' </summary>
    Public Const WD_OVRR_NVMEM_IP = &H80
    Public Const WD_OVRR_FIXED_IP = &H40

    ' ************** Constants for Ethernet reset and reboot
    Public Const WD_REBOOT_ETHERNET = &H2
    Public Const WD_RESET_ETHERNET = &H1

    ' ****************** Constant for USB suspend state
    Public Const WD_SUSPEND_IGNORE = &H4

    ' ****************** Constant for USB ignore on suspend and nv time as flags setting write
    Public Const WN_NV_IGNORE_WREN = &H2
    Public Const WN_NV_SUSP_TIME_WREN = &H1

    ' ******************************************************************************
    ' Constant definitions for bit mask settings
    ' ******************************************************************************
    Public Const E_Allow_WD_GetDeviceInfo As Integer = &H1
    ''' <summary>
    ''' All sixteen masks fit in bits 0 to 15. Example: GetDeviceInfo Or GetTempTickle = &amp;H3,
    ''' and all of them together = &amp;HFFFF.
    ''' </summary>
    Public Const E_Allow_WD_GetTempTickle As Integer = &H2
    Public Const E_Allow_WD_SetPowerOnDlyTimes As Integer = &H4
    Public Const E_Allow_WD_GetPowerOnDlyTimes As Integer = &H8
    Public Const E_Allow_WD_SetWdogTimes As Integer = &H10
    Public Const E_Allow_WD_GetWdogTimes As Integer = &H20
    Public Const E_Allow_WD_GetAnalogDigitalIn As Integer = &H40
    Public Const E_Allow_WD_GetSetAuxRelay As Integer = &H80
    Public Const E_Allow_WD_EnableDisable As Integer = &H100
    Public Const E_Allow_WD_GetResetCount As Integer = &H200
    Public Const E_Allow_WD_GetSetNvTempOffset As Integer = &H400
    Public Const E_Allow_WD_SetBuzzer As Integer = &H800
    Public Const E_Allow_WD_GetBuzzer As Integer = &H1000
    Public Const E_Allow_WD_GetSetNvRelayPulse As Integer = &H2000
    Public Const E_Allow_WD_GetSetNvUsbUserCode As Integer = &H4000
    Public Const E_Allow_WD_EnableDisablePcReset As Integer = &H8000

End Module
