Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("NetChecker")> 
<Assembly: AssemblyDescription("A Custom Control to Retrieve HTML From the Net and Ping Adresses.")> 

<Assembly: AssemblyCompany("Meltatro. Net Development")> 
<Assembly: AssemblyProduct("")> 
<Assembly: AssemblyCopyright("Copyright ©  2002")> 
<Assembly: AssemblyTrademark("")> 

'The following GUID is for the ID of the typelib if this project is exposed to COM

<Assembly: Guid("4B6D3754-D5C1-4217-A586-4EE4397525B1")> 
<Assembly: AssemblyVersion("1.0.10.545")> 
