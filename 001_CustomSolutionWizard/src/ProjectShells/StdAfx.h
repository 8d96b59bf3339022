// Precompiled header of the shell: the Windows and C run-time headers it uses.
#pragma once

#define WIN32_LEAN_AND_MEAN
#include <windows.h>
#include <stdio.h>
#include <stdlib.h>
