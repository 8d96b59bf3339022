// Loads the network DLL that the Custom Solution Wizard built, trains it on the input and
// desired data unless it is recall only, and shows its response to the input data.
#include "StdAfx.h"
#include "Globals.h"
#include "NSNetwork.h"
#include "VCPPShell.h"

// Reads exemplars rows of channels tab-separated numbers.
double *readData(const char *pathName, int exemplars, int channels)
{
	FILE *file = fopen(pathName, "r");
	if (file == NULL)
		return NULL;
	double *data = new double[exemplars * channels];
	for (int i = 0; i < exemplars * channels; i++)
		if (fscanf(file, "%lf", &data[i]) != 1)
			data[i] = 0;
	fclose(file);
	return data;
}

int APIENTRY WinMain(HINSTANCE, HINSTANCE, LPSTR, int)
{
	NSNetwork network(DLL_PATH_NAME);
	char message[256];
	int inputs = 0, outputs = 0;
	int code = network.create(RECALL_ONLY_NETWORK ? NS_RECALL_NETWORK : NS_LEARNING_NETWORK);
	if (code == 0)
		code = network.loadWeights(WEIGHTS_PATH_NAME);
	if (code == 0)
		code = network.getInputOutputInfo(inputs, outputs);
	double *input = code == 0 ? readData(INPUT_FILE_PATH_NAME, NUMBER_OF_EXEMPLARS, inputs) : NULL;
	if (input != NULL && !RECALL_ONLY_NETWORK)
	{
		double *desired = readData(DESIRED_FILE_PATH_NAME, NUMBER_OF_EXEMPLARS, outputs);
		code = desired == NULL ? -1 : network.train(NUMBER_OF_EPOCHS, NUMBER_OF_EXEMPLARS, input, desired);
		if (code == 0)
			code = network.saveWeights(WEIGHTS_PATH_NAME);
		delete[] desired;
	}
	if (input != NULL && code == 0)
	{
		double *output = new double[NUMBER_OF_EXEMPLARS * outputs];
		code = network.getResponse(NUMBER_OF_EXEMPLARS, input, output);
		if (code == 0)
			sprintf(message, "%d exemplars; first output %g", NUMBER_OF_EXEMPLARS, output[0]);
		delete[] output;
	}
	if (code != 0 || input == NULL)
		sprintf(message, "Network error %d", input == NULL ? -1 : code);
	delete[] input;
	MessageBoxA(NULL, message, "VCPPShell", MB_OK);
	return code;
}
