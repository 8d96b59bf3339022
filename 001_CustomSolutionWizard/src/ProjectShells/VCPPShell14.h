// The shell's data: the exemplar files that the Custom Solution Wizard wrote (Globals.h).
#pragma once

double *readData(const char *pathName, int exemplars, int channels);
