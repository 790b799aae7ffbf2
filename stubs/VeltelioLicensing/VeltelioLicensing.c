/*
 * Stand-in for the maker's licence back end (VeltelioLicensing32.dll / VeltelioLicensing64.dll),
 * called by the robot library's Licensing32 and Licensing64 classes. It has no licences and
 * refuses every check-out: status 0, no days left, and a refusal message instead of "<NULL>".
 * Built as libVeltelioLicensing64.so, which Mono loads for the library's
 * Declare ... Lib "VeltelioLicensing64.dll" statements (a 64-bit process uses Licensing64).
 */
#include <string.h>

typedef void (*callback_t)(int errorNo);
static callback_t registered = 0;

static void write_message(char *buffer, const char *text)
{
    /* The caller passes a blank ANSI buffer of about 110 characters. */
    if (buffer) {
        size_t n = strlen(buffer);
        size_t len = strlen(text);
        if (len > n) len = n;
        memcpy(buffer, text, len);
        buffer[len] = 0;
    }
}

void DoInitialise(callback_t callback) { registered = callback; }

void DoCheckOut(const char *product, int *status, int *ndays, int *maintenance, char *buffer)
{
    (void)product;
    if (status) *status = 0;
    if (ndays) *ndays = 0;
    if (maintenance) *maintenance = 0;
    write_message(buffer, "No licence available: the licence server refused the request");
}

void DoCheckIn(const char *product, char *buffer) { (void)product; write_message(buffer, "<NULL>"); }

int DoIsAvailable(const char *product) { (void)product; return 0; }

void DoLicenseCheck(void) { }

void TestError(int errorNo, char *buffer) { (void)errorNo; write_message(buffer, "No licence available"); }

int Release(void) { return 0; }
