// The network DLL that the Custom Solution Wizard built, loaded at run time from DLL_PATH_NAME.
#pragma once

#define NS_RECALL_NETWORK   0
#define NS_LEARNING_NETWORK 1

class NSNetwork
{
public:
	NSNetwork(const char *dllPathName);
	~NSNetwork();
	int create(int networkType);
	int loadWeights(const char *weightsPathName);
	int saveWeights(const char *weightsPathName);
	int getInputOutputInfo(int &inputs, int &outputs);
	int getResponse(int exemplars, double *inputData, double *outputData);
	int train(int epochs, int exemplars, double *inputData, double *desiredData);

private:
	HMODULE dll;
	void *aNN;
	FARPROC function(const char *name);
};
