/* Stand-in for the four functions of the native CryptoSys PKI library (diCrPKI.dll) that
   WelveTor/src/CFD/CryptoCFD.vb calls, written on OpenSSL's libcrypto. Mono loads it as
   libdiCrPKI.so from the directory of WelveTor.exe (build.sh puts it there).
   The "internal key string" handed between the calls is the base64 of the decrypted key (DER). */
#define OPENSSL_SUPPRESS_DEPRECATED
#include <string.h>
#include <openssl/bio.h>
#include <openssl/evp.h>
#include <openssl/pem.h>
#include <openssl/rsa.h>
#include <openssl/x509.h>

static EVP_PKEY *leer_llave(const char *b64) {
    unsigned char der[8192];
    int n = EVP_DecodeBlock(der, (const unsigned char *)b64, (int)strlen(b64));
    if (n <= 0) return NULL;
    for (size_t i = strlen(b64); i > 0 && b64[i - 1] == '='; i--) n--; /* quitar el relleno */
    const unsigned char *p = der;
    return d2i_AutoPrivateKey(NULL, &p, n);
}

/* Reads an encrypted PKCS#8 key (DER, as the SAT issues it, or PEM); returns the length of the key string. */
int RSA_ReadEncPrivateKey(char *szOutput, int nOutChars, const char *szFile, const char *szPassword, int nOptions) {
    BIO *b = BIO_new_file(szFile, "rb");
    if (!b) return -1;
    EVP_PKEY *k = d2i_PKCS8PrivateKey_bio(b, NULL, NULL, (void *)szPassword);
    if (!k) { BIO_reset(b); k = PEM_read_bio_PrivateKey(b, NULL, NULL, (void *)szPassword); }
    BIO_free(b);
    if (!k) return -2;
    unsigned char *der = NULL;
    int n = i2d_PrivateKey(k, &der);
    EVP_PKEY_free(k);
    if (n <= 0) return -3;
    char b64[12000];
    int m = EVP_EncodeBlock((unsigned char *)b64, der, n);
    OPENSSL_free(der);
    if (nOutChars <= 0 || !szOutput) return m;
    if (m > nOutChars) m = nOutChars;
    memcpy(szOutput, b64, m);
    szOutput[m] = 0;
    return m;
}

int RSA_KeyBytes(const char *szKey) {
    EVP_PKEY *k = leer_llave(szKey);
    if (!k) return -1;
    int n = EVP_PKEY_get_size(k);
    EVP_PKEY_free(k);
    return n;
}

/* EMSA-PKCS1-v1_5 encoding of the message's digest (options: hash code + 0x20 for signing). */
int RSA_EncodeMsg(unsigned char *abOutput, int nOutLen, const unsigned char *abMsg, int nMsgLen, int nOptions) {
    const EVP_MD *md;
    switch (nOptions & 0x0F) {
        case 0: md = EVP_sha1(); break;
        case 1: md = EVP_md5(); break;
        case 3: md = EVP_sha256(); break;
        case 4: md = EVP_sha384(); break;
        case 5: md = EVP_sha512(); break;
        case 6: md = EVP_sha224(); break;
        default: return -1;
    }
    unsigned char dig[EVP_MAX_MD_SIZE];
    unsigned int nd;
    if (!EVP_Digest(abMsg, nMsgLen, dig, &nd, md, NULL)) return -2;
    X509_SIG *sig = X509_SIG_new();
    X509_ALGOR *alg; ASN1_OCTET_STRING *oct;
    X509_SIG_getm(sig, &alg, &oct);
    X509_ALGOR_set0(alg, OBJ_nid2obj(EVP_MD_get_type(md)), V_ASN1_NULL, NULL);
    ASN1_OCTET_STRING_set(oct, dig, nd);
    unsigned char *di = NULL;
    int ndi = i2d_X509_SIG(sig, &di);
    X509_SIG_free(sig);
    int ok = ndi > 0 && RSA_padding_add_PKCS1_type_1(abOutput, nOutLen, di, ndi);
    OPENSSL_free(di);
    return ok ? 0 : -3;
}

/* The raw RSA private-key operation on a block the size of the key, in place. */
int RSA_RawPrivate(unsigned char *abData, int nDataLen, const char *szKey, int nOptions) {
    EVP_PKEY *k = leer_llave(szKey);
    if (!k) return -1;
    RSA *r = EVP_PKEY_get1_RSA(k);
    EVP_PKEY_free(k);
    if (!r || RSA_size(r) != nDataLen) { RSA_free(r); return -2; }
    unsigned char out[1024];
    int n = RSA_private_encrypt(nDataLen, abData, out, r, RSA_NO_PADDING);
    RSA_free(r);
    if (n != nDataLen) return -3;
    memcpy(abData, out, n);
    return 0;
}
