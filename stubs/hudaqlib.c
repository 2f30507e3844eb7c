/* Stand-in for the MF624 card and its driver library hudaqlib.dll, which can't be had here.
   Not the real driver: only the calls Form1 makes, with a motor on PWM channel 0 that turns at
   duty x 3200 encoder counts per second, falling for digital output 2 and rising for 1.
   Analog input 0 reads the volts in the environment variable HUDAQ_AI0.
   Built with gcc into libhudaqlib.so, which Mono finds for "hudaqlib.dll" on LD_LIBRARY_PATH. */
#include <stdio.h>
#include <stdlib.h>
#include <time.h>

static double count, duty, frequency = -1, last;
static unsigned output = ~0u;

/* Moves the motor by the time that passed since the last call. */
static void turn(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    double now = t.tv_sec + t.tv_nsec / 1e9;
    int sign = output == 2 ? -1 : output == 1 ? 1 : 0;
    if (last > 0)
        count += sign * duty * 3200 * (now - last);
    last = now;
}

unsigned HudaqOpenDevice(const char *devicename, int deviceorder, int options)
{
    fprintf(stderr, "hudaqlib stand-in: open %s #%d\n", devicename, deviceorder);
    return 1;
}

int HudaqEncRead(unsigned handle, unsigned channel)
{
    turn();
    return channel == 0 ? (int)count : 0;
}

void HudaqEncReset(unsigned handle, unsigned channel)
{
    turn();
    if (channel != 0)
        return;
    count = 0;
    fprintf(stderr, "hudaqlib stand-in: encoder 0 reset\n");
}

unsigned HudaqPWMWrite(unsigned handle, unsigned channel, double freq, double dut)
{
    turn();
    if (channel == 0 && (freq != frequency || dut != duty)) {
        frequency = freq;
        duty = dut;
        fprintf(stderr, "hudaqlib stand-in: PWM %g Hz, duty %g\n", freq, dut);
    }
    return 0;
}

void HudaqDOWrite(unsigned handle, unsigned channel, unsigned value)
{
    turn();
    if (channel == 0 && value != output) {
        output = value;
        fprintf(stderr, "hudaqlib stand-in: digital output %u\n", value);
    }
}

double HudaqAIRead(unsigned handle, unsigned channel)
{
    const char *volts = getenv("HUDAQ_AI0");
    return channel == 0 && volts ? atof(volts) : 0;
}
