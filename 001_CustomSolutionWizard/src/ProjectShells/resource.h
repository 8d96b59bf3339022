// Resource identifiers of VCPPShell.rc.
#define IDI_VCPPSHELL 101
