Imports System.Reflection
Imports System.Runtime.InteropServices

' The identity that Configurazione.App reads comes from the constants of AssemblyVersion.vb.
<Assembly: AssemblyTitle(AssemblyVersion.Applicazione)>
<Assembly: AssemblyDescription(AssemblyVersion.Applicazione)>
<Assembly: AssemblyCompany(AssemblyVersion.CompanyFull)>
<Assembly: AssemblyProduct(AssemblyVersion.Applicazione)>
<Assembly: AssemblyCopyright(AssemblyVersion.Copyright)>
<Assembly: AssemblyVersion(AssemblyVersion.Version)>
<Assembly: AssemblyFileVersion(AssemblyVersion.Version)>
<Assembly: Guid(AssemblyVersion.GUID)>
<Assembly: ComVisible(False)>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Landador.Tests")>
