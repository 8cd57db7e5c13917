/*
 * STAND-IN for the McMxLib licence-dongle library (McMxLib32.dll / McMxLib64.dll on Windows), with the
 * three functions LicenzaMx.vb declares. No dongle can be attached here: every call reports that none
 * is present, so the program runs unlicensed (demo mode). Built by src/Landador.vbproj off Windows as
 * libMcMxLib.so in the output folder; src/App.config maps ".\McMxLib64.dll" to it for Mono.
 */

/* Number of dongles attached: none. */
short NumberOfDongles(void)
{
	return 0;
}

/* Looks for the dongle of AppID; a positive result means found. None is found: 0, Number and Port untouched. */
short FindDongle(short AppID, short *Number, short *Port)
{
	(void)AppID;
	(void)Number;
	(void)Port;
	return 0;
}

/* Reads the 16-word data block of a dongle into DataIn. There is no dongle to read: 0, DataIn untouched. */
short ReadData(int *DataIn, short DNG_Number, short DNG_Port)
{
	(void)DataIn;
	(void)DNG_Number;
	(void)DNG_Port;
	return 0;
}
