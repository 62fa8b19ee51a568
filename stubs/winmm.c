/*
 * Stand-in for winmm.dll, the Windows multimedia library, which this machine lacks.
 * Mono loads it as libwinmm.so for frmOption's Lib "winmm.dll". It holds only mciSendString,
 * with the MCI commands that the options dialog's sound preview sends:
 *   open "<file>" alias A   play A   status A mode   close A
 * No sound is made: "status A mode" answers "playing" until the WAV's own length, read from its
 * header, has passed since "play", and "stopped" after. A command on an alias that is not open
 * fails and leaves the answer as it was.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_DUPLICATE_ALIAS 289

/* the one device that the program opens at a time */
static char open_alias[256];
static double length_ms, started_ms = -1;

static double now_ms(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec * 1000.0 + t.tv_nsec / 1e6;
}

static unsigned long little_endian(const unsigned char *p, int bytes)
{
    unsigned long v = 0;
    while (bytes--)
        v = (v << 8) | p[bytes];
    return v;
}

/* Length in milliseconds of a RIFF WAVE file: its data chunk's size over the fmt chunk's
   bytes per second; -1 when the file can't be read or is no WAV. */
static double wav_length_ms(const char *path)
{
    FILE *f = fopen(path, "rb");
    unsigned char head[12], chunk[8], fmt[16];
    unsigned long size, byte_rate = 0;
    double result = -1;

    if (!f)
        return -1;
    if (fread(head, 1, 12, f) == 12 && !memcmp(head, "RIFF", 4) && !memcmp(head + 8, "WAVE", 4)) {
        while (fread(chunk, 1, 8, f) == 8) {
            size = little_endian(chunk + 4, 4);
            if (!memcmp(chunk, "fmt ", 4) && size >= 16 && fread(fmt, 1, 16, f) == 16) {
                byte_rate = little_endian(fmt + 8, 4);
                size -= 16;
            } else if (!memcmp(chunk, "data", 4)) {
                if (byte_rate > 0)
                    result = size * 1000.0 / byte_rate;
                break;
            }
            if (fseek(f, size + (size & 1), SEEK_CUR) != 0)
                break;
        }
    }
    fclose(f);
    return result;
}

/* Copies the next word, or a "quoted" string, of *s into word and moves *s past it. */
static int next_word(const char **s, char *word, size_t size)
{
    const char *p = *s;
    size_t n = 0;
    char end = ' ';

    while (*p == ' ')
        p++;
    if (*p == '"') {
        end = '"';
        p++;
    }
    while (*p && *p != end) {
        if (n + 1 < size)
            word[n++] = *p;
        p++;
    }
    if (*p == '"')
        p++;
    word[n] = '\0';
    *s = p;
    return n > 0;
}

int mciSendString(const char *command, char *answer, int answer_length, void *callback)
{
    char verb[16], name[1024], word[256];
    const char *p = command;
    (void)callback;

    if (!next_word(&p, verb, sizeof verb) || !next_word(&p, name, sizeof name))
        return MCIERR_UNRECOGNIZED_COMMAND;

    if (!strcmp(verb, "open")) {
        double length;
        char *c;
        if (!next_word(&p, word, sizeof word) || strcmp(word, "alias") || !next_word(&p, word, sizeof word))
            return MCIERR_UNRECOGNIZED_COMMAND;
        if (open_alias[0])
            return MCIERR_DUPLICATE_ALIAS;
        for (c = name; *c; c++)
            if (*c == '\\')
                *c = '/';
        length = wav_length_ms(name);
        if (length < 0)
            return MCIERR_FILE_NOT_FOUND;
        strcpy(open_alias, word);
        length_ms = length;
        started_ms = -1;
        return 0;
    }

    if (!open_alias[0] || strcmp(name, open_alias))
        return MCIERR_INVALID_DEVICE_NAME;

    if (!strcmp(verb, "play")) {
        started_ms = now_ms();
        return 0;
    }
    if (!strcmp(verb, "close")) {
        open_alias[0] = '\0';
        return 0;
    }
    if (!strcmp(verb, "status") && next_word(&p, word, sizeof word) && !strcmp(word, "mode")) {
        const char *mode = started_ms >= 0 && now_ms() - started_ms < length_ms ? "playing" : "stopped";
        if (answer && answer_length > 0)
            snprintf(answer, answer_length, "%s", mode);
        return 0;
    }
    return MCIERR_UNRECOGNIZED_COMMAND;
}
