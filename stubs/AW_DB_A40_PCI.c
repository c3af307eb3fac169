/*
 * Stand-in for the Windows driver DLL AW_DB_A40_PCI.dll of the PCI I/O board, which can't be
 * had here. It is not the driver: it simulates the boards that the environment variable
 * AW_BOARDS lists as "board:type:memsize" in hex, comma-separated (e.g. 0:20:FF,3:21:FFFF),
 * each with memory at addresses 0 to memsize. Only the functions that the samples call are here.
 * Built by the README's commands into stubs/libAW_DB_A40_PCI.so, which Mono loads for DllImport("AW_DB_A40_PCI.dll").
 */
#include <stdlib.h>
#include <string.h>

#define MAX_BOARDS 16

static struct {
    unsigned short type;
    unsigned int memSize;
    unsigned char *mem;
} boards[MAX_BOARDS];

static unsigned char *board_mem(int boardNo, unsigned int address, unsigned int width)
{
    if (boardNo < 0 || boardNo >= MAX_BOARDS || boards[boardNo].mem == NULL)
        return NULL;
    if (address > boards[boardNo].memSize || boards[boardNo].memSize - address < width - 1)
        return NULL;
    return boards[boardNo].mem + address;
}

int AW_GetBoardCount(unsigned int *boardCount)
{
    const char *p = getenv("AW_BOARDS");
    unsigned int count = 0;
    int i;

    for (i = 0; i < MAX_BOARDS; i++)
        free(boards[i].mem);
    memset(boards, 0, sizeof boards);
    while (p != NULL && *p != '\0') {
        char *end;
        unsigned long no = strtoul(p, &end, 16), type, memSize;
        if (end == p || *end != ':' || no >= MAX_BOARDS || boards[no].mem != NULL)
            return -1;
        p = end + 1;
        type = strtoul(p, &end, 16);
        if (end == p || *end != ':' || type > 0xFFFF)
            return -1;
        p = end + 1;
        memSize = strtoul(p, &end, 16);
        if (end == p || (*end != ',' && *end != '\0') || memSize > 0xFFFFFFFFUL)
            return -1;
        p = *end == ',' ? end + 1 : end;
        boards[no].type = (unsigned short)type;
        boards[no].memSize = (unsigned int)memSize;
        boards[no].mem = calloc(memSize + 1, 1);
        count++;
    }
    *boardCount = count;
    return 0;
}

int AW_Get1DeviceInfo(unsigned short boardNo, unsigned short *boardType, unsigned int *memSize)
{
    if (boardNo >= MAX_BOARDS)
        return -1;
    *boardType = boards[boardNo].type;
    *memSize = boards[boardNo].memSize;
    return 0;
}

int AW_ReadByte(int boardNo, unsigned int address, unsigned char *byteData)
{
    unsigned char *m = board_mem(boardNo, address, 1);
    if (m == NULL)
        return -1;
    *byteData = m[0];
    return 0;
}

int AW_WriteByte(int boardNo, unsigned int address, unsigned char byteData)
{
    unsigned char *m = board_mem(boardNo, address, 1);
    if (m == NULL)
        return -1;
    m[0] = byteData;
    return 0;
}

int AW_ReadWord(int boardNo, unsigned int address, unsigned short *wordData)
{
    unsigned char *m = board_mem(boardNo, address, 2);
    if (m == NULL)
        return -1;
    *wordData = (unsigned short)(m[0] | m[1] << 8);
    return 0;
}

int AW_WriteWord(int boardNo, unsigned int address, unsigned short wordData)
{
    unsigned char *m = board_mem(boardNo, address, 2);
    if (m == NULL)
        return -1;
    m[0] = (unsigned char)wordData;
    m[1] = (unsigned char)(wordData >> 8);
    return 0;
}
