/*
 * Stand-in for CFDLib.dll, the native stamping engine that Negocio/src/DLL_Integradora.vb
 * calls through Declare; the original cannot be had. Built as libCFDLib.so and mapped for Mono
 * by Negocio.dll.config.
 *
 * Every call takes the path of an INI file written by the caller and writes its results back
 * into it: ErrorCad/ErrorExt in [Parametros] (empty on success), [Timbre] after stamping,
 * [Saldo] after a balance query, Fecha and NoCertificado in [Comprobante] after GeneraCFD.
 * Return values are the TError codes of DLL_Integradora (0 OK ... 7 ErrorGeneral).
 *
 * GeneraCFD/GeneraCFD2 write a CFDI 4.0 XML to XMLDestino and seal it (SHA-256 with RSA under
 * the CSD key, OpenSSL). The stamping service (TimbrarCFD, CancelarCFD, RecuperaAcuseCancelacion,
 * ConsultaSaldo, RecuperarCFD) is a local stand-in that keeps its records in one ledger file:
 * $CFDLIB_LEDGER if set, else cfdlib_ledger.txt in the folder holding libCFDLib.so. Its own
 * signing key (for SelloSAT) is made on first use as cfdlib_pac_key.pem beside the ledger.
 *
 * Ledger format: UTF-8 text, one line per stamped document, LF-terminated, 11 fields joined
 * by '|' (no field holds '|' or a line break, except the last, which runs to the line end):
 *   UUID|RfcEmisor|RfcReceptor|Total|TipoDeComprobante|FechaTimbrado|Estatus|FechaCancelacion|Motivo|FolioSustitucion|XML
 *   UUID            upper case, 8-4-4-4-12 hex
 *   Total           the Comprobante Total with two decimals ("0.00" for payments, TipoDeComprobante P)
 *   FechaTimbrado   yyyy-mm-ddThh:mm:ss, local time
 *   Estatus         Vigente or Cancelado
 *   FechaCancelacion, Motivo (01-04), FolioSustitucion: empty while Vigente
 *   XML             path of the stamped XML as written
 * Example:
 *   5F0C2D1A-...|EKU9003173C9|XAXX010101000|116.00|I|2024-05-01T10:00:00|Vigente||||/x/Factura_A1.xml
 */
#define _GNU_SOURCE
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <stdarg.h>
#include <time.h>
#include <math.h>
#include <dlfcn.h>
#include <fcntl.h>
#include <unistd.h>
#include <sys/file.h>
#include <sys/stat.h>
#include <openssl/evp.h>
#include <openssl/x509.h>
#include <openssl/pem.h>
#include <openssl/err.h>
#include <openssl/rand.h>
#include <openssl/bn.h>
#include <openssl/crypto.h>

enum { OK, ARCH_NO_ENCONTRADO, DATO_OBLIGATORIO, PROBLEMAS_CERTIFICADO, VIGENCIA_CERTIFICADO,
       LLAVE_PRIVADA, VERSION_CFD_INVALIDA, ERROR_GENERAL };

#define RFC_PAC "AAA010101AAA"              /* RfcProvCertif of the local stand-in service */
#define NO_CERT_SAT "30001000000500003456"  /* NoCertificadoSAT of its signing key */
#define TIMBRES_ASIGNADOS 1000              /* stamps allotted per emitter RFC */

/* ---- allocations freed at the end of each exported call ---- */
static void **pool; static int npool, cpool;
static void *keep(void *p) {
    if (npool == cpool) { cpool = cpool ? 2 * cpool : 256; pool = realloc(pool, cpool * sizeof *pool); }
    return pool[npool++] = p;
}
static void pool_free(void) { while (npool) free(pool[--npool]); }
static char *kdup(const char *s) { return keep(strdup(s ? s : "")); }
static char *kfmt(const char *fmt, ...) {
    va_list a; char *s;
    va_start(a, fmt);
    if (vasprintf(&s, fmt, a) < 0) s = strdup("");
    va_end(a);
    return keep(s);
}

/* ---- string builder ---- */
typedef struct { char *s; size_t n, cap; } SB;
static void sb_put(SB *b, const char *s, size_t len) {
    if (b->n + len + 1 > b->cap) { b->cap = (b->n + len + 1) * 2; b->s = realloc(b->s, b->cap); }
    memcpy(b->s + b->n, s, len); b->n += len; b->s[b->n] = 0;
}
static void sb_add(SB *b, const char *s) { if (s) sb_put(b, s, strlen(s)); }
static char *sb_str(SB *b) {  /* hands the text to the pool and empties the builder */
    char *s;
    if (!b->s) sb_put(b, "", 0);
    s = b->s; b->s = NULL; b->n = b->cap = 0;
    return keep(s);
}
static void sb_esc(SB *b, const char *s) {
    for (; *s; s++) switch (*s) {
        case '&': sb_add(b, "&amp;"); break;
        case '<': sb_add(b, "&lt;"); break;
        case '>': sb_add(b, "&gt;"); break;
        case '"': sb_add(b, "&quot;"); break;
        case '\'': sb_add(b, "&apos;"); break;
        default: sb_put(b, s, 1);
    }
}

/* ---- errors and last values, read by the getters ---- */
static char *g_err, *g_errext, *g_cadena, *g_sello;
static void setg(char **g, const char *v) { free(*g); *g = strdup(v ? v : ""); }
static int fail(int code, const char *cad, const char *ext) {
    char ossl[256] = "";
    unsigned long e = ERR_get_error();
    if (e) ERR_error_string_n(e, ossl, sizeof ossl);
    ERR_clear_error();
    setg(&g_err, cad);
    setg(&g_errext, kfmt("CFDLib error %d: %s%s%s", code, ext ? ext : cad, *ossl ? " / " : "", ossl));
    return code;
}

/* ---- text helpers ---- */
static char *fixpath(const char *p) {  /* the callers build Windows paths with '\' */
    char *s = kdup(p), *q;
    for (q = s; *q; q++) if (*q == '\\') *q = '/';
    return s;
}
static char *norm(const char *s) {  /* trim and collapse white space, as the SAT's XSLT does */
    char *r = kdup(s), *o = r; int sp = 0;
    for (; *s; s++) {
        if (*s == ' ' || *s == '\t' || *s == '\r' || *s == '\n') { sp = o != r; continue; }
        if (sp) *o++ = ' ';
        sp = 0; *o++ = *s;
    }
    *o = 0;
    return r;
}
static int parse_num(const char *s, double *out) {  /* locale independent */
    double v = 0, f = 0.1; int neg = 0, dig = 0;
    if (*s == '-' || *s == '+') neg = *s++ == '-';
    for (; *s >= '0' && *s <= '9'; s++, dig++) v = v * 10 + (*s - '0');
    if (*s == '.' || *s == ',') for (s++; *s >= '0' && *s <= '9'; s++, dig++, f /= 10) v += (*s - '0') * f;
    if (*s || !dig) return 0;
    *out = neg ? -v : v;
    return 1;
}
static char *fmtd(double v, int dec) {
    long long sc = dec == 2 ? 100 : 1000000, q = llround(fabs(v) * sc);
    return kfmt("%s%lld.%0*lld", v < 0 && q ? "-" : "", q / sc, dec, q % sc);
}
static char *now_str(void) {
    char buf[32]; time_t t = time(NULL); struct tm tm;
    localtime_r(&t, &tm);
    strftime(buf, sizeof buf, "%Y-%m-%dT%H:%M:%S", &tm);
    return kdup(buf);
}
static char *read_all(const char *path, size_t *len) {
    FILE *f = fopen(path, "rb"); char *s; long n;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END); n = ftell(f); rewind(f);
    s = keep(malloc(n + 1));
    *len = fread(s, 1, n, f); s[*len] = 0;
    fclose(f);
    return s;
}
static int utf8_ok(const unsigned char *s, size_t n) {
    size_t i = 0;
    while (i < n) {
        int k = s[i] < 0x80 ? 0 : (s[i] & 0xE0) == 0xC0 ? 1 : (s[i] & 0xF0) == 0xE0 ? 2 : (s[i] & 0xF8) == 0xF0 ? 3 : -1;
        if (k < 0 || i + k >= n) return 0;
        for (i++; k > 0; k--, i++) if ((s[i] & 0xC0) != 0x80) return 0;
    }
    return 1;
}

/* ---- minimal INI file: lines kept as they are, UTF-8 inside ---- */
typedef struct { char **l; int n, cap, bom, crlf, latin1; char *path; } Ini;
static Ini *I;  /* the INI of the call in progress */

static void ini_insert(Ini *f, int at, const char *line) {
    if (f->n == f->cap) { f->cap = f->cap ? 2 * f->cap : 64; f->l = realloc(f->l, f->cap * sizeof *f->l); }
    memmove(f->l + at + 1, f->l + at, (f->n - at) * sizeof *f->l);
    f->l[at] = strdup(line); f->n++;
}
static Ini *ini_load(const char *path) {
    size_t n; char *s = read_all(path, &n), *p, *e;
    Ini *f;
    if (!s) return NULL;
    f = calloc(1, sizeof *f);
    f->path = strdup(path);
    if (n >= 3 && !memcmp(s, "\xEF\xBB\xBF", 3)) { f->bom = 1; s += 3; n -= 3; }
    if (!utf8_ok((unsigned char *)s, n)) {  /* ANSI (Latin-1) file: work in UTF-8 */
        SB b = {0}; size_t i;
        for (i = 0; i < n; i++) {
            unsigned char c = s[i], u[2] = { 0xC0 | c >> 6, 0x80 | (c & 0x3F) };
            if (c < 0x80) sb_put(&b, (char *)&c, 1); else sb_put(&b, (char *)u, 2);
        }
        n = b.n; s = sb_str(&b); f->latin1 = 1;
    }
    f->crlf = strstr(s, "\r\n") != NULL;
    for (p = s; p < s + n; p = e + 1) {
        e = strchr(p, '\n'); if (!e) e = s + n;
        *e = 0;
        if (e > p && e[-1] == '\r') e[-1] = 0;
        ini_insert(f, f->n, p);
    }
    return f;
}
static int ini_save(Ini *f) {
    FILE *o = fopen(f->path, "wb"); int i;
    if (!o) return 0;
    if (f->bom) fputs("\xEF\xBB\xBF", o);
    for (i = 0; i < f->n; i++) {
        const unsigned char *c = (unsigned char *)f->l[i];
        if (!f->latin1) fputs(f->l[i], o);
        else for (; *c; c++) {  /* back to Latin-1 */
            if (*c < 0x80) fputc(*c, o);
            else if ((*c & 0xE0) == 0xC0) { fputc(((c[0] & 0x1F) << 6 | (c[1] & 0x3F)) & 0xFF, o); c++; }
            else if ((*c & 0xC0) != 0x80) fputc('?', o);
        }
        fputs(f->crlf ? "\r\n" : "\n", o);
    }
    return fclose(o) == 0;
}
static void ini_free(Ini *f) {
    int i;
    if (!f) return;
    for (i = 0; i < f->n; i++) free(f->l[i]);
    free(f->l); free(f->path); free(f);
}
static int hdr(const char *l, const char *sec) {  /* 1 if l is a section header ([sec] when sec given) */
    const char *e; size_t n;
    while (*l == ' ' || *l == '\t') l++;
    if (*l != '[' || !(e = strchr(l, ']'))) return 0;
    if (!sec) return 1;
    for (l++; *l == ' '; l++) ;
    while (e > l && e[-1] == ' ') e--;
    n = strlen(sec);
    return (size_t)(e - l) == n && !strncasecmp(l, sec, n);
}
static int sec_start(Ini *f, const char *sec) {
    int i;
    for (i = 0; i < f->n; i++) if (hdr(f->l[i], sec)) return i;
    return -1;
}
static int sec_end(Ini *f, int start) {
    int i;
    for (i = start + 1; i < f->n; i++) if (hdr(f->l[i], NULL)) break;
    return i;
}
static int key_line(Ini *f, const char *sec, const char *key) {
    int s = sec_start(f, sec), e, i; size_t n = strlen(key);
    if (s < 0) return -1;
    for (e = sec_end(f, s), i = s + 1; i < e; i++) {
        const char *l = f->l[i], *eq = strchr(l, '='), *k;
        while (*l == ' ' || *l == '\t') l++;
        if (!eq || *l == ';') continue;
        for (k = eq; k > l && (k[-1] == ' ' || k[-1] == '\t'); k--) ;
        if ((size_t)(k - l) == n && !strncasecmp(l, key, n)) return i;
    }
    return -1;
}
static const char *ini_raw(Ini *f, const char *sec, const char *key) {  /* NULL when the key is missing */
    int i = key_line(f, sec, key); char *v, *o, *p;
    if (i < 0) return NULL;
    v = kdup(strchr(f->l[i], '=') + 1);
    while (*v == ' ' || *v == '\t') v++;
    for (o = v + strlen(v); o > v && (o[-1] == ' ' || o[-1] == '\t'); ) *--o = 0;
    for (p = o = v; *p; p++) { *o++ = *p; if (p[0] == '"' && p[1] == '"') p++; }  /* "" stands for " */
    *o = 0;
    return v;
}
static void ini_set(Ini *f, const char *sec, const char *key, const char *val) {
    char *line = kfmt("%s=%s", key, val), *q;
    int s = sec_start(f, sec), i, e;
    for (q = line; *q; q++) if (*q == '\r' || *q == '\n') *q = ' ';
    if (s < 0) {
        if (f->n && *f->l[f->n - 1]) ini_insert(f, f->n, "");
        ini_insert(f, f->n, kfmt("[%s]", sec));
        ini_insert(f, f->n, line);
        return;
    }
    if ((i = key_line(f, sec, key)) >= 0) { free(f->l[i]); f->l[i] = strdup(line); return; }
    for (e = sec_end(f, s); e > s + 1 && !*f->l[e - 1]; e--) ;
    ini_insert(f, e, line);
}
static const char *V(const char *sec, const char *key) { const char *r = ini_raw(I, sec, key); return r ? norm(r) : ""; }
static int H(const char *sec, const char *key) { return ini_raw(I, sec, key) != NULL; }
static int count(const char *sec, const char *fmt) {  /* how many of fmt with 1, 2, ... are non-empty */
    int k = 1;
    while (*V(sec, kfmt(fmt, k))) k++;
    return k - 1;
}

/* ---- OpenSSL: certificate, key, seal ---- */
static char *b64(const unsigned char *d, int n) {
    char *o = keep(malloc(4 * ((n + 2) / 3) + 1));
    EVP_EncodeBlock((unsigned char *)o, d, n);
    return o;
}
static X509 *read_cert(const char *path, int *missing) {
    FILE *f = fopen(path, "rb"); X509 *x;
    *missing = !f;
    if (!f) return NULL;
    if (!(x = d2i_X509_fp(f, NULL))) { rewind(f); x = PEM_read_X509(f, NULL, NULL, NULL); }
    fclose(f);
    return x;
}
static EVP_PKEY *read_key(const char *path, const char *pass, int *missing) {
    FILE *f = fopen(path, "rb"); EVP_PKEY *k;
    *missing = !f;
    if (!f) return NULL;
    if (!(k = d2i_PKCS8PrivateKey_fp(f, NULL, NULL, (void *)pass))) {
        rewind(f); k = PEM_read_PrivateKey(f, NULL, NULL, (void *)pass);
    }
    fclose(f);
    return k;
}
/* The SAT NoCertificado: the serial number's hex digits at even positions (the serial is ASCII). */
static char *no_certificado(X509 *x) {
    BIGNUM *bn = ASN1_INTEGER_to_BN(X509_get_serialNumber(x), NULL);
    char *h = BN_bn2hex(bn), *r = kdup(h), *o = r, *p;
    for (p = h + 1; p < h + strlen(h); p += 2) *o++ = *p;
    *o = 0;
    OPENSSL_free(h); BN_free(bn);
    return r;
}
static char *sign(EVP_PKEY *k, const char *data) {
    EVP_MD_CTX *c = EVP_MD_CTX_new(); size_t n = EVP_PKEY_get_size(k);
    unsigned char *sig = keep(malloc(n)); char *r = NULL;
    if (EVP_DigestSignInit(c, NULL, EVP_sha256(), NULL, k) == 1 &&
        EVP_DigestSign(c, sig, &n, (const unsigned char *)data, strlen(data)) == 1) r = b64(sig, n);
    EVP_MD_CTX_free(c);
    return r;
}
/* Opens the CSD: certificate (present, readable, in force) and key (password), which must match. */
static int load_csd(const char *cer, const char *key, const char *pass, X509 **x, EVP_PKEY **k) {
    int missing;
    cer = fixpath(cer); key = fixpath(key);
    if (!*cer) return fail(DATO_OBLIGATORIO, "Falta el archivo del certificado (Certificado).", NULL);
    if (!(*x = read_cert(cer, &missing)))
        return missing ? fail(ARCH_NO_ENCONTRADO, kfmt("No se encuentra el archivo del certificado %s", cer), NULL)
                       : fail(PROBLEMAS_CERTIFICADO, kfmt("El archivo %s no es un certificado válido.", cer), NULL);
    if (X509_cmp_current_time(X509_get0_notBefore(*x)) >= 0 || X509_cmp_current_time(X509_get0_notAfter(*x)) <= 0)
        return fail(VIGENCIA_CERTIFICADO, "El certificado no está vigente.", NULL);
    if (!*key) return fail(DATO_OBLIGATORIO, "Falta el archivo de la llave privada (LlavePrivada).", NULL);
    if (!(*k = read_key(key, pass ? pass : "", &missing)))
        return missing ? fail(ARCH_NO_ENCONTRADO, kfmt("No se encuentra el archivo de la llave privada %s", key), NULL)
                       : fail(LLAVE_PRIVADA, "No se pudo abrir la llave privada: la contraseña es incorrecta o el archivo no es una llave.", NULL);
    if (X509_check_private_key(*x, *k) != 1)
        return fail(PROBLEMAS_CERTIFICADO, "La llave privada no corresponde al certificado.", NULL);
    return OK;
}

/* ---- CFDI 4.0 ---- */
static int calc;  /* CalcularImportes=SI: amounts are written with two decimals */

/* Writes attributes to x (XML) and their values to c (original string) in the given order.
   names: space separated; "$Name" is an amount, "%Name" a rate (six decimals), "Attr=Key" maps
   an attribute to another key. The INI key is pre + Key + suf; empty values are left out. */
static void emit(SB *x, SB *c, const char *sec, const char *pre, const char *suf, const char *names) {
    const char *p = names;
    while (*p) {
        char item[96], *nm = item, *eq, kind = 0; const char *e, *v; double d;
        while (*p == ' ') p++;
        for (e = p; *e && *e != ' '; e++) ;
        if (e == p) break;
        snprintf(item, sizeof item, "%.*s", (int)(e - p), p); p = e;
        if (*nm == '$' || *nm == '%') kind = *nm++;
        if ((eq = strchr(nm, '='))) *eq++ = 0;
        v = V(sec, kfmt("%s%s%s", pre, eq ? eq : nm, suf));
        if (*v && kind && parse_num(v, &d)) { if (kind == '%') v = fmtd(d, 6); else if (calc) v = fmtd(d, 2); }
        if (!*v) continue;
        sb_add(x, " "); sb_add(x, nm); sb_add(x, "=\""); sb_esc(x, v); sb_add(x, "\"");
        if (c) { sb_add(c, "|"); sb_add(c, v); }
    }
}
/* <wrap><tag attrs/>...</wrap>, one tag for each k = 1, 2, ... while its key0 is set. The key is
   pre + name + k (concept taxes: TrasladoBase1) or, with mid, pre + k + name (payments). */
static void emit_list(SB *x, SB *c, const char *sec, const char *wrap, const char *tag, const char *pre,
                      int mid, const char *key0, const char *names) {
    int k, n = count(sec, mid ? kfmt("%s%%d%s", pre, key0) : kfmt("%s%s%%d", pre, key0));
    if (!n) return;
    sb_add(x, kfmt("<%s>\n", wrap));
    for (k = 1; k <= n; k++) {
        sb_add(x, kfmt("<%s", tag));
        if (mid) emit(x, c, sec, kfmt("%s%d", pre, k), "", names);
        else emit(x, c, sec, pre, kfmt("%d", k), names);
        sb_add(x, "/>\n");
    }
    sb_add(x, kfmt("</%s>\n", wrap));
}

static int genera(const char *pass) {
    X509 *x = NULL; EVP_PKEY *k = NULL;
    SB h = {0}, b = {0}, c = {0};
    const char *xmlp = fixpath(V("Parametros", "XMLDestino")), *tipo = V("Comprobante", "TipoDeComprobante"), *s;
    unsigned char *der = NULL; int derlen, n, m, rc, pagos = sec_start(I, "RecepcionDePagos") >= 0;
    char *cad, *sello; FILE *o;

    setg(&g_cadena, ""); setg(&g_sello, "");
    if (strcmp(V("Comprobante", "Version"), "4.0"))
        return fail(VERSION_CFD_INVALIDA, kfmt("Versión de CFDI no soportada: '%s' (se espera 4.0).", V("Comprobante", "Version")), NULL);
    if (!*xmlp) return fail(DATO_OBLIGATORIO, "Falta XMLDestino en [Parametros].", NULL);
    if (!*tipo || !*V("Emisor", "Rfc") || !*V("Receptor", "Rfc") || sec_start(I, "Concepto1") < 0)
        return fail(DATO_OBLIGATORIO, "Faltan datos obligatorios: TipoDeComprobante, Rfc del emisor y del receptor y al menos un concepto.", NULL);
    if ((rc = load_csd(V("Parametros", "Certificado"), V("Parametros", "LlavePrivada"), pass, &x, &k))) goto out;
    calc = !strcasecmp(V("Parametros", "CalcularImportes"), "SI") && strcmp(tipo, "P");
    if (!*V("Comprobante", "Fecha")) ini_set(I, "Comprobante", "Fecha", now_str());
    ini_set(I, "Comprobante", "NoCertificado", no_certificado(x));

    emit(&h, &c, "Comprobante", "", "", "Version Serie Folio Fecha FormaPago NoCertificado CondicionesDePago $SubTotal "
         "$Descuento Moneda TipoCambio $Total TipoDeComprobante Exportacion MetodoPago LugarExpedicion Confirmacion");
    if (*V("Comprobante", "GlobalPeriodicidad")) {
        sb_add(&b, "<cfdi:InformacionGlobal");
        emit(&b, &c, "Comprobante", "Global", "", "Periodicidad Meses Año=Ano");
        sb_add(&b, "/>\n");
    }
    for (n = 1; H("Comprobante", kfmt("CFDIRelacionados%dTipoRelacion", n)); n++) {
        SB u = {0}, uc = {0};
        for (m = 1; H("Comprobante", s = kfmt("CFDIRelacionados%dCfdiRelacionado%d", n, m)); m++)
            if (*V("Comprobante", s)) { sb_add(&u, "<cfdi:CfdiRelacionado"); emit(&u, &uc, "Comprobante", s, "", "UUID="); sb_add(&u, "/>\n"); }
        if (!u.n) continue;
        sb_add(&b, "<cfdi:CfdiRelacionados");
        emit(&b, &c, "Comprobante", kfmt("CFDIRelacionados%d", n), "", "TipoRelacion");
        sb_add(&b, ">\n"); sb_add(&b, sb_str(&u)); sb_add(&b, "</cfdi:CfdiRelacionados>\n");
        sb_add(&c, sb_str(&uc));
    }
    sb_add(&b, "<cfdi:Emisor");
    emit(&b, &c, "Emisor", "", "", "Rfc Nombre RegimenFiscal FacAtrAdquirente");
    sb_add(&b, "/>\n<cfdi:Receptor");
    emit(&b, &c, "Receptor", "", "", "Rfc Nombre DomicilioFiscalReceptor ResidenciaFiscal NumRegIdTrib RegimenFiscalReceptor UsoCFDI");
    sb_add(&b, "/>\n<cfdi:Conceptos>\n");
    for (n = 1; sec_start(I, s = kfmt("Concepto%d", n)) >= 0; n++) {
        sb_add(&b, "<cfdi:Concepto");
        emit(&b, &c, s, "", "", "ClaveProdServ NoIdentificacion Cantidad ClaveUnidad Unidad Descripcion $ValorUnitario $Importe $Descuento ObjetoImp");
        sb_add(&b, ">\n");
        if (count(s, "TrasladoImpuesto%d") || count(s, "RetencionImpuesto%d")) {
            sb_add(&b, "<cfdi:Impuestos>\n");
            emit_list(&b, &c, s, "cfdi:Traslados", "cfdi:Traslado", "Traslado", 0, "Impuesto", "$Base Impuesto TipoFactor %TasaOCuota $Importe");
            emit_list(&b, &c, s, "cfdi:Retenciones", "cfdi:Retencion", "Retencion", 0, "Impuesto", "$Base Impuesto TipoFactor %TasaOCuota $Importe");
            sb_add(&b, "</cfdi:Impuestos>\n");
        }
        for (m = 1; *V(s, kfmt("Predial%d", m)); m++) {
            sb_add(&b, "<cfdi:CuentaPredial");
            emit(&b, &c, s, "Predial", kfmt("%d", m), "Numero=");
            sb_add(&b, "/>\n");
        }
        sb_add(&b, "</cfdi:Concepto>\n");
    }
    sb_add(&b, "</cfdi:Conceptos>\n");
    if (sec_start(I, "Impuestos") >= 0) {  /* original string: retentions, their total, transfers, their total */
        SB a = {0}, cr = {0}, ct = {0}, l = {0};
        emit(&a, &cr, "Impuestos", "", "", "$TotalImpuestosRetenidos");
        emit(&a, &ct, "Impuestos", "", "", "$TotalImpuestosTrasladados");
        emit_list(&l, &c, "Impuestos", "cfdi:Retenciones", "cfdi:Retencion", "Retencion", 0, "Impuesto", "Impuesto $Importe");
        sb_add(&c, sb_str(&cr));
        emit_list(&l, &c, "Impuestos", "cfdi:Traslados", "cfdi:Traslado", "Traslado", 0, "Impuesto", "$Base Impuesto TipoFactor %TasaOCuota $Importe");
        sb_add(&c, sb_str(&ct));
        if (a.n || l.n) { sb_add(&b, "<cfdi:Impuestos"); sb_add(&b, sb_str(&a)); sb_add(&b, ">\n"); sb_add(&b, sb_str(&l)); sb_add(&b, "</cfdi:Impuestos>\n"); }
    }
    if (pagos) {
        sb_add(&b, "<cfdi:Complemento>\n<pago20:Pagos Version=\"2.0\">\n<pago20:Totales");
        sb_add(&c, "|2.0");
        emit(&b, &c, "RecepcionDePagos", "", "", "TotalRetencionesIVA TotalRetencionesISR TotalRetencionesIEPS TotalTrasladosBaseIVA16 "
             "TotalTrasladosImpuestoIVA16 TotalTrasladosBaseIVA8 TotalTrasladosImpuestoIVA8 TotalTrasladosBaseIVA0 "
             "TotalTrasladosImpuestoIVA0 TotalTrasladosBaseIVAExento MontoTotalPagos");
        sb_add(&b, "/>\n");
        for (n = 1; sec_start(I, s = kfmt("RecepcionDePagos%d", n)) >= 0; n++) {
            sb_add(&b, "<pago20:Pago");
            emit(&b, &c, s, "", "", "FechaPago FormaDePagoP MonedaP TipoCambioP Monto NumOperacion RfcEmisorCtaOrd NomBancoOrdExt "
                 "CtaOrdenante RfcEmisorCtaBen CtaBeneficiario TipoCadPago CertPago CadPago SelloPago");
            sb_add(&b, ">\n");
            for (m = 1; *V(s, kfmt("DocumentoRelacionado%dIdDocumento", m)); m++) {
                const char *pre = kfmt("DocumentoRelacionado%d", m);
                sb_add(&b, "<pago20:DoctoRelacionado");
                emit(&b, &c, s, pre, "", "IdDocumento Serie Folio MonedaDR EquivalenciaDR NumParcialidad ImpSaldoAnt ImpPagado ImpSaldoInsoluto ObjetoImpDR");
                sb_add(&b, ">\n");
                if (count(s, kfmt("%sImpuestosDRRetencionesDR%%dImpuestoDR", pre)) || count(s, kfmt("%sImpuestosDRTrasladosDR%%dImpuestoDR", pre))) {
                    sb_add(&b, "<pago20:ImpuestosDR>\n");
                    emit_list(&b, &c, s, "pago20:RetencionesDR", "pago20:RetencionDR", kfmt("%sImpuestosDRRetencionesDR", pre), 1, "ImpuestoDR",
                              "BaseDR ImpuestoDR TipoFactorDR %TasaOCuotaDR ImporteDR");
                    emit_list(&b, &c, s, "pago20:TrasladosDR", "pago20:TrasladoDR", kfmt("%sImpuestosDRTrasladosDR", pre), 1, "ImpuestoDR",
                              "BaseDR ImpuestoDR TipoFactorDR %TasaOCuotaDR ImporteDR");
                    sb_add(&b, "</pago20:ImpuestosDR>\n");
                }
                sb_add(&b, "</pago20:DoctoRelacionado>\n");
            }
            if (count(s, "ImpuestosPRetencionesP%dImpuestoP") || count(s, "ImpuestosPTrasladosP%dImpuestoP")) {
                sb_add(&b, "<pago20:ImpuestosP>\n");
                emit_list(&b, &c, s, "pago20:RetencionesP", "pago20:RetencionP", "ImpuestosPRetencionesP", 1, "ImpuestoP", "ImpuestoP ImporteP");
                emit_list(&b, &c, s, "pago20:TrasladosP", "pago20:TrasladoP", "ImpuestosPTrasladosP", 1, "ImpuestoP",
                          "BaseP ImpuestoP TipoFactorP %TasaOCuotaP ImporteP");
                sb_add(&b, "</pago20:ImpuestosP>\n");
            }
            sb_add(&b, "</pago20:Pago>\n");
        }
        sb_add(&b, "</pago20:Pagos>\n</cfdi:Complemento>\n");
    }

    cad = kfmt("|%s||", sb_str(&c));
    if (!(sello = sign(k, cad))) { rc = fail(LLAVE_PRIVADA, "No se pudo sellar el comprobante con la llave privada.", NULL); goto out; }
    setg(&g_cadena, cad); setg(&g_sello, sello);
    derlen = i2d_X509(x, &der);
    if (!(o = fopen(xmlp, "wb"))) { rc = fail(ERROR_GENERAL, kfmt("No se pudo escribir el archivo %s", xmlp), NULL); goto out; }
    fprintf(o, "<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n<cfdi:Comprobante xmlns:cfdi=\"http://www.sat.gob.mx/cfd/4\" "
            "xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"%s xsi:schemaLocation=\"http://www.sat.gob.mx/cfd/4 "
            "http://www.sat.gob.mx/sitio_internet/cfd/4/cfdv40.xsd%s\"%s Sello=\"%s\" Certificado=\"%s\">\n%s</cfdi:Comprobante>\n",
            pagos ? " xmlns:pago20=\"http://www.sat.gob.mx/Pagos20\"" : "",
            pagos ? " http://www.sat.gob.mx/Pagos20 http://www.sat.gob.mx/sitio_internet/cfd/Pagos/Pagos20.xsd" : "",
            sb_str(&h), sello, b64(der, derlen), sb_str(&b));
    rc = fclose(o) ? fail(ERROR_GENERAL, kfmt("No se pudo escribir el archivo %s", xmlp), NULL) : OK;
out:
    sb_str(&h); sb_str(&b); sb_str(&c);
    OPENSSL_free(der); X509_free(x); EVP_PKEY_free(k);
    return rc;
}

/* ---- the ledger of the local stamping service ---- */
enum { L_UUID, L_RFCE, L_RFCR, L_TOTAL, L_TIPO, L_FECHA, L_ESTATUS, L_FCANC, L_MOTIVO, L_FSUST, L_XML, L_N };

static char *ledger_path(void) {
    const char *e = getenv("CFDLIB_LEDGER"); Dl_info d; char *p, *sl;
    if (e && *e) return kdup(e);
    if (!dladdr((void *)ledger_path, &d) || !d.dli_fname) return kdup("cfdlib_ledger.txt");
    p = kdup(d.dli_fname);
    if ((sl = strrchr(p, '/'))) { sl[1] = 0; return kfmt("%scfdlib_ledger.txt", p); }
    return kdup("cfdlib_ledger.txt");
}
static int led_open(char **text) {  /* opened and locked; the whole text in *text */
    int fd = open(ledger_path(), O_RDWR | O_CREAT, 0644); SB b = {0}; char buf[4096]; ssize_t r;
    if (fd < 0) return -1;
    flock(fd, LOCK_EX);
    while ((r = read(fd, buf, sizeof buf)) > 0) sb_put(&b, buf, r);
    *text = sb_str(&b);
    return fd;
}
static int led_split(const char *line, char **f) {
    char *s = kdup(line); int i;
    for (i = 0; i < L_N; i++) {
        char *bar = i < L_N - 1 ? strchr(s, '|') : NULL;
        f[i] = s;
        if (bar) { *bar = 0; s = bar + 1; } else s += strlen(s);
    }
    return *f[L_UUID] != 0;
}
/* Finds uuid: its fields in f, the byte range of its line in off and len. */
static int led_find(const char *text, const char *uuid, char **f, size_t *off, size_t *len) {
    const char *p = text, *e;
    for (; *p; p = *e ? e + 1 : e) {
        e = strchr(p, '\n'); if (!e) e = p + strlen(p);
        if (led_split(kfmt("%.*s", (int)(e - p), p), f) && !strcasecmp(f[L_UUID], uuid)) {
            *off = p - text; *len = e - p; return 1;
        }
    }
    return 0;
}
static int led_count(const char *text, const char *rfc) {
    const char *p = text, *e; char *f[L_N]; int n = 0;
    for (; *p; p = *e ? e + 1 : e) {
        e = strchr(p, '\n'); if (!e) e = p + strlen(p);
        if (led_split(kfmt("%.*s", (int)(e - p), p), f) && !strcasecmp(f[L_RFCE], rfc)) n++;
    }
    return n;
}
static char *led_field(const char *v) {
    char *s = kdup(v), *q;
    for (q = s; *q; q++) if (*q == '|' || *q == '\r' || *q == '\n') *q = ' ';
    return s;
}
static char *led_line(char **f) {
    SB b = {0}; int i;
    for (i = 0; i < L_N; i++) { if (i) sb_add(&b, "|"); sb_add(&b, i < L_XML ? led_field(f[i]) : f[i]); }
    return sb_str(&b);
}
static int led_write(int fd, const char *s) {
    size_t n = strlen(s);
    return ftruncate(fd, 0) == 0 && pwrite(fd, s, n, 0) == (ssize_t)n;
}
/* Opens the ledger and finds the document named by the request section; checks the emitter. */
static int led_doc(const char *sec, int *fd, char **text, char **f, size_t *off, size_t *len) {
    const char *uuid = V(sec, "UUID"), *rfc = *V(sec, "RFC") ? V(sec, "RFC") : V(sec, "RFCEmisor");
    if (!*uuid) return fail(DATO_OBLIGATORIO, kfmt("Falta el UUID en [%s].", sec), NULL);
    if ((*fd = led_open(text)) < 0) return fail(ERROR_GENERAL, kfmt("No se puede abrir el registro del servicio %s", ledger_path()), NULL);
    if (!led_find(*text, uuid, f, off, len)) return fail(ERROR_GENERAL, kfmt("El UUID %s no fue timbrado por este servicio.", uuid), NULL);
    if (*rfc && strcasecmp(rfc, f[L_RFCE]))
        return fail(ERROR_GENERAL, kfmt("El UUID %s no corresponde al emisor %s.", uuid, rfc), NULL);
    return OK;
}
static const char *pac_sec(void) { const char *p = V("Parametros", "PAC"); return *p ? p : "ECODEX"; }

static EVP_PKEY *pac_key(void) {  /* the stand-in service's own signing key, made on first use */
    char *p = ledger_path(), *sl = strrchr(p, '/'), *path; FILE *f; EVP_PKEY *k = NULL;
    path = sl ? kfmt("%.*scfdlib_pac_key.pem", (int)(sl - p + 1), p) : kdup("cfdlib_pac_key.pem");
    if ((f = fopen(path, "rb"))) { k = PEM_read_PrivateKey(f, NULL, NULL, NULL); fclose(f); }
    if (!k && (k = EVP_RSA_gen(2048)) && (f = fopen(path, "wb"))) {
        PEM_write_PrivateKey(f, k, NULL, NULL, 0, NULL, NULL); fclose(f); chmod(path, 0600);
    }
    return k;
}

static int timbra(const char *unused) {
    const char *xmlp = fixpath(V("Parametros", "XMLDestino")), *rfce = V("Emisor", "Rfc"), *p, *q;
    size_t n; char *xml = *xmlp ? read_all(xmlp, &n) : NULL, *f[L_N], *text, *sello, *uuid, *fecha, *cad, *sat, *tfd;
    unsigned char u[16]; double tot; int fd, rc = OK; EVP_PKEY *k; SB o = {0};
    (void)unused;
    if (!xml) return fail(ARCH_NO_ENCONTRADO, kfmt("No se encuentra el XML a timbrar %s", xmlp), NULL);
    if (!strstr(xml, "<cfdi:Comprobante") || !(p = strstr(xml, " Sello=\"")) || !(q = strchr(p + 8, '"')) || q == p + 8)
        return fail(DATO_OBLIGATORIO, "El XML no es un CFDI sellado.", NULL);
    if (strstr(xml, "TimbreFiscalDigital")) return fail(ERROR_GENERAL, "El comprobante ya está timbrado.", NULL);
    sello = kfmt("%.*s", (int)(q - p - 8), p + 8);
    if (!*rfce) return fail(DATO_OBLIGATORIO, "Falta el Rfc del emisor.", NULL);
    if (!(k = pac_key())) return fail(ERROR_GENERAL, "No se pudo preparar la llave del servicio de timbrado.", NULL);
    RAND_bytes(u, 16); u[6] = (u[6] & 0x0F) | 0x40; u[8] = (u[8] & 0x3F) | 0x80;
    uuid = kfmt("%02X%02X%02X%02X-%02X%02X-%02X%02X-%02X%02X-%02X%02X%02X%02X%02X%02X", u[0], u[1], u[2], u[3], u[4],
                u[5], u[6], u[7], u[8], u[9], u[10], u[11], u[12], u[13], u[14], u[15]);
    fecha = now_str();
    cad = kfmt("||1.1|%s|%s|%s|%s|%s||", uuid, fecha, RFC_PAC, sello, NO_CERT_SAT);
    sat = sign(k, cad);
    EVP_PKEY_free(k);
    if (!sat) return fail(ERROR_GENERAL, "No se pudo generar el sello del SAT.", NULL);
    if ((fd = led_open(&text)) < 0) return fail(ERROR_GENERAL, kfmt("No se puede abrir el registro del servicio %s", ledger_path()), NULL);
    if (led_count(text, rfce) >= TIMBRES_ASIGNADOS) { rc = fail(ERROR_GENERAL, "No hay timbres disponibles.", NULL); goto out; }

    tfd = kfmt("<tfd:TimbreFiscalDigital xmlns:tfd=\"http://www.sat.gob.mx/TimbreFiscalDigitalv11\" xsi:schemaLocation=\""
               "http://www.sat.gob.mx/TimbreFiscalDigitalv11 http://www.sat.gob.mx/sitio_internet/cfd/TimbreFiscalDigital/"
               "TimbreFiscalDigitalv11.xsd\" Version=\"1.1\" UUID=\"%s\" FechaTimbrado=\"%s\" RfcProvCertif=\"%s\" "
               "SelloCFD=\"%s\" NoCertificadoSAT=\"%s\" SelloSAT=\"%s\"/>\n", uuid, fecha, RFC_PAC, sello, NO_CERT_SAT, sat);
    if ((p = strstr(xml, "</cfdi:Complemento>"))) { sb_put(&o, xml, p - xml); sb_add(&o, tfd); sb_add(&o, p); }
    else if ((p = strstr(xml, "</cfdi:Comprobante>"))) {
        sb_put(&o, xml, p - xml); sb_add(&o, "<cfdi:Complemento>\n"); sb_add(&o, tfd); sb_add(&o, "</cfdi:Complemento>\n"); sb_add(&o, p);
    } else { rc = fail(DATO_OBLIGATORIO, "El XML está incompleto.", NULL); goto out; }
    {
        FILE *w = fopen(xmlp, "wb");
        if (!w || fputs(sb_str(&o), w) < 0 || fclose(w)) { rc = fail(ERROR_GENERAL, kfmt("No se pudo escribir el archivo %s", xmlp), NULL); goto out; }
    }
    f[L_UUID] = uuid; f[L_RFCE] = (char *)rfce; f[L_RFCR] = (char *)V("Receptor", "Rfc");
    f[L_TOTAL] = parse_num(V("Comprobante", "Total"), &tot) ? fmtd(tot, 2) : (char *)V("Comprobante", "Total");
    f[L_TIPO] = (char *)V("Comprobante", "TipoDeComprobante"); f[L_FECHA] = fecha; f[L_ESTATUS] = "Vigente";
    f[L_FCANC] = f[L_MOTIVO] = f[L_FSUST] = ""; f[L_XML] = (char *)xmlp;
    if (!led_write(fd, kfmt("%s%s%s\n", text, *text && text[strlen(text) - 1] != '\n' ? "\n" : "", led_line(f)))) { rc = fail(ERROR_GENERAL, "No se pudo escribir el registro del servicio.", NULL); goto out; }
    ini_set(I, "Timbre", "Version", "1.1");
    ini_set(I, "Timbre", "UUID", uuid);
    ini_set(I, "Timbre", "FechaTimbrado", fecha);
    ini_set(I, "Timbre", "RFCProvCertif", RFC_PAC);
    ini_set(I, "Timbre", "Leyenda", "");
    ini_set(I, "Timbre", "SelloCFD", sello);
    ini_set(I, "Timbre", "NoCertificadoSAT", NO_CERT_SAT);
    ini_set(I, "Timbre", "SelloSAT", sat);
    ini_set(I, "Timbre", "CadenaOriginal", cad);
out:
    close(fd);
    return rc;
}

static int cancela(const char *unused) {
    const char *sec = pac_sec(), *mot = V(sec, "Motivo"), *sust = V(sec, "FolioSustitucion"), *rfcr = V(sec, "RFCReceptor");
    const char *pw = ini_raw(I, "Parametros", "ClaveLlave");
    char *f[L_N], *text; size_t off, len; int fd = -1, rc; X509 *x = NULL; EVP_PKEY *k = NULL;
    (void)unused;
    if (strlen(mot) != 2 || mot[0] != '0' || mot[1] < '1' || mot[1] > '4')
        return fail(DATO_OBLIGATORIO, "El motivo de cancelación debe ser 01, 02, 03 o 04.", NULL);
    if (!strcmp(mot, "01") && !*sust) return fail(DATO_OBLIGATORIO, "El motivo 01 requiere el folio de sustitución.", NULL);
    rc = load_csd(V("Parametros", "Certificado"), V("Parametros", "LlavePrivada"), pw, &x, &k);
    X509_free(x); EVP_PKEY_free(k);
    if (rc || (rc = led_doc(sec, &fd, &text, f, &off, &len))) goto out;
    if (*rfcr && strcasecmp(rfcr, f[L_RFCR])) { rc = fail(ERROR_GENERAL, kfmt("El receptor %s no corresponde al UUID.", rfcr), NULL); goto out; }
    if (!strcmp(f[L_ESTATUS], "Cancelado")) { rc = fail(ERROR_GENERAL, "El comprobante ya estaba cancelado.", NULL); goto out; }
    f[L_ESTATUS] = "Cancelado"; f[L_FCANC] = now_str(); f[L_MOTIVO] = (char *)mot; f[L_FSUST] = (char *)sust;
    if (!led_write(fd, kfmt("%.*s%s%s", (int)off, text, led_line(f), text + off + len)))
        rc = fail(ERROR_GENERAL, "No se pudo escribir el registro del servicio.", NULL);
out:
    if (fd >= 0) close(fd);
    return rc;
}

static int acuse(const char *unused) {
    const char *xmlp = fixpath(V("Parametros", "XMLDestino"));
    char *f[L_N], *text; size_t off, len; int fd = -1, rc; FILE *o;
    (void)unused;
    if (!*xmlp) return fail(DATO_OBLIGATORIO, "Falta XMLDestino en [Parametros].", NULL);
    if ((rc = led_doc(pac_sec(), &fd, &text, f, &off, &len))) goto out;
    if (strcmp(f[L_ESTATUS], "Cancelado")) { rc = fail(ERROR_GENERAL, kfmt("El UUID %s no está cancelado.", f[L_UUID]), NULL); goto out; }
    if (!(o = fopen(xmlp, "wb"))) { rc = fail(ERROR_GENERAL, kfmt("No se pudo escribir el archivo %s", xmlp), NULL); goto out; }
    fprintf(o, "<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n<Acuse xmlns:xsd=\"http://www.w3.org/2001/XMLSchema\" "
            "xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" Fecha=\"%s\" RfcEmisor=\"%s\">\n"
            "<Folios xmlns=\"http://cancelacfd.sat.gob.mx\"><UUID>%s</UUID><EstatusUUID>201</EstatusUUID></Folios>\n</Acuse>\n",
            f[L_FCANC], f[L_RFCE], f[L_UUID]);
    if (fclose(o)) rc = fail(ERROR_GENERAL, kfmt("No se pudo escribir el archivo %s", xmlp), NULL);
out:
    if (fd >= 0) close(fd);
    return rc;
}

static int recupera(const char *unused) {
    const char *xmlp = fixpath(V("Parametros", "XMLDestino"));
    char *f[L_N], *text, *xml; size_t off, len, n; int fd = -1, rc; FILE *o;
    (void)unused;
    if (!*xmlp) return fail(DATO_OBLIGATORIO, "Falta XMLDestino en [Parametros].", NULL);
    if ((rc = led_doc(pac_sec(), &fd, &text, f, &off, &len))) goto out;
    if (!(xml = read_all(f[L_XML], &n))) { rc = fail(ARCH_NO_ENCONTRADO, kfmt("No se encuentra el XML timbrado %s", f[L_XML]), NULL); goto out; }
    if (!(o = fopen(xmlp, "wb")) || fwrite(xml, 1, n, o) != n || fclose(o))
        rc = fail(ERROR_GENERAL, kfmt("No se pudo escribir el archivo %s", xmlp), NULL);
out:
    if (fd >= 0) close(fd);
    return rc;
}

static int saldo(const char *unused) {
    const char *rfc = V(pac_sec(), "RFC"); char *text; int fd, used;
    (void)unused;
    if (!*rfc) { ini_set(I, "Saldo", "Datos", "Falta el RFC del emisor."); return OK; }
    if ((fd = led_open(&text)) < 0) return fail(ERROR_GENERAL, kfmt("No se puede abrir el registro del servicio %s", ledger_path()), NULL);
    used = led_count(text, rfc);
    close(fd);
    ini_set(I, "Saldo", "Datos", "OK");
    ini_set(I, "Saldo", "Timbres_Asignados", kfmt("%d", TIMBRES_ASIGNADOS));
    ini_set(I, "Saldo", "Timbres_Usados", kfmt("%d", used));
    ini_set(I, "Saldo", "Timbres_Disponibles", kfmt("%d", used < TIMBRES_ASIGNADOS ? TIMBRES_ASIGNADOS - used : 0));
    ini_set(I, "Saldo", "Timbres_Disponibles_(PAC_de_Respaldo)", "0");
    return OK;
}

/* Loads the INI, runs fn, writes ErrorCad/ErrorExt and saves the INI. */
static unsigned char run(const char *ini, int (*fn)(const char *), const char *arg) {
    int rc;
    ERR_clear_error();
    setg(&g_err, ""); setg(&g_errext, "");
    if (!(I = ini_load(fixpath(ini ? ini : ""))))
        rc = fail(ARCH_NO_ENCONTRADO, kfmt("No se encuentra el archivo %s", ini ? ini : ""), NULL);
    else {
        rc = fn(arg);
        ini_set(I, "Parametros", "ErrorCad", rc ? g_err : "");
        ini_set(I, "Parametros", "ErrorExt", rc ? g_errext : "");
        if (!ini_save(I) && !rc) rc = fail(ERROR_GENERAL, kfmt("No se pudo escribir el archivo %s", ini), NULL);
        ini_free(I); I = NULL;
    }
    pool_free();
    return (unsigned char)rc;
}

unsigned char GeneraCFD(const char *ini, const char *clave) { return run(ini, genera, clave); }
unsigned char GeneraCFD2(const char *ini, const char *clave) { return run(ini, genera, clave); }
unsigned char TimbrarCFD(const char *ini) { return run(ini, timbra, NULL); }
unsigned char CancelarCFD(const char *ini) { return run(ini, cancela, NULL); }
unsigned char RecuperaAcuseCancelacion(const char *ini) { return run(ini, acuse, NULL); }
unsigned char ConsultaSaldo(const char *ini) { return run(ini, saldo, NULL); }
unsigned char RecuperarCFD(const char *ini) { return run(ini, recupera, NULL); }

/* The caller passes the .key file itself; 1 when the password opens it. */
unsigned char PruebaClaveDeLlavePrivada(const char *keyfile, const char *clave) {
    int missing; EVP_PKEY *k = read_key(fixpath(keyfile ? keyfile : ""), clave ? clave : "", &missing);
    unsigned char ok = k != NULL;
    ERR_clear_error(); pool_free();
    EVP_PKEY_free(k);
    return ok;
}

const char *CFDLibVersion(void) {  /* read with PtrToStringAnsi, never freed */
    static char v[128];
    if (!*v) snprintf(v, sizeof v, "CFDLib 4.0 (stand-in, CFDI 4.0, %s)", OpenSSL_version(OPENSSL_VERSION));
    return v;
}
/* String returns: the marshaler frees them, so each is a fresh malloc'ed copy. */
char *CadenaOriginal(void) { return strdup(g_cadena ? g_cadena : ""); }
char *SelloDigital(void) { return strdup(g_sello ? g_sello : ""); }
char *GetError(void) { return strdup(g_err ? g_err : ""); }
char *GetErrorExt(void) { return strdup(g_errext ? g_errext : ""); }
