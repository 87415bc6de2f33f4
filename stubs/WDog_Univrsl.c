/* Stand-in for WDog_Univrsl.dll, the driver of the watchdog board, which can't be had here.
 * It plays one board of the type given by the environment variable WDOG_STUB_TYPE (a WDogTypes
 * value, 2 = WD_TYPE_PCI where unset), on the COM port given by WDOG_STUB_COM (any where unset),
 * counts its tickles and prints each call to standard error. Only the functions that WelroNex
 * calls are here; codes are those of PCI_WD_DLL_Int.vb. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define WD_OK 0x0
#define WD_DEVICE_NOT_FOUND 0x1
#define WD_INVALID_HANDLE 0x3
#define WD_SERIAL_NO_COMM_PORT 0x200

#define MAX_WDOG_TYPE_NUM 8   /* WD_TYPE_NONE_FOUND .. WD_TYPE_EXT_SER */
#define MAX_COM_PORT_COUNT 8
#define DEFAULT_PASSWORD "WDogStub"

static int open_handle = 0;   /* 0 while no board is open */
static int next_handle = 0x5700;
static int tickles = 0;

static int board_type(void)
{
    const char *type = getenv("WDOG_STUB_TYPE");
    return type ? atoi(type) : 2;
}

static int open_board(int *pwdHandle, int type)
{
    if (type == 0 || type != board_type()) {
        *pwdHandle = 0;
        return WD_DEVICE_NOT_FOUND;
    }
    open_handle = ++next_handle;
    *pwdHandle = open_handle;
    return WD_OK;
}

int WD_Open(int *pwdHandle)
{
    int status = open_board(pwdHandle, board_type());
    fprintf(stderr, "WDog stub: WD_Open -> handle %d, status %d\n", *pwdHandle, status);
    return status;
}

int WD_OpenEx(int *pwdHandle, int iType)
{
    int status = open_board(pwdHandle, iType);
    fprintf(stderr, "WDog stub: WD_OpenEx(type %d) -> handle %d, status %d\n", iType, *pwdHandle, status);
    return status;
}

int WD_ForceCom(int iCom)
{
    const char *com = getenv("WDOG_STUB_COM");
    int status = (iCom >= 1 && iCom <= MAX_COM_PORT_COUNT && (!com || atoi(com) == iCom)) ? WD_OK : WD_SERIAL_NO_COMM_PORT;
    fprintf(stderr, "WDog stub: WD_ForceCom(COM%d) -> status %d\n", iCom, status);
    return status;
}

int WD_GetTempTickle(int wdHandle, int *pTempw, int *pTempf, int *pTick)
{
    int status = WD_INVALID_HANDLE;
    if (wdHandle != 0 && wdHandle == open_handle) {
        *pTick = ++tickles;
        *pTempw = 24;
        *pTempf = 5;
        status = WD_OK;
    }
    fprintf(stderr, "WDog stub: WD_GetTempTickle(handle %d) -> tickle %d, status %d\n", wdHandle, tickles, status);
    return status;
}

int WD_Close(int wdHandle)
{
    int status = WD_INVALID_HANDLE;
    if (wdHandle != 0 && wdHandle == open_handle) {
        open_handle = 0;
        status = WD_OK;
    }
    fprintf(stderr, "WDog stub: WD_Close(handle %d) -> status %d\n", wdHandle, status);
    return status;
}

int WDH_GetTicklePassword(unsigned char *PassWord)
{
    strcpy((char *)PassWord, DEFAULT_PASSWORD);   /* the caller's buffer holds 25 bytes */
    fprintf(stderr, "WDog stub: WDH_GetTicklePassword -> status %d\n", WD_OK);
    return WD_OK;
}

int WDH_GetMaxComPortCount(void)
{
    fprintf(stderr, "WDog stub: WDH_GetMaxComPortCount -> %d\n", MAX_COM_PORT_COUNT);
    return MAX_COM_PORT_COUNT;
}

int WDH_GetMaxWDogTypeNum(void)
{
    fprintf(stderr, "WDog stub: WDH_GetMaxWDogTypeNum -> %d\n", MAX_WDOG_TYPE_NUM);
    return MAX_WDOG_TYPE_NUM;
}
