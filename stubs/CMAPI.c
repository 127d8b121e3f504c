/*
 * Stand-in for CMAPI.dll, the EV2400 adapter's communication manager, with one simulated
 * bq76940 battery monitor on its I2C bus (7-bit address 0x08). Built as libCMAPI.so, which
 * Mono loads for DllImport("CMAPI.dll"). Only the functions the program calls are here.
 *
 * The device is a 256-byte register map: writes store bytes and reads return them, from the
 * given register address on. SYS_STAT (0x00) clears the bits written as 1, the measurement
 * registers 0x0C-0x33 ignore writes, and while bit 7 of 0x50 is set the bus runs in CRC mode.
 * A write that sets CC_ONESHOT (0x05 bit 5) starts one coulomb reading: 250 ms later the bit
 * clears and CC_READY (SYS_STAT bit 7) is set. The EEPROM is an 11-byte image, filled from
 * 0x50-0x5A at power-on; while 0x40 holds 0xA5, a write to 0x17 + 2*i stores byte i of it, and a
 * write of 0x44 that sets bit 0 where it was 0 copies the image to 0x50-0x5A.
 * With EV2400_TRACE set, every transaction is printed to standard error.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#define DEVICE_ADDRESS 0x10 /* 0x08 in the 8-bit form the program passes */
#define NO_ACKNOWLEDGE 772
#define LOST_ADAPTER 1

static unsigned char reg[256], eeprom[11];
static int powered, adapterOpen, oneShotRunning;
static struct timespec oneShotStart;

static void powerOn(void)
{
    /* ADC gain 380 uV/LSB (0x50 bits 3:2 = 01, 0x59 bits 7:5 = 111), offset 42 mV. */
    const double gain = 0.000380, offset = 0.042;
    double sum = 0;
    int i, raw;

    reg[0x00] = 0xA0; /* CC_READY and DEVICE_XREADY set */
    reg[0x04] = 0x10; /* ADC on, internal temperature */
    reg[0x05] = 0x40; /* coulomb counter continuous */
    reg[0x09] = 0xAC;
    reg[0x0A] = 0x97;
    reg[0x0B] = 0x19;
    for (i = 0; i < 15; i++) {
        double cell = 3.5 + 0.025 * i;
        raw = (int)((cell - offset) / gain + 0.5);
        reg[0x0C + 2 * i] = raw >> 8;
        reg[0x0D + 2 * i] = raw & 0xFF;
        sum += cell;
    }
    raw = (int)((sum - 15 * offset) / (4 * gain) + 0.5);
    reg[0x2A] = raw >> 8;
    reg[0x2B] = raw & 0xFF;
    for (i = 0; i < 3; i++) {
        raw = 4000 + 100 * i;
        reg[0x2C + 2 * i] = raw >> 8;
        reg[0x2D + 2 * i] = raw & 0xFF;
    }
    reg[0x32] = 0x00;
    reg[0x33] = 0x64;
    reg[0x50] = 0x04;
    reg[0x51] = 0x2A;
    reg[0x59] = 0xE0;
    memcpy(eeprom, &reg[0x50], sizeof eeprom);
    powered = 1;
}

/* Ends a one-shot coulomb reading once 250 ms have passed since it started. */
static void finishOneShot(void)
{
    struct timespec now;
    if (!oneShotRunning)
        return;
    clock_gettime(CLOCK_MONOTONIC, &now);
    if ((now.tv_sec - oneShotStart.tv_sec) * 1000 + (now.tv_nsec - oneShotStart.tv_nsec) / 1000000 >= 250) {
        reg[0x05] &= (unsigned char)~0x20;
        reg[0x00] |= 0x80;
        oneShotRunning = 0;
    }
}

static unsigned char crc8(unsigned char crc, unsigned char data)
{
    int bit;
    crc ^= data;
    for (bit = 0; bit < 8; bit++)
        crc = (crc & 0x80) ? (unsigned char)((crc << 1) ^ 0x07) : (unsigned char)(crc << 1);
    return crc;
}

static void trace(const char *what, int address, const unsigned char *bytes, int count)
{
    int i;
    if (!getenv("EV2400_TRACE"))
        return;
    fprintf(stderr, "EV2400 %s 0x%02X:", what, address & 0xFF);
    for (i = 0; i < count; i++)
        fprintf(stderr, " %02X", bytes[i]);
    fprintf(stderr, "\n");
}

static void copyName(unsigned char *dest, const char *name)
{
    if (dest)
        strcpy((char *)dest, name);
}

int SetupAppwithFirstFreeAdapter(unsigned char *cmdPipeName, unsigned char *dataPipeName,
                                 unsigned char *priorityPipeName, unsigned char *evDeviceName,
                                 const char *commgrFileName, int bufferSize, int processStyle)
{
    copyName(cmdPipeName, "\\\\.\\pipe\\EV2400CmdPipe");
    copyName(dataPipeName, "\\\\.\\pipe\\EV2400DataPipe");
    copyName(priorityPipeName, "\\\\.\\pipe\\EV2400PriorityPipe");
    copyName(evDeviceName, "EV2400-0001");
    if (!powered)
        powerOn();
    adapterOpen = 1;
    return 0;
}

int SDKI2CReadBlock(const unsigned char *dataPipeName, short address, unsigned char *dataRead,
                    short numberofByteRead, int bufferSize, short targetAddress)
{
    int i, crcMode = reg[0x50] & 0x80;
    unsigned char crc = 0;

    if (!adapterOpen)
        return LOST_ADAPTER;
    if (targetAddress != DEVICE_ADDRESS)
        return NO_ACKNOWLEDGE;
    if (numberofByteRead > bufferSize)
        numberofByteRead = bufferSize;
    finishOneShot();
    for (i = 0; i < numberofByteRead; i++) {
        if (!crcMode) {
            dataRead[i] = reg[(address + i) & 0xFF];
        } else if (i % 2 == 0) {
            dataRead[i] = reg[(address + i / 2) & 0xFF];
        } else {
            /* The first CRC covers the 8-bit read address and the first data byte. */
            crc = i == 1 ? crc8(crc8(0, (unsigned char)(targetAddress | 1)), dataRead[0])
                         : crc8(0, dataRead[i - 1]);
            dataRead[i] = crc;
        }
    }
    trace("read ", address, dataRead, numberofByteRead);
    return 0;
}

int SDKI2CWriteBlock(const unsigned char *dataPipeName, short address, const unsigned char *datatoWrite,
                     short bytestoWrite, short delayAfterWrite, short targetAddress)
{
    unsigned char data[256];
    int i, count = 0;

    if (!adapterOpen)
        return LOST_ADAPTER;
    if (targetAddress != DEVICE_ADDRESS)
        return NO_ACKNOWLEDGE;
    trace("write", address, datatoWrite, bytestoWrite);
    if (reg[0x50] & 0x80) {
        /* Data and CRC pairs; the first CRC also covers the 8-bit address and register address.
           The device does not acknowledge a bad CRC and writes nothing. */
        for (i = 0; i + 1 < bytestoWrite && count < 256; i += 2) {
            unsigned char crc = i == 0 ? crc8(crc8(crc8(0, (unsigned char)targetAddress), (unsigned char)address), datatoWrite[0])
                                       : crc8(0, datatoWrite[i]);
            if (crc != datatoWrite[i + 1])
                return NO_ACKNOWLEDGE;
            data[count++] = datatoWrite[i];
        }
    } else {
        for (i = 0; i < bytestoWrite && count < 256; i++)
            data[count++] = datatoWrite[i];
    }
    finishOneShot();
    for (i = 0; i < count; i++) {
        int a = (address + i) & 0xFF;
        if (a == 0x00)
            reg[a] &= (unsigned char)~data[i];
        else if (a >= 0x17 && a <= 0x2B && (a & 1) && reg[0x40] == 0xA5)
            eeprom[(a - 0x17) / 2] = data[i];
        else if (a < 0x0C || a > 0x33) {
            if (a == 0x05 && (data[i] & 0x20)) {
                oneShotRunning = 1;
                clock_gettime(CLOCK_MONOTONIC, &oneShotStart);
            }
            if (a == 0x44 && (data[i] & 1) && !(reg[a] & 1))
                memcpy(&reg[0x50], eeprom, sizeof eeprom);
            reg[a] = data[i];
        }
    }
    return 0;
}

void SDKCloseDevice(const unsigned char *dataPipeName)
{
    adapterOpen = 0;
}

int TerminateCM(const unsigned char *cmdPipeName)
{
    adapterOpen = 0;
    return 0;
}
