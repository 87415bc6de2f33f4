Module PCI_WD_DLL_PassWord
    ''' <summary>
    ''' The password is written into a caller-allocated byte array. The DLL receives only a pointer,
    ''' so size the array before the call.
    ''' </summary>
    Public Declare Function WDH_GetTicklePassword Lib "WDog_Univrsl.dll" _
     (ByVal PassWord As Byte()) As Integer


    ' *** Debugging functions are used to get information or test of the DLL
    ' *** Note: This is normally not used for anything but testing or development
    ' ************************************************************************************


    Public Declare Function WDH_GetMaxComPortCount Lib "WDog_Univrsl.dll" _
    () As Integer


    Public Declare Function WDH_GetMaxWDogTypeNum Lib "WDog_Univrsl.dll" _
    () As Integer

End Module
