/*
 * Stand-in for the signing library Abcvs.dll that src/asHMAC.vb declares, for Mono on Linux
 * (built as libAbcvs.so):
 *   Version() - the library's version, a UTF-16 string from malloc that the caller frees
 *   Calc()    - HMAC-SHA256 of len bytes into sig[32], 0 on success
 * The secret key is the environment variable ABCVS_SECRET_KEY, which the stand-in server reads
 * too; without it Calc fails.
 */
#include <stdlib.h>
#include <string.h>
#include <openssl/evp.h>
#include <openssl/hmac.h>

static const char VERSION[] = "1.0.0";

unsigned short *Version(void)
{
    size_t n = sizeof VERSION;
    unsigned short *w = malloc(n * sizeof *w);
    for (size_t i = 0; i < n; i++) w[i] = (unsigned char)VERSION[i];
    return w;
}

int Calc(const unsigned char *s, int len, unsigned char sig[32])
{
    const char *key = getenv("ABCVS_SECRET_KEY");
    unsigned int out = 0;
    if (key == NULL || *key == 0 || len < 0) return 1;
    if (!HMAC(EVP_sha256(), key, (int)strlen(key), s, (size_t)len, sig, &out)) return 2;
    return out == 32 ? 0 : 3;
}
