/*
 * Stand-in for the AT7 fingerprint sensor SDK (ATSC70.dll / ATSC70_64.dll and the sensor behind it),
 * a device that can't be had here. Built as libATSC70.so and libATSC70_64.so, it exports only the
 * entry points that ATDotNet imports for the methods FrameHuella uses, with the structure layouts
 * ATDotNet declares.
 *
 * The finger is the file named by the environment variable ATSC70_FINGER: its bytes are the image
 * (row by row, one gray byte a pixel, the rest of the sensor area black); no file, no finger. A
 * reference template comes from all of the file's bytes, and two templates match when they agree.
 * The sensor answers on its own thread through the caller's callback, with the messages of each
 * step: PLACE_FINGER, FINGER_DETECTED, NEW_DISPLAY_IMAGE, FINGER_REMOVED for every touch, then
 * ENROLL_DATA_RDY, or MATCH / NOMATCH and VERIFY_DATA_RDY. Between operations it tells the
 * asynchronous callback when a finger is put on or taken off.
 */
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

#define EXPORT __attribute__((visibility("default")))

/* message types and return codes, as ATDotNet numbers them */
#define AT_API_NEW_DISPLAY_IMAGE 0
#define AT_API_FINGER_DETECTED 1
#define AT_API_FINGER_REMOVED 2
#define AT_API_PLACE_FINGER 4
#define AT_API_ENROLL_DATA_RDY 6
#define AT_API_VERIFY_DATA_RDY 8
#define AT_API_MATCH 28
#define AT_API_NOMATCH 29

#define AT_OK 0
#define AT_USER_CANCELED 5
#define AT_SENSOR_LOCKED 12
#define AT_FOCUS_BUSY 15
#define AT_END_OF_LIST 18
#define AT_NO_DATA 27
#define AT_INVALID_STRUCTURE_SIZE -94
#define AT_INVALID_ARGUMENT -117
#define AT_NOT_INITALIZED -124
#define AT_INVALID_REFERENCE_TEMPLATE -232

typedef struct {
    uint16_t uiMessageType;
    void *pMessageData;
} tsAT_API_MSG;

typedef void (*ATCallbackProc)(void *callerDWord, tsAT_API_MSG *apiMessage);

typedef struct {
    uint32_t uiStructureSize;
    uint16_t uwQuality;
    int32_t iCoreState;
    uint16_t wCoreX;
    uint16_t wCoreY;
} tsAT_IMAGE_DETAIL;

typedef struct {
    uint32_t uiStructureSize;
    int32_t bAccept;
    uint16_t uwFARAchieved;
    uint16_t uwFRRAchieved;
    uint16_t uwReserved;
} tsAT_MATCH_RESULTS;

typedef struct {
    uint32_t uiStructureSize;
    void *pTemplateBfr;
    uint32_t uiTemplateBfrSize;
    uint32_t uiTemplateSize;
    uint16_t uwTemplateQuality;
} tsAT_RETURN_TEMPLATE;

typedef struct {
    uint32_t uiStructureSize;
    tsAT_IMAGE_DETAIL sImageDetail;
    void *pReferenceTemplate;
    uint32_t uiReferenceTemplateSize;
    void *pImageItem;
} tsAT_ENROLL_RESULTS;

/* ATDotNet fixes this one at 92 bytes */
typedef union {
    struct {
        uint32_t uiStructureSize;
        tsAT_IMAGE_DETAIL sImageDetail;
        tsAT_MATCH_RESULTS sMatchResults;
        void *pImageItem;
        uint32_t uiMatchedTemplateIndex;
        uint16_t uwReserved;
        uint16_t Reserved;
    };
    unsigned char size[92];
} tsAT_VERIFY_RESULTS_W;

/* the sensor's own image item and reference template */
#define IMAGE_WIDTH 128
#define IMAGE_HEIGHT 128

typedef struct {
    int16_t width;
    int16_t height;
    unsigned char pixels[IMAGE_WIDTH * IMAGE_HEIGHT];
} image_item;

typedef struct {
    char magic[4];
    uint32_t length;
    uint64_t digest;
} reference_template;

enum { OP_NONE, OP_ENROLL, OP_VERIFY };

static const uint16_t SENSOR_NAME[] = { 'A', 'T', 'S', 'C', '7', '0', '-', '0', 0 };

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int initialised, listed, sensor_open;
static pthread_t worker;
static volatile int stopping, aborting, op;
static ATCallbackProc async_cb;
static void *async_dword;

/* the operation asked for, and what the last one left for the End call */
static ATCallbackProc op_cb;
static void *op_dword;
static int op_touches;
static reference_template *refs;
static uint32_t ref_count;
static int done_op;
static int16_t done_status;
static int done_match;
static uint32_t done_index;
static reference_template enrolled;
static image_item last_image;

static int finger_present(void)
{
    const char *path = getenv("ATSC70_FINGER");
    return path != NULL && access(path, R_OK) == 0;
}

/* one touch: the image and the template of the finger now on the sensor */
static int read_finger(image_item *img, reference_template *t)
{
    const char *path = getenv("ATSC70_FINGER");
    FILE *f = path ? fopen(path, "rb") : NULL;
    int c;

    if (f == NULL)
        return 0;
    memset(img, 0, sizeof *img);
    img->width = IMAGE_WIDTH;
    img->height = IMAGE_HEIGHT;
    memcpy(t->magic, "AT7R", 4);
    t->length = 0;
    t->digest = 14695981039346656037ULL;
    while ((c = fgetc(f)) != EOF) {
        if (t->length < sizeof img->pixels)
            img->pixels[t->length] = (unsigned char)c;
        t->digest = (t->digest ^ (unsigned char)c) * 1099511628211ULL;
        t->length++;
    }
    fclose(f);
    return 1;
}

/* the caller frees each message with ATReleaseMessage */
static void send_msg(ATCallbackProc cb, void *dword, int type, const image_item *img)
{
    tsAT_API_MSG *m;

    if (cb == NULL)
        return;
    m = malloc(sizeof *m);
    m->uiMessageType = (uint16_t)type;
    m->pMessageData = NULL;
    if (img != NULL) {
        m->pMessageData = malloc(sizeof *img);
        memcpy(m->pMessageData, img, sizeof *img);
    }
    cb(dword, m);
}

static void finish(int o, int16_t status)
{
    pthread_mutex_lock(&lock);
    done_op = o;
    done_status = status;
    op = OP_NONE;
    aborting = 0;
    free(refs);
    refs = NULL;
    ref_count = 0;
    pthread_mutex_unlock(&lock);
}

static void run_op(int o)
{
    image_item img;
    reference_template t;
    uint32_t i;
    int touch;

    for (touch = 0; touch < op_touches; touch++) {
        send_msg(op_cb, op_dword, AT_API_PLACE_FINGER, NULL);
        while (!read_finger(&img, &t)) {
            if (stopping || aborting) {
                finish(o, AT_USER_CANCELED);
                return;
            }
            usleep(50000);
        }
        send_msg(op_cb, op_dword, AT_API_FINGER_DETECTED, NULL);
        send_msg(op_cb, op_dword, AT_API_NEW_DISPLAY_IMAGE, &img);
        send_msg(op_cb, op_dword, AT_API_FINGER_REMOVED, NULL);
    }
    last_image = img;
    if (o == OP_ENROLL) {
        enrolled = t;
        finish(o, AT_OK);
        send_msg(op_cb, op_dword, AT_API_ENROLL_DATA_RDY, NULL);
        return;
    }
    done_match = 0;
    for (i = 0; i < ref_count; i++) {
        if (memcmp(&refs[i], &t, sizeof t) == 0) {
            done_match = 1;
            done_index = i;
            break;
        }
    }
    finish(o, AT_OK);
    send_msg(op_cb, op_dword, done_match ? AT_API_MATCH : AT_API_NOMATCH, NULL);
    send_msg(op_cb, op_dword, AT_API_VERIFY_DATA_RDY, NULL);
}

static void *sensor_thread(void *arg)
{
    int present = finger_present(), now;

    (void)arg;
    while (!stopping) {
        if (op != OP_NONE) {
            run_op(op);
            present = finger_present();
            continue;
        }
        now = finger_present();
        if (now != present) {
            present = now;
            send_msg(async_cb, async_dword, now ? AT_API_FINGER_DETECTED : AT_API_FINGER_REMOVED, NULL);
        }
        usleep(50000);
    }
    return NULL;
}

/* queues an operation for the sensor thread, which takes the reference templates */
static int16_t begin(int o, ATCallbackProc cb, void *dword, int touches, reference_template *templates,
                     uint32_t count)
{
    pthread_mutex_lock(&lock);
    if (!sensor_open || op != OP_NONE) {
        pthread_mutex_unlock(&lock);
        free(templates);
        return sensor_open ? AT_FOCUS_BUSY : AT_NOT_INITALIZED;
    }
    refs = templates;
    ref_count = count;
    op_cb = cb;
    op_dword = dword;
    op_touches = touches;
    done_op = OP_NONE;
    aborting = 0;
    op = o;
    pthread_mutex_unlock(&lock);
    return AT_OK;
}

EXPORT int16_t ATInit(void)
{
    initialised = 1;
    listed = 0;
    return AT_OK;
}

/* one sensor: its name the first time, then the end of the list */
EXPORT int16_t ATGetNextSensorNameW(uint16_t *sensorName)
{
    if (!initialised)
        return AT_NOT_INITALIZED;
    if (listed)
        return AT_END_OF_LIST;
    memcpy(sensorName, SENSOR_NAME, sizeof SENSOR_NAME);
    listed = 1;
    return AT_OK;
}

/* NULL or "*" opens the first sensor */
EXPORT int16_t ATOpenSensorW(const uint16_t *sensorName, int16_t iMode)
{
    int i;

    (void)iMode;
    if (!initialised)
        return AT_NOT_INITALIZED;
    if (sensorName != NULL && !(sensorName[0] == '*' && sensorName[1] == 0)) {
        for (i = 0; SENSOR_NAME[i] != 0 && sensorName[i] == SENSOR_NAME[i]; i++)
            ;
        if (sensorName[i] != SENSOR_NAME[i])
            return AT_END_OF_LIST;
    }
    if (sensor_open)
        return AT_SENSOR_LOCKED;
    stopping = 0;
    op = OP_NONE;
    done_op = OP_NONE;
    sensor_open = 1;
    pthread_create(&worker, NULL, sensor_thread, NULL);
    return AT_OK;
}

EXPORT int16_t ATSetAsyncEventNotification(ATCallbackProc cbProc, void *callerDWord)
{
    async_dword = callerDWord;
    async_cb = cbProc;
    return AT_OK;
}

EXPORT int16_t ATBeginEnrollW(ATCallbackProc callbackProc, void *callerDWord, const uint16_t *userName,
                              int32_t iWhichFinger, int16_t iMaxTouchCount, int32_t *iMaxTemplateSize)
{
    (void)iWhichFinger;
    if (callbackProc == NULL || userName == NULL || userName[0] == 0 || iMaxTemplateSize == NULL)
        return AT_INVALID_ARGUMENT;
    *iMaxTemplateSize = sizeof(reference_template);
    return begin(OP_ENROLL, callbackProc, callerDWord, iMaxTouchCount > 0 ? iMaxTouchCount : 1, NULL, 0);
}

EXPORT int16_t ATEndEnroll(tsAT_ENROLL_RESULTS *enrollResults, void *paramStruct)
{
    (void)paramStruct;
    if (enrollResults == NULL)
        return AT_INVALID_ARGUMENT;
    if (enrollResults->uiStructureSize != sizeof *enrollResults)
        return AT_INVALID_STRUCTURE_SIZE;
    if (done_op != OP_ENROLL)
        return AT_NO_DATA;
    if (done_status != AT_OK)
        return done_status;
    enrollResults->sImageDetail.uiStructureSize = sizeof(tsAT_IMAGE_DETAIL);
    enrollResults->sImageDetail.uwQuality = 100;
    enrollResults->pReferenceTemplate = &enrolled;
    enrollResults->uiReferenceTemplateSize = sizeof enrolled;
    enrollResults->pImageItem = &last_image;
    return AT_OK;
}

EXPORT int32_t ATGetImageBufferSize(void)
{
    return sizeof(image_item);
}

/* the reference templates are copied here, so the caller may free its array after the call */
EXPORT int16_t ATBeginVerify(ATCallbackProc callbackProc, void *callerDWord, void **pArrayRefTemplatePtrs,
                             uint32_t uiNumberArrayItems)
{
    reference_template *copy;
    uint32_t i;

    if (callbackProc == NULL || (uiNumberArrayItems > 0 && pArrayRefTemplatePtrs == NULL))
        return AT_INVALID_ARGUMENT;
    copy = malloc((uiNumberArrayItems + 1) * sizeof *copy);
    for (i = 0; i < uiNumberArrayItems; i++) {
        if (pArrayRefTemplatePtrs[i] == NULL || memcmp(pArrayRefTemplatePtrs[i], "AT7R", 4) != 0) {
            free(copy);
            return AT_INVALID_REFERENCE_TEMPLATE;
        }
        memcpy(&copy[i], pArrayRefTemplatePtrs[i], sizeof *copy);
    }
    return begin(OP_VERIFY, callbackProc, callerDWord, 1, copy, uiNumberArrayItems);
}

EXPORT int16_t ATEndVerifyW(tsAT_VERIFY_RESULTS_W *psVerifyResults, tsAT_RETURN_TEMPLATE *psReturnTemplate)
{
    if (psVerifyResults == NULL || psReturnTemplate == NULL)
        return AT_INVALID_ARGUMENT;
    if (psVerifyResults->uiStructureSize != sizeof *psVerifyResults)
        return AT_INVALID_STRUCTURE_SIZE;
    if (done_op != OP_VERIFY)
        return AT_NO_DATA;
    if (done_status != AT_OK)
        return done_status;
    psVerifyResults->sImageDetail.uiStructureSize = sizeof(tsAT_IMAGE_DETAIL);
    psVerifyResults->sImageDetail.uwQuality = 100;
    psVerifyResults->sMatchResults.uiStructureSize = sizeof(tsAT_MATCH_RESULTS);
    psVerifyResults->sMatchResults.bAccept = done_match;
    psVerifyResults->uiMatchedTemplateIndex = done_match ? done_index : 0;
    psVerifyResults->pImageItem = &last_image;
    psReturnTemplate->uiTemplateSize = 0;
    return AT_OK;
}

EXPORT int16_t ATGetImageXYSizes(const image_item *dispImage, int16_t *iHeight, int16_t *iWidth)
{
    if (dispImage == NULL || iHeight == NULL || iWidth == NULL)
        return AT_INVALID_ARGUMENT;
    *iHeight = dispImage->height;
    *iWidth = dispImage->width;
    return AT_OK;
}

EXPORT int16_t ATCopyImagePixels(unsigned char *pixelData, const image_item *dispImage)
{
    if (pixelData == NULL || dispImage == NULL)
        return AT_INVALID_ARGUMENT;
    memcpy(pixelData, dispImage->pixels, (size_t)dispImage->width * dispImage->height);
    return AT_OK;
}

EXPORT void ATReleaseMessage(tsAT_API_MSG *apiMessage)
{
    if (apiMessage != NULL) {
        free(apiMessage->pMessageData);
        free(apiMessage);
    }
}

/* a pending operation ends without its DATA_RDY message */
EXPORT void ATAbortTransaction(void)
{
    if (op != OP_NONE)
        aborting = 1;
}

/* waits for the sensor thread; not to be called from the callback */
EXPORT int16_t ATCloseSensor(void)
{
    if (!sensor_open)
        return AT_OK;
    stopping = 1;
    pthread_join(worker, NULL);
    sensor_open = 0;
    op = OP_NONE;
    async_cb = NULL;
    return AT_OK;
}

EXPORT int16_t ATClose(void)
{
    ATCloseSensor();
    initialised = 0;
    return AT_OK;
}
