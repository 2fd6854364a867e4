/*
 * Stand-in for the Alea I random number generator and its COM server (a device and its
 * driver, not rebuilt here). Mono has no COM: when Interop.AleaLib's AleaClass is created it
 * calls CoCreateInstance from "ole32.dll", which it finds as libole32.so on LD_LIBRARY_PATH.
 * This library answers for AleaClass only and serves the _DAlea interface, drawing its
 * numbers from the operating system's entropy (/dev/urandom while open, getrandom else).
 * Build: cc -shared -fPIC -o libole32.so ole32.c
 */
#include <fcntl.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/random.h>
#include <unistd.h>

typedef int32_t HRESULT;
typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;

#define S_OK 0
#define E_NOTIMPL ((HRESULT)0x80004001)
#define E_NOINTERFACE ((HRESULT)0x80004002)
#define E_POINTER ((HRESULT)0x80004003)
#define E_OUTOFMEMORY ((HRESULT)0x8007000E)
#define REGDB_E_CLASSNOTREG ((HRESULT)0x80040154)

static const GUID CLSID_AleaClass = {0xA348C33E, 0x4441, 0x49ED, {0x85, 0x7D, 0x64, 0x34, 0x53, 0x20, 0x16, 0xFC}};
static const GUID IID_DAlea = {0x92E4FC34, 0x8F40, 0x479F, {0x95, 0x0C, 0x8C, 0x1A, 0x6B, 0xE8, 0x7D, 0x04}};
static const GUID IID_IUnknown = {0x00000000, 0x0000, 0x0000, {0xC0, 0, 0, 0, 0, 0, 0, 0x46}};
static const GUID IID_IDispatch = {0x00020400, 0x0000, 0x0000, {0xC0, 0, 0, 0, 0, 0, 0, 0x46}};

typedef struct Alea {
    void **vtbl;
    int refs;
    int fd; /* the open "device", -1 while closed */
} Alea;

static HRESULT QueryInterface(Alea *a, const GUID *iid, void **object)
{
    if (!object)
        return E_POINTER;
    if (memcmp(iid, &IID_IUnknown, sizeof(GUID)) && memcmp(iid, &IID_IDispatch, sizeof(GUID)) &&
        memcmp(iid, &IID_DAlea, sizeof(GUID))) {
        *object = NULL;
        return E_NOINTERFACE;
    }
    __sync_add_and_fetch(&a->refs, 1);
    *object = a;
    return S_OK;
}

static uint32_t AddRef(Alea *a) { return __sync_add_and_fetch(&a->refs, 1); }

static uint32_t Release(Alea *a)
{
    int refs = __sync_sub_and_fetch(&a->refs, 1);
    if (refs == 0) {
        if (a->fd >= 0)
            close(a->fd);
        free(a);
    }
    return refs;
}

static HRESULT NotImplemented(void) { return E_NOTIMPL; }

static void Open(Alea *a)
{
    if (a->fd < 0)
        a->fd = open("/dev/urandom", O_RDONLY | O_CLOEXEC);
}

static void Close(Alea *a)
{
    if (a->fd >= 0)
        close(a->fd);
    a->fd = -1;
}

static void Fill(Alea *a, void *buffer, size_t length)
{
    uint8_t *p = buffer;
    while (length > 0) {
        ssize_t got = a->fd >= 0 ? read(a->fd, p, length) : getrandom(p, length, 0);
        if (got > 0) {
            p += got;
            length -= (size_t)got;
        }
    }
}

static uint8_t GetRandomByte(Alea *a)
{
    uint8_t value;
    Fill(a, &value, sizeof value);
    return value;
}

static uint32_t GetRandomWord(Alea *a)
{
    uint32_t value;
    Fill(a, &value, sizeof value);
    return value;
}

/* 53 random bits scaled into [0, 1). */
static double GetRandomDouble(Alea *a)
{
    uint64_t value;
    Fill(a, &value, sizeof value);
    return (double)(value >> 11) * (1.0 / 9007199254740992.0);
}

/* IUnknown (3 slots), IDispatch (4 slots), then _DAlea in its declared order. */
static void *AleaVtbl[] = {
    (void *)QueryInterface, (void *)AddRef, (void *)Release,
    (void *)NotImplemented, (void *)NotImplemented, (void *)NotImplemented, (void *)NotImplemented,
    (void *)Open, (void *)Close, (void *)GetRandomByte, (void *)NotImplemented,
    (void *)GetRandomWord, (void *)NotImplemented, (void *)GetRandomDouble, (void *)NotImplemented,
};

HRESULT CoCreateInstance(const GUID *clsid, void *outer, uint32_t context, const GUID *iid, void **object)
{
    (void)outer;
    (void)context;
    if (!object)
        return E_POINTER;
    *object = NULL;
    if (memcmp(clsid, &CLSID_AleaClass, sizeof(GUID)))
        return REGDB_E_CLASSNOTREG;
    Alea *a = calloc(1, sizeof *a);
    if (!a)
        return E_OUTOFMEMORY;
    a->vtbl = AleaVtbl;
    a->fd = -1;
    a->refs = 1;
    HRESULT hr = QueryInterface(a, iid, object);
    Release(a);
    return hr;
}
