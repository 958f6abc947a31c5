/* Stand-in for the Windows DLL lpac_codec_api (LPAC codec), which cannot be had here.
 * EncodeWaveFile stores a RIFF WAVE file in a plain .pac container of its own:
 *   "LPAC", version (int32), CRC-32 of the WAV (uint32), WAV length (uint32), the WAV bytes.
 * DecodePacFile checks the container and writes the WAV back. Both return the codes of
 * modLPAC's lpacEncoderReturn / lpacDecoderReturn. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

enum { enSuccessfull, enEncoderConstructionFailed, enFileOpenFailed, enEncodingFailed };
enum { deSuccessfull, deCRCFaild, deDecodingFailed, deDecoderConstructionFaild, deFileOpenFailed };

static uint32_t crc32(const unsigned char *p, size_t n)
{
    uint32_t c = 0xFFFFFFFFu;
    for (size_t i = 0; i < n; i++) {
        c ^= p[i];
        for (int k = 0; k < 8; k++)
            c = (c >> 1) ^ (0xEDB88320u & -(c & 1));
    }
    return ~c;
}

static unsigned char *read_all(const char *path, long *len)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    *len = ftell(f);
    fseek(f, 0, SEEK_SET);
    unsigned char *buf = malloc(*len > 0 ? *len : 1);
    if (buf && fread(buf, 1, *len, f) != (size_t)*len) { free(buf); buf = NULL; }
    fclose(f);
    return buf;
}

static void put32(unsigned char *p, uint32_t v)
{
    for (int i = 0; i < 4; i++) p[i] = (unsigned char)(v >> (8 * i));
}

static uint32_t get32(const unsigned char *p)
{
    return p[0] | p[1] << 8 | p[2] << 16 | (uint32_t)p[3] << 24;
}

int64_t EncodeWaveFile(const char *inFile, const char *outFile, int version, int compMode, int joint, int64_t ra)
{
    long len;
    unsigned char *wav = read_all(inFile, &len);
    if (!wav) return enFileOpenFailed;
    if (len < 12 || memcmp(wav, "RIFF", 4) || memcmp(wav + 8, "WAVE", 4)) { free(wav); return enEncodingFailed; }
    FILE *f = fopen(outFile, "wb");
    if (!f) { free(wav); return enFileOpenFailed; }
    unsigned char head[16];
    memcpy(head, "LPAC", 4);
    put32(head + 4, (uint32_t)version);
    put32(head + 8, crc32(wav, len));
    put32(head + 12, (uint32_t)len);
    int ok = fwrite(head, 1, 16, f) == 16 && fwrite(wav, 1, len, f) == (size_t)len;
    ok = fclose(f) == 0 && ok;
    free(wav);
    return ok ? enSuccessfull : enEncodingFailed;
}

int64_t DecodePacFile(const char *inFile, const char *outFile)
{
    long len;
    unsigned char *pac = read_all(inFile, &len);
    if (!pac) return deFileOpenFailed;
    if (len < 16 || memcmp(pac, "LPAC", 4) || get32(pac + 12) != (uint32_t)(len - 16)) { free(pac); return deDecodingFailed; }
    if (crc32(pac + 16, len - 16) != get32(pac + 8)) { free(pac); return deCRCFaild; }
    FILE *f = fopen(outFile, "wb");
    if (!f) { free(pac); return deFileOpenFailed; }
    int ok = fwrite(pac + 16, 1, len - 16, f) == (size_t)(len - 16);
    ok = fclose(f) == 0 && ok;
    free(pac);
    return ok ? deSuccessfull : deDecodingFailed;
}
