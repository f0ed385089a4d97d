Imports System.Reflection
' Make version info different for each brand.
#If CONFIG = "Sage" Then
<Assembly: AssemblyVersion("8.0.0.*")>
<Assembly: AssemblyFileVersion("8.0.*")>
#ElseIf CONFIG = "LINE" Or CONFIG = "SEBI" Then
<Assembly: AssemblyVersion("80.0.0.*")>
<Assembly: AssemblyFileVersion("80.0.*")>
#Else
<Assembly: AssemblyVersion("80.0.0.*")>
<Assembly: AssemblyFileVersion("80.0.*")>
#End If
