#include "StdAfx.h"
#include "NSNetwork.h"

typedef int (*CreateNetwork)(void *&, int, char *);
typedef int (*NetworkCall)(void *);
typedef int (*PathCall)(void *, char *);
typedef int (*InputOutputInfo)(void *, int &, int &);
typedef int (*Response)(void *, int, double *, double *);
typedef int (*Train)(void *, int, int, double *, double *, int, double *, double *);

NSNetwork::NSNetwork(const char *dllPathName) : dll(LoadLibraryA(dllPathName)), aNN(NULL)
{
}

NSNetwork::~NSNetwork()
{
	FARPROC f = function("destroyNetwork");
	if (aNN != NULL && f != NULL)
		((NetworkCall)f)(aNN);
	if (dll != NULL)
		FreeLibrary(dll);
}

// A missing DLL or export answers -1 from every call.
FARPROC NSNetwork::function(const char *name)
{
	return dll == NULL ? NULL : GetProcAddress(dll, name);
}

int NSNetwork::create(int networkType)
{
	FARPROC f = function("createNetwork");
	return f == NULL ? -1 : ((CreateNetwork)f)(aNN, networkType, NULL);
}

int NSNetwork::loadWeights(const char *weightsPathName)
{
	FARPROC f = function("loadWeights");
	return f == NULL ? -1 : ((PathCall)f)(aNN, (char *)weightsPathName);
}

int NSNetwork::saveWeights(const char *weightsPathName)
{
	FARPROC f = function("saveWeights");
	return f == NULL ? -1 : ((PathCall)f)(aNN, (char *)weightsPathName);
}

int NSNetwork::getInputOutputInfo(int &inputs, int &outputs)
{
	FARPROC f = function("getInputOutputInfo");
	return f == NULL ? -1 : ((InputOutputInfo)f)(aNN, inputs, outputs);
}

int NSNetwork::getResponse(int exemplars, double *inputData, double *outputData)
{
	FARPROC f = function("getResponse");
	return f == NULL ? -1 : ((Response)f)(aNN, exemplars, inputData, outputData);
}

int NSNetwork::train(int epochs, int exemplars, double *inputData, double *desiredData)
{
	FARPROC f = function("train");
	return f == NULL ? -1 : ((Train)f)(aNN, epochs, exemplars, inputData, desiredData, 0, NULL, NULL);
}
