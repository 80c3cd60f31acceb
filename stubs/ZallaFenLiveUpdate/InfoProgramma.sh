# Shared by the two stand-ins of this folder: prints the date and time, NomeProgramma and
# RelProgramma from the program's settings ZallaFenLiveUpdate/InfoProgramma (Mono's registry).
csharp -e 'var k = @"HKEY_CURRENT_USER\Software\VB and VBA Program Settings\ZallaFenLiveUpdate\InfoProgramma";
print(DateTime.Now + " " + Microsoft.Win32.Registry.GetValue(k, "NomeProgramma", "") + " " + Microsoft.Win32.Registry.GetValue(k, "RelProgramma", ""));'
