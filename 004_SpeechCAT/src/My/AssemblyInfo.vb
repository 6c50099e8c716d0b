Imports System.Reflection
Imports System.Runtime.InteropServices

' The program's name and version, as Application.ProductName, Application.ProductVersion and
' Utils.ProductVersion report them.
<Assembly: AssemblyTitle("SpeechCAT")>
<Assembly: AssemblyProduct("SpeechCAT")>
<Assembly: AssemblyCompany("BririZo")>
<Assembly: ComVisible(False)>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>

' The start's tests call the procedures behind the licence gate and the Friend modules.
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("SpeechCAT.Tests")>
