/*
 * Stand-in for QRCodeLib.dll, the native QR code library that Negocio/src/DLL_Integradora.vb
 * calls through Declare (FastQRCode in CrearCBB); the original cannot be had. Built as
 * libQRCodeLib.so and mapped for Mono by Negocio.dll.config. The code is made by libqrencode
 * and written as a 24-bit BMP. FullQRCode and QRCodeLibVer are declared but never called, so
 * they are not provided.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <qrencode.h>

#define SCALE 4   /* pixels per module */
#define MARGIN 4  /* quiet zone, in modules */

static void le(FILE *f, unsigned v, int n) { while (n--) { fputc(v & 0xFF, f); v >>= 8; } }

/* Writes text as a QR code (level M, byte mode) to the BMP file named by filename. An empty text
   (an unstamped document has no QR data), which libqrencode refuses, gives a blank square. */
void FastQRCode(const char *text, const char *filename) {
    QRcode *q = text && *text ? QRcode_encodeString(text, 0, QR_ECLEVEL_M, QR_MODE_8, 1) : NULL;
    int qw = q ? q->width : 21;  /* 21: the size of the smallest code */
    char *path; FILE *f; int w, row, y, x;
    if (!q && text && *text) return;
    path = strdup(filename ? filename : "");
    for (char *p = path; *p; p++) if (*p == '\\') *p = '/';  /* Windows path from the caller */
    if ((f = fopen(path, "wb"))) {
        w = (qw + 2 * MARGIN) * SCALE;
        row = (w * 3 + 3) & ~3;
        fputs("BM", f); le(f, 54 + row * w, 4); le(f, 0, 4); le(f, 54, 4);
        le(f, 40, 4); le(f, w, 4); le(f, w, 4); le(f, 1, 2); le(f, 24, 2);
        le(f, 0, 4); le(f, row * w, 4); le(f, 2835, 4); le(f, 2835, 4); le(f, 0, 4); le(f, 0, 4);
        for (y = w - 1; y >= 0; y--) {  /* bottom-up rows */
            int my = y / SCALE - MARGIN;
            for (x = 0; x < w; x++) {
                int mx = x / SCALE - MARGIN;
                int dark = q && mx >= 0 && my >= 0 && mx < qw && my < qw && (q->data[my * qw + mx] & 1);
                le(f, dark ? 0 : 0xFFFFFF, 3);
            }
            le(f, 0, row - w * 3);
        }
        fclose(f);
    }
    free(path);
    if (q) QRcode_free(q);
}
