/* Stand-in for BQTimeLock100.dll, the maker's native licence library (Declares in
   TimeLockRegLicProc.vb). No key is accepted and nothing is stored: the licence stays in force. */

/* 0 would mean "valid"; any other value refuses. */
int IsLicKeyOk(const char *licKey, const char *nUsers, const char *coName, const char *prodCode, const char *appendChars) { return 1; }
int IsRegKeyOK(const char *regKey, const char *coName, const char *prodCode, const char *appendChars) { return 1; }
/* 0 (False): the key is not written. */
int gf_WriteRegKey(const char *regKey, const char *prodCode, const char *appendChars) { return 0; }
