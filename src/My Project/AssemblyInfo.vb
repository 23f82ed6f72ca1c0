Imports System.Reflection

' The program's name and version, as My.Application.Info reports them (Help > About).
<Assembly: AssemblyTitle("IDEA_GUI")>
<Assembly: AssemblyDescription("Writes, downloads, runs and debugs motion programs for stepper and BLDC motor drives on a serial line.")>
<Assembly: AssemblyProduct("IDEA_GUI")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
