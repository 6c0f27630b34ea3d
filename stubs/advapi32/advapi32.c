/* Stand-in for the Windows advapi32.dll under Mono: the services' OnStart/OnStop report their state through
   SetServiceStatus (P/Invoke). mono-service has no service control manager to report to, so it answers success.
   Built as libadvapi32.so by the README's build command; found through LD_LIBRARY_PATH. */
int SetServiceStatus(void *handle, void *status) { return 1; }
