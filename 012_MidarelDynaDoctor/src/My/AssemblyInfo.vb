Imports System.Reflection
Imports System.Runtime.InteropServices

' アセンブリに関する一般情報 (メニュー画面の製品名、バージョン、著作権表示と文書フォルダー名に使われます)
<Assembly: AssemblyTitle("DynaDoctor")>
<Assembly: AssemblyDescription("Service tool for air-conditioner units")>
<Assembly: AssemblyCompany("Midarel")>
<Assembly: AssemblyProduct("DynaDoctor")>
<Assembly: AssemblyCopyright("Copyright (C) Midarel")>
<Assembly: ComVisible(False)>

<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
